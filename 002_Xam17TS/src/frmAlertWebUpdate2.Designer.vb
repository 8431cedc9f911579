<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAlertWebUpdate2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents btnRegistInfo As System.Windows.Forms.Button
    Friend WithEvents btnRegistNow As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkDontCare As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAlertWebUpdate2))
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnRegistInfo = New System.Windows.Forms.Button
        Me.btnRegistNow = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.chkDontCare = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'lblMessage
        '
        Me.lblMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMessage.Location = New System.Drawing.Point(16, 16)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(392, 61)
        Me.lblMessage.TabIndex = 0
        Me.lblMessage.Text = "キー登録せずにWEBアップデートサービスをご利用いただける期間は終了しました。" & vbCrLf & _
            "WEBアップデートサービスを継続してご利用いただくにはキー登録が必要です。" & vbCrLf & vbCrLf & _
            "※キー登録をしなくても引き続きXamはご利用いただけます。"
        '
        'btnRegistInfo
        '
        Me.btnRegistInfo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRegistInfo.Location = New System.Drawing.Point(16, 85)
        Me.btnRegistInfo.Name = "btnRegistInfo"
        Me.btnRegistInfo.Size = New System.Drawing.Size(144, 24)
        Me.btnRegistInfo.TabIndex = 1
        Me.btnRegistInfo.Text = "キー登録のご案内"
        '
        'btnRegistNow
        '
        Me.btnRegistNow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRegistNow.Location = New System.Drawing.Point(168, 85)
        Me.btnRegistNow.Name = "btnRegistNow"
        Me.btnRegistNow.Size = New System.Drawing.Size(144, 24)
        Me.btnRegistNow.TabIndex = 2
        Me.btnRegistNow.Text = "今すぐキー登録する"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(320, 85)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 24)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "ＯＫ"
        '
        'chkDontCare
        '
        Me.chkDontCare.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDontCare.Location = New System.Drawing.Point(16, 117)
        Me.chkDontCare.Name = "chkDontCare"
        Me.chkDontCare.Size = New System.Drawing.Size(296, 16)
        Me.chkDontCare.TabIndex = 4
        Me.chkDontCare.Text = "今後、起動時にWEBアップデートを行わない"
        '
        'frmAlertWebUpdate2
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 143)
        Me.Controls.Add(Me.chkDontCare)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnRegistNow)
        Me.Controls.Add(Me.btnRegistInfo)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAlertWebUpdate2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WEBアップデートのご利用について"
        Me.ResumeLayout(False)

    End Sub

End Class
