''' <summary>
''' Asks for the data DVD-ROM (pb_sCDROM) while its data folder cannot be found. pb_sResult tells
''' the caller the button pressed: "1" retry, "2" go on without the disc, "3" quit.
''' </summary>
Public Class frmDataRef

    '参照する DVD-ROM の名前
    Public pb_sCDROM As String = ""
    '押されたボタン：1 再試行、2 続行、3 終了
    Public pb_sResult As String = ""

    Private Sub frmDataRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMessage.Text = "「" & pb_sCDROM & "」の DVD-ROM をドライブに入れて［再試行］を押してください。" & vbCrLf & vbCrLf & _
                "DVD-ROM なしで続ける場合は［続行］を、プログラムを終了する場合は［終了］を押してください。"
    End Sub

    Private Sub btnRetry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRetry.Click
        pb_sResult = "1"
        Me.Close()
    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        pb_sResult = "2"
        Me.Close()
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        pb_sResult = "3"
        Me.Close()
    End Sub

End Class
