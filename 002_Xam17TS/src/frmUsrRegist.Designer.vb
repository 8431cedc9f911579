<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUsrRegist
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

    Friend WithEvents lblSerial As System.Windows.Forms.Label
    Friend WithEvents txtSerial As System.Windows.Forms.TextBox
    Friend WithEvents lblKey As System.Windows.Forms.Label
    Friend WithEvents txtKey As System.Windows.Forms.TextBox
    Friend WithEvents btnRegist As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsrRegist))
        Me.lblSerial = New System.Windows.Forms.Label
        Me.txtSerial = New System.Windows.Forms.TextBox
        Me.lblKey = New System.Windows.Forms.Label
        Me.txtKey = New System.Windows.Forms.TextBox
        Me.btnRegist = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblSerial
        '
        Me.lblSerial.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSerial.Location = New System.Drawing.Point(16, 19)
        Me.lblSerial.Name = "lblSerial"
        Me.lblSerial.Size = New System.Drawing.Size(80, 16)
        Me.lblSerial.TabIndex = 0
        Me.lblSerial.Text = "シリアルNo."
        '
        'txtSerial
        '
        Me.txtSerial.Location = New System.Drawing.Point(104, 16)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.ReadOnly = True
        Me.txtSerial.Size = New System.Drawing.Size(200, 19)
        Me.txtSerial.TabIndex = 1
        Me.txtSerial.TabStop = False
        '
        'lblKey
        '
        Me.lblKey.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblKey.Location = New System.Drawing.Point(16, 51)
        Me.lblKey.Name = "lblKey"
        Me.lblKey.Size = New System.Drawing.Size(80, 16)
        Me.lblKey.TabIndex = 2
        Me.lblKey.Text = "キー"
        '
        'txtKey
        '
        Me.txtKey.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtKey.Location = New System.Drawing.Point(104, 48)
        Me.txtKey.Name = "txtKey"
        Me.txtKey.Size = New System.Drawing.Size(200, 19)
        Me.txtKey.TabIndex = 3
        '
        'btnRegist
        '
        Me.btnRegist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRegist.Location = New System.Drawing.Point(120, 84)
        Me.btnRegist.Name = "btnRegist"
        Me.btnRegist.Size = New System.Drawing.Size(88, 24)
        Me.btnRegist.TabIndex = 4
        Me.btnRegist.Text = "登録"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(216, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "キャンセル"
        '
        'frmUsrRegist
        '
        Me.AcceptButton = Me.btnRegist
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(322, 122)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRegist)
        Me.Controls.Add(Me.txtKey)
        Me.Controls.Add(Me.lblKey)
        Me.Controls.Add(Me.txtSerial)
        Me.Controls.Add(Me.lblSerial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUsrRegist"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "キー登録"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
