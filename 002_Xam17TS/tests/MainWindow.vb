Option Strict Off

Imports System.Reflection
Imports System.Windows.Forms
Imports Xam17T_S

' Test helper: the main window loaded as the program loads it, for a user whose settings take in
' 2016 and 2017 and ask nothing at the start; a click on one of its controls; files dropped on one.
Friend Module MainWindow

    Friend Function ShowMain() As frmMain
        With strctMySubject
            .sInitWpApp = "Word"
            .sZenbunKensakuPreView = "Normal"
            .sUserLevel = "normal"
            .sUserLevelWindows = "normal"
            .b2016 = True
            .b2017 = True
            .bEnableNendoDialog = False
            .bEnableRegDialog = False
        End With
        pb_bRefNone2016 = False
        pb_bRefNone2017 = False
        Dim f As New frmMain()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Friend Sub Press(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ' Files dragged from the file manager and dropped on a control.
    Friend Sub Drop(ByVal c As Control, ByVal ParamArray sFiles() As String)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {New DragEventArgs(New DataObject(DataFormats.FileDrop, sFiles), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)})
    End Sub

End Module
