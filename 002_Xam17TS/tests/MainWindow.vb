Option Strict Off

Imports System.Reflection
Imports System.Windows.Forms
Imports Xam17T_S

' Test helper: the main window loaded as the program loads it, for a user whose settings take in
' 2016 and 2017 and ask nothing at the start; and a click on one of its controls.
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

End Module
