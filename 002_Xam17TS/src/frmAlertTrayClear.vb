''' <summary>
''' Asks whether to delete the problems in the tray, and keeps the yes/no answer and a "don't care"
''' checkbox for the caller to read after the form closes. CreateParams adds the CS_NOCLOSE class
''' style, which disables the title-bar close button, so the form is normally closed by btnYes or
''' btnNo. Each of these stores bYesNo before calling Close. Load resets the answer and the
''' checkbox, so a reused instance starts at No and unchecked.
''' </summary>
Public Class frmAlertTrayClear

    '「はい」が押されたかどうか
    Dim bYesNo As Boolean = False

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        <Security.Permissions.SecurityPermission(Security.Permissions.SecurityAction.LinkDemand, _
        Flags:=Security.Permissions.SecurityPermissionFlag.UnmanagedCode)> _
        Get
            Dim Result As System.Windows.Forms.CreateParams = MyBase.CreateParams
            Const CS_NOCLOSE As Int32 = &H200
            ' OR keeps all the base class styles and only adds the no-close bit.
            Result.ClassStyle = Result.ClassStyle Or CS_NOCLOSE

            Return Result
        End Get
    End Property

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        bYesNo = True
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        bYesNo = False
        Me.Close()
    End Sub

    '**********************************************
    '//機能
    'オプションクラスへのインターフェース。
    '
    '//引数
    '//戻値
    '「はい」が押された場合にTrueを返す
    '//機能説明
    '「はい」が押されたかどうか
    '//備考
    '
    '**********************************************
    Public Function IsClearYes() As Boolean
        ' False unless btnYes was the last button pressed since Load.
        Return bYesNo
    End Function

    '**********************************************
    '//機能
    'DontCareのチェックを返す
    '
    '//引数
    '//戻値
    'チェックされていたらTrue
    '//機能説明
    '
    '//備考
    '
    '**********************************************
    Public Function IsDontCare() As Boolean
        Return Me.chkDontCare.Checked
    End Function

    Private Sub frmAlertTrayClear_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期値設定
        bYesNo = False
        Me.chkDontCare.Checked = False
        Me.lblMessage.Text = "トレイにある問題を削除しますか？"
    End Sub
End Class
