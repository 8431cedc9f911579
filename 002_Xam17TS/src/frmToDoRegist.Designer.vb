<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmToDoRegist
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
    Friend WithEvents btnRegistNow As System.Windows.Forms.Button
    Friend WithEvents btnLater As System.Windows.Forms.Button
    Friend WithEvents chkDontCare As System.Windows.Forms.CheckBox

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDoRegist))
        Me.lblMessage = New System.Windows.Forms.Label
        Me.btnRegistNow = New System.Windows.Forms.Button
        Me.btnLater = New System.Windows.Forms.Button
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
        Me.lblMessage.Text = "キー登録がお済みでないようです。" & vbCrLf & vbCrLf & "キー登録をすると、WEBアップデートサービスを継続してご利用いただけます。"
        '
        'btnRegistNow
        '
        Me.btnRegistNow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRegistNow.Location = New System.Drawing.Point(61, 85)
        Me.btnRegistNow.Name = "btnRegistNow"
        Me.btnRegistNow.Size = New System.Drawing.Size(176, 24)
        Me.btnRegistNow.TabIndex = 1
        Me.btnRegistNow.Text = "今すぐキー登録する"
        '
        'btnLater
        '
        Me.btnLater.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLater.Location = New System.Drawing.Point(269, 85)
        Me.btnLater.Name = "btnLater"
        Me.btnLater.Size = New System.Drawing.Size(88, 24)
        Me.btnLater.TabIndex = 2
        Me.btnLater.Text = "後で"
        '
        'chkDontCare
        '
        Me.chkDontCare.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDontCare.Location = New System.Drawing.Point(118, 117)
        Me.chkDontCare.Name = "chkDontCare"
        Me.chkDontCare.Size = New System.Drawing.Size(184, 16)
        Me.chkDontCare.TabIndex = 3
        Me.chkDontCare.Text = "今後このメッセージを表示しない"
        '
        'frmToDoRegist
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 143)
        Me.Controls.Add(Me.chkDontCare)
        Me.Controls.Add(Me.btnLater)
        Me.Controls.Add(Me.btnRegistNow)
        Me.Controls.Add(Me.lblMessage)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmToDoRegist"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "キー登録のお願い"
        Me.ResumeLayout(False)

    End Sub

End Class
