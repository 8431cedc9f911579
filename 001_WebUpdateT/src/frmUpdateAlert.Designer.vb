Partial Class frmUpdateAlert
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更してください。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkNoAlert As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents rdoUpdateNow As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUpdateCancel As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUpdateAlert))
        Me.rdoUpdateNow = New System.Windows.Forms.RadioButton
        Me.rdoUpdateCancel = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkNoAlert = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'rdoUpdateNow
        '
        Me.rdoUpdateNow.Checked = True
        Me.rdoUpdateNow.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateNow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateNow.Location = New System.Drawing.Point(128, 40)
        Me.rdoUpdateNow.Name = "rdoUpdateNow"
        Me.rdoUpdateNow.Size = New System.Drawing.Size(168, 16)
        Me.rdoUpdateNow.TabIndex = 0
        Me.rdoUpdateNow.TabStop = True
        Me.rdoUpdateNow.Text = "今すぐアップデートを実行する"
        '
        'rdoUpdateCancel
        '
        Me.rdoUpdateCancel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateCancel.Location = New System.Drawing.Point(128, 64)
        Me.rdoUpdateCancel.Name = "rdoUpdateCancel"
        Me.rdoUpdateCancel.Size = New System.Drawing.Size(168, 16)
        Me.rdoUpdateCancel.TabIndex = 1
        Me.rdoUpdateCancel.Text = "次回の起動まで延期する"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(64, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(312, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Webアップデートを実行可能です。処理を選択してください。"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'chkNoAlert
        '
        Me.chkNoAlert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkNoAlert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoAlert.Location = New System.Drawing.Point(128, 96)
        Me.chkNoAlert.Name = "chkNoAlert"
        Me.chkNoAlert.Size = New System.Drawing.Size(200, 16)
        Me.chkNoAlert.TabIndex = 3
        Me.chkNoAlert.Text = "このダイアログを次回から表示しない"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(144, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(200, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "（今後のアップデートチェックは手動で行う）"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(144, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "オプションメニューで変更可能"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(176, 160)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 24)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "確認"
        '
        'frmUpdateAlert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 200)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.chkNoAlert)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rdoUpdateCancel)
        Me.Controls.Add(Me.rdoUpdateNow)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUpdateAlert"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xam2017 Webアップデートの通知"
        Me.ResumeLayout(False)

    End Sub

End Class
