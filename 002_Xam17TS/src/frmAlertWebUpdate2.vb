''' <summary>
''' Shown when the trial of the web update service has ended and no key is registered. IsRegistInfo
''' and IsRegistNow report the button chosen; IsDontCare, offered only when the update started on
''' its own (not SetManualOpen), asks to stop the automatic update.
''' </summary>
Public Class frmAlertWebUpdate2

    'キー登録のご案内／今すぐキー登録する が選択されたかどうか
    Private pv_bRegistInfo As Boolean = False
    Private pv_bRegistNow As Boolean = False

    ''' <summary>
    ''' True when opened from the menu: the automatic-update check box is then hidden.
    ''' </summary>
    Public Sub SetManualOpen(ByVal bManual As Boolean)
        chkDontCare.Visible = Not bManual
    End Sub

    Private Sub btnRegistInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistInfo.Click
        pv_bRegistInfo = True
        Me.Close()
    End Sub

    Private Sub btnRegistNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistNow.Click
        pv_bRegistNow = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Public Function IsRegistInfo() As Boolean
        Return pv_bRegistInfo
    End Function

    Public Function IsRegistNow() As Boolean
        Return pv_bRegistNow
    End Function

    Public Function IsDontCare() As Boolean
        Return chkDontCare.Checked
    End Function

End Class
