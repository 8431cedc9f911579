<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashScreen
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashScreen))
        Me.lblProgressMsg = New System.Windows.Forms.Label
        Me.picProgressComp = New System.Windows.Forms.PictureBox
        Me.picProgressDownload = New System.Windows.Forms.PictureBox
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.picProgressComp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picProgressDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProgressMsg
        '
        Me.lblProgressMsg.AutoSize = True
        Me.lblProgressMsg.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.lblProgressMsg.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblProgressMsg.Location = New System.Drawing.Point(8, 64)
        Me.lblProgressMsg.Name = "lblProgressMsg"
        Me.lblProgressMsg.Size = New System.Drawing.Size(33, 12)
        Me.lblProgressMsg.TabIndex = 0
        Me.lblProgressMsg.Text = "ready"
        '
        'picProgressComp
        '
        Me.picProgressComp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProgressComp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picProgressComp.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.picProgressComp.Image = CType(resources.GetObject("picProgressComp.Image"), System.Drawing.Image)
        Me.picProgressComp.Location = New System.Drawing.Point(94, 12)
        Me.picProgressComp.Name = "picProgressComp"
        Me.picProgressComp.Size = New System.Drawing.Size(208, 40)
        Me.picProgressComp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picProgressComp.TabIndex = 1
        Me.picProgressComp.TabStop = False
        Me.picProgressComp.Visible = False
        '
        'picProgressDownload
        '
        Me.picProgressDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picProgressDownload.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.picProgressDownload.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.picProgressDownload.Image = CType(resources.GetObject("picProgressDownload.Image"), System.Drawing.Image)
        Me.picProgressDownload.Location = New System.Drawing.Point(62, 2)
        Me.picProgressDownload.Name = "picProgressDownload"
        Me.picProgressDownload.Size = New System.Drawing.Size(272, 60)
        Me.picProgressDownload.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picProgressDownload.TabIndex = 2
        Me.picProgressDownload.TabStop = False
        Me.picProgressDownload.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.btnCancel.Enabled = False
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(393, 61)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(69, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'frmSplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(386, 68)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.picProgressComp)
        Me.Controls.Add(Me.lblProgressMsg)
        Me.Controls.Add(Me.picProgressDownload)
        Me.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmSplashScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xam2017 Webアップデート"
        Me.TopMost = True
        CType(Me.picProgressComp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picProgressDownload, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblProgressMsg As System.Windows.Forms.Label
    Friend WithEvents picProgressComp As System.Windows.Forms.PictureBox
    Friend WithEvents picProgressDownload As System.Windows.Forms.PictureBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
