''' <summary>
''' Reminds an unregistered user to register the key. IsRegistNow tells the caller to open the key
''' registration; "don't show again" turns the reminder off (WriteRegistToDo).
''' </summary>
Public Class frmToDoRegist

    '「今すぐキー登録する」が選択されたかどうか
    Private pv_bRegistNow As Boolean = False

    Private Sub btnRegistNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistNow.Click
        pv_bRegistNow = True
        Me.Close()
    End Sub

    Private Sub btnLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLater.Click
        Me.Close()
    End Sub

    Private Sub frmToDoRegist_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        '今後表示しない
        If chkDontCare.Checked Then
            WriteRegistToDo()
        End If
    End Sub

    Public Function IsRegistNow() As Boolean
        Return pv_bRegistNow
    End Function

End Class
