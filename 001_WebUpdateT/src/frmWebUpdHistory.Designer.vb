<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebUpdHistory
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

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
    Friend WithEvents dgUpdHistory As DataGridExLib.clsDataGridEx
    Friend WithEvents btnClose As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebUpdHistory))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtDummy = New System.Windows.Forms.TextBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.dgUpdHistory = New DataGridExLib.clsDataGridEx
        Me.Panel1.SuspendLayout()
        CType(Me.dgUpdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.txtDummy)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 342)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(592, 36)
        Me.Panel1.TabIndex = 0
        '
        'txtDummy
        '
        Me.txtDummy.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtDummy.Location = New System.Drawing.Point(0, 0)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(0, 19)
        Me.txtDummy.TabIndex = 3
        Me.txtDummy.Text = "TextBox1"
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(516, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(72, 32)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "閉じる"
        '
        'dgUpdHistory
        '
        Me.dgUpdHistory.DataMember = ""
        Me.dgUpdHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgUpdHistory.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgUpdHistory.Location = New System.Drawing.Point(0, 0)
        Me.dgUpdHistory.Name = "dgUpdHistory"
        Me.dgUpdHistory.ReadOnly = True
        Me.dgUpdHistory.Size = New System.Drawing.Size(592, 342)
        Me.dgUpdHistory.TabIndex = 1
        '
        'frmWebUpdHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 378)
        Me.Controls.Add(Me.dgUpdHistory)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebUpdHistory"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xam2017 Webアップデート Ver*.* アップデートの履歴"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgUpdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
