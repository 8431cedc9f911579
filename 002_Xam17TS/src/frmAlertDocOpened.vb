''' <summary>
''' Tells the user that the document opened in the word processor (or, SetModeMakeTest(True), that
''' the test was made there). IsDontCare reports "don't show again".
''' </summary>
Public Class frmAlertDocOpened

    ''' <summary>
    ''' True after a test was made, False after a question file was opened.
    ''' </summary>
    Public Sub SetModeMakeTest(ByVal bMakeTest As Boolean)
        lblMessage.Text = IIf(bMakeTest, "テストを作成しました。", "ファイルを開きました。") & vbCrLf & vbCrLf & _
                "ワープロソフトの画面でご覧ください。画面が見えない場合は、タスクバーのボタンをクリックしてください。"
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Public Function IsDontCare() As Boolean
        Return chkDontCare.Checked
    End Function

End Class
