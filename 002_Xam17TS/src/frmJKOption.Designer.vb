<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJKOption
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

    Friend WithEvents lblJK As System.Windows.Forms.Label
    Friend WithEvents txtJK1 As System.Windows.Forms.TextBox
    Friend WithEvents cboJoin1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtJK2 As System.Windows.Forms.TextBox
    Friend WithEvents cboJoin2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtJK3 As System.Windows.Forms.TextBox
    Friend WithEvents lblNOT As System.Windows.Forms.Label
    Friend WithEvents txtNOT As System.Windows.Forms.TextBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJKOption))
        Me.lblJK = New System.Windows.Forms.Label
        Me.txtJK1 = New System.Windows.Forms.TextBox
        Me.cboJoin1 = New System.Windows.Forms.ComboBox
        Me.txtJK2 = New System.Windows.Forms.TextBox
        Me.cboJoin2 = New System.Windows.Forms.ComboBox
        Me.txtJK3 = New System.Windows.Forms.TextBox
        Me.lblNOT = New System.Windows.Forms.Label
        Me.txtNOT = New System.Windows.Forms.TextBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblJK
        '
        Me.lblJK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblJK.Location = New System.Drawing.Point(16, 16)
        Me.lblJK.Name = "lblJK"
        Me.lblJK.Size = New System.Drawing.Size(328, 16)
        Me.lblJK.TabIndex = 0
        Me.lblJK.Text = "次の語句（フレーズ）を含む問題を検索します（3個まで）"
        '
        'txtJK1
        '
        Me.txtJK1.Location = New System.Drawing.Point(16, 40)
        Me.txtJK1.Name = "txtJK1"
        Me.txtJK1.Size = New System.Drawing.Size(240, 19)
        Me.txtJK1.TabIndex = 1
        '
        'cboJoin1
        '
        Me.cboJoin1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoin1.Items.AddRange(New Object() {"AND", "OR"})
        Me.cboJoin1.Location = New System.Drawing.Point(264, 40)
        Me.cboJoin1.Name = "cboJoin1"
        Me.cboJoin1.Size = New System.Drawing.Size(80, 20)
        Me.cboJoin1.TabIndex = 2
        '
        'txtJK2
        '
        Me.txtJK2.Location = New System.Drawing.Point(16, 64)
        Me.txtJK2.Name = "txtJK2"
        Me.txtJK2.Size = New System.Drawing.Size(240, 19)
        Me.txtJK2.TabIndex = 3
        '
        'cboJoin2
        '
        Me.cboJoin2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJoin2.Items.AddRange(New Object() {"AND", "OR"})
        Me.cboJoin2.Location = New System.Drawing.Point(264, 64)
        Me.cboJoin2.Name = "cboJoin2"
        Me.cboJoin2.Size = New System.Drawing.Size(80, 20)
        Me.cboJoin2.TabIndex = 4
        '
        'txtJK3
        '
        Me.txtJK3.Location = New System.Drawing.Point(16, 88)
        Me.txtJK3.Name = "txtJK3"
        Me.txtJK3.Size = New System.Drawing.Size(240, 19)
        Me.txtJK3.TabIndex = 5
        '
        'lblNOT
        '
        Me.lblNOT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNOT.Location = New System.Drawing.Point(16, 120)
        Me.lblNOT.Name = "lblNOT"
        Me.lblNOT.Size = New System.Drawing.Size(328, 16)
        Me.lblNOT.TabIndex = 6
        Me.lblNOT.Text = "次の語を含む問題を除きます（1語）"
        '
        'txtNOT
        '
        Me.txtNOT.Location = New System.Drawing.Point(16, 140)
        Me.txtNOT.Name = "txtNOT"
        Me.txtNOT.Size = New System.Drawing.Size(240, 19)
        Me.txtNOT.TabIndex = 7
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(160, 176)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(88, 24)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "検索"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(256, 176)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 24)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "キャンセル"
        '
        'frmJKOption
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(360, 212)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.txtNOT)
        Me.Controls.Add(Me.lblNOT)
        Me.Controls.Add(Me.txtJK3)
        Me.Controls.Add(Me.cboJoin2)
        Me.Controls.Add(Me.txtJK2)
        Me.Controls.Add(Me.cboJoin1)
        Me.Controls.Add(Me.txtJK1)
        Me.Controls.Add(Me.lblJK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJKOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "詳細検索"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
