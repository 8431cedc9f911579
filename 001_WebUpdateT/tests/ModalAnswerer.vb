Imports System.Reflection
Imports System.Windows.Forms

' The tests share the program's module state (strctMySubject, the registry): one at a time.
<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

' Test helper: answers the modal windows that the program's code opens (message boxes and its own
' dialogs) as a user would, in order, and records what each showed (a message box's text, or the
' dialog's type name). An answer is a DialogResult, or an Action(Of Form) that works the dialog.
Public Class ModalAnswerer
    Implements IDisposable

    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private ReadOnly answers As New Queue(Of Object)
    Private ReadOnly answered As New HashSet(Of Form)
    Public ReadOnly Shown As New List(Of String)

    Public Sub New(ParamArray answerList() As Object)
        For Each a As Object In answerList
            answers.Enqueue(a)
        Next
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
        If InLoad() Then Return
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso answered.Add(f) Then
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(If(text Is Nothing, f.GetType().Name, CStr(text.GetValue(f))))
                Dim answer As Object = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
                If TypeOf answer Is DialogResult Then
                    f.DialogResult = CType(answer, DialogResult)
                Else
                    CType(answer, Action(Of Form))(f)
                End If
            End If
        Next
    End Sub

    ' True inside a DoEvents of a form's Load (nearer on the stack than a message loop): a dialog
    ' is answered from its own modal loop, once its Load has set it up.
    Private Shared Function InLoad() As Boolean
        For Each fr As StackFrame In New StackTrace().GetFrames()
            If fr.GetMethod().Name = "OnLoad" Then Return True
            If fr.GetMethod().Name = "RunLoop" Then Return False
        Next
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub

End Class
