''' <summary>
''' Key registration: shows the serial number and writes the key entered for it (WriteRegistInfo)
''' once mdlKeygen accepts it. The caller reads the registry again afterwards.
''' </summary>
Public Class frmUsrRegist

    Private Sub frmUsrRegist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSerial.Text = strctMySubject.sSerialKey
    End Sub

    Private Sub btnRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegist.Click
        Dim sKey As String = Trim(txtKey.Text)
        Dim sMsg As String

        If sKey = "" OrElse mdlKeygen.Generate(strctMySubject.sSerialKey) <> sKey Then
            MessageBox.Show("キーが正しくありません。シリアルNo.とキーをご確認ください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        sMsg = WriteRegistInfo(sKey)
        If sMsg <> "" Then
            MessageBox.Show(sMsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        MessageBox.Show("キー登録が完了しました。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
