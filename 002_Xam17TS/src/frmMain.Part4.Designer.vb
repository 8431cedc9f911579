Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))

        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuWn)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuWo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuWa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuRo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuRe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuRu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuRi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuRa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuYo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuYu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuYa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuMo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuMe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuMu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuMi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuMa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuHo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuHe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuHu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuHi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuHa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuNo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuNe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuNu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuNi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuNa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuTo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuTe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuTu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuTi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuTa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuSo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuSe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuSu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuSi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuSa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuKo)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuKe)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuKu)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuKi)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuKa)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuO)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuE)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuU)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuI)
        Me.pnlDaigaku50.Controls.Add(Me.btnDaigakuA)
        Me.pnlDaigaku50.Location = New System.Drawing.Point(1, 23)
        Me.pnlDaigaku50.Name = "pnlDaigaku50"
        Me.pnlDaigaku50.Size = New System.Drawing.Size(206, 206)
        Me.pnlDaigaku50.TabIndex = 20
        '
        'btnDaigakuWn
        '
        Me.btnDaigakuWn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuWn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuWn.Location = New System.Drawing.Point(164, 183)
        Me.btnDaigakuWn.Name = "btnDaigakuWn"
        Me.btnDaigakuWn.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuWn.TabIndex = 45
        Me.btnDaigakuWn.Text = "ん"
        Me.btnDaigakuWn.UseVisualStyleBackColor = True
        '
        'btnDaigakuWo
        '
        Me.btnDaigakuWo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuWo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuWo.Location = New System.Drawing.Point(84, 183)
        Me.btnDaigakuWo.Name = "btnDaigakuWo"
        Me.btnDaigakuWo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuWo.TabIndex = 44
        Me.btnDaigakuWo.Text = "を"
        Me.btnDaigakuWo.UseVisualStyleBackColor = True
        '
        'btnDaigakuWa
        '
        Me.btnDaigakuWa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuWa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuWa.Location = New System.Drawing.Point(4, 183)
        Me.btnDaigakuWa.Name = "btnDaigakuWa"
        Me.btnDaigakuWa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuWa.TabIndex = 43
        Me.btnDaigakuWa.Text = "わ"
        Me.btnDaigakuWa.UseVisualStyleBackColor = True
        '
        'btnDaigakuRo
        '
        Me.btnDaigakuRo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuRo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuRo.Location = New System.Drawing.Point(164, 163)
        Me.btnDaigakuRo.Name = "btnDaigakuRo"
        Me.btnDaigakuRo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuRo.TabIndex = 42
        Me.btnDaigakuRo.Text = "ろ"
        Me.btnDaigakuRo.UseVisualStyleBackColor = True
        '
        'btnDaigakuRe
        '
        Me.btnDaigakuRe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuRe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuRe.Location = New System.Drawing.Point(124, 163)
        Me.btnDaigakuRe.Name = "btnDaigakuRe"
        Me.btnDaigakuRe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuRe.TabIndex = 41
        Me.btnDaigakuRe.Text = "れ"
        Me.btnDaigakuRe.UseVisualStyleBackColor = True
        '
        'btnDaigakuRu
        '
        Me.btnDaigakuRu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuRu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuRu.Location = New System.Drawing.Point(84, 163)
        Me.btnDaigakuRu.Name = "btnDaigakuRu"
        Me.btnDaigakuRu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuRu.TabIndex = 40
        Me.btnDaigakuRu.Text = "る"
        Me.btnDaigakuRu.UseVisualStyleBackColor = True
        '
        'btnDaigakuRi
        '
        Me.btnDaigakuRi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuRi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuRi.Location = New System.Drawing.Point(44, 163)
        Me.btnDaigakuRi.Name = "btnDaigakuRi"
        Me.btnDaigakuRi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuRi.TabIndex = 39
        Me.btnDaigakuRi.Text = "り"
        Me.btnDaigakuRi.UseVisualStyleBackColor = True
        '
        'btnDaigakuRa
        '
        Me.btnDaigakuRa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuRa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuRa.Location = New System.Drawing.Point(4, 163)
        Me.btnDaigakuRa.Name = "btnDaigakuRa"
        Me.btnDaigakuRa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuRa.TabIndex = 38
        Me.btnDaigakuRa.Text = "ら"
        Me.btnDaigakuRa.UseVisualStyleBackColor = True
        '
        'btnDaigakuYo
        '
        Me.btnDaigakuYo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuYo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuYo.Location = New System.Drawing.Point(164, 143)
        Me.btnDaigakuYo.Name = "btnDaigakuYo"
        Me.btnDaigakuYo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuYo.TabIndex = 37
        Me.btnDaigakuYo.Text = "よ"
        Me.btnDaigakuYo.UseVisualStyleBackColor = True
        '
        'btnDaigakuYu
        '
        Me.btnDaigakuYu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuYu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuYu.Location = New System.Drawing.Point(84, 143)
        Me.btnDaigakuYu.Name = "btnDaigakuYu"
        Me.btnDaigakuYu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuYu.TabIndex = 36
        Me.btnDaigakuYu.Text = "ゆ"
        Me.btnDaigakuYu.UseVisualStyleBackColor = True
        '
        'btnDaigakuYa
        '
        Me.btnDaigakuYa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuYa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuYa.Location = New System.Drawing.Point(4, 143)
        Me.btnDaigakuYa.Name = "btnDaigakuYa"
        Me.btnDaigakuYa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuYa.TabIndex = 35
        Me.btnDaigakuYa.Text = "や"
        Me.btnDaigakuYa.UseVisualStyleBackColor = True
        '
        'btnDaigakuMo
        '
        Me.btnDaigakuMo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuMo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuMo.Location = New System.Drawing.Point(164, 123)
        Me.btnDaigakuMo.Name = "btnDaigakuMo"
        Me.btnDaigakuMo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuMo.TabIndex = 34
        Me.btnDaigakuMo.Text = "も"
        Me.btnDaigakuMo.UseVisualStyleBackColor = True
        '
        'btnDaigakuMe
        '
        Me.btnDaigakuMe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuMe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuMe.Location = New System.Drawing.Point(124, 123)
        Me.btnDaigakuMe.Name = "btnDaigakuMe"
        Me.btnDaigakuMe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuMe.TabIndex = 33
        Me.btnDaigakuMe.Text = "め"
        Me.btnDaigakuMe.UseVisualStyleBackColor = True
        '
        'btnDaigakuMu
        '
        Me.btnDaigakuMu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuMu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuMu.Location = New System.Drawing.Point(84, 123)
        Me.btnDaigakuMu.Name = "btnDaigakuMu"
        Me.btnDaigakuMu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuMu.TabIndex = 32
        Me.btnDaigakuMu.Text = "む"
        Me.btnDaigakuMu.UseVisualStyleBackColor = True
        '
        'btnDaigakuMi
        '
        Me.btnDaigakuMi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuMi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuMi.Location = New System.Drawing.Point(44, 123)
        Me.btnDaigakuMi.Name = "btnDaigakuMi"
        Me.btnDaigakuMi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuMi.TabIndex = 31
        Me.btnDaigakuMi.Text = "み"
        Me.btnDaigakuMi.UseVisualStyleBackColor = True
        '
        'btnDaigakuMa
        '
        Me.btnDaigakuMa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuMa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuMa.Location = New System.Drawing.Point(4, 123)
        Me.btnDaigakuMa.Name = "btnDaigakuMa"
        Me.btnDaigakuMa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuMa.TabIndex = 30
        Me.btnDaigakuMa.Text = "ま"
        Me.btnDaigakuMa.UseVisualStyleBackColor = True
        '
        'btnDaigakuHo
        '
        Me.btnDaigakuHo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuHo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuHo.Location = New System.Drawing.Point(164, 103)
        Me.btnDaigakuHo.Name = "btnDaigakuHo"
        Me.btnDaigakuHo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuHo.TabIndex = 29
        Me.btnDaigakuHo.Text = "ほ"
        Me.btnDaigakuHo.UseVisualStyleBackColor = True
        '
        'btnDaigakuHe
        '
        Me.btnDaigakuHe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuHe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuHe.Location = New System.Drawing.Point(124, 103)
        Me.btnDaigakuHe.Name = "btnDaigakuHe"
        Me.btnDaigakuHe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuHe.TabIndex = 28
        Me.btnDaigakuHe.Text = "へ"
        Me.btnDaigakuHe.UseVisualStyleBackColor = True
        '
        'btnDaigakuHu
        '
        Me.btnDaigakuHu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuHu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuHu.Location = New System.Drawing.Point(84, 103)
        Me.btnDaigakuHu.Name = "btnDaigakuHu"
        Me.btnDaigakuHu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuHu.TabIndex = 27
        Me.btnDaigakuHu.Text = "ふ"
        Me.btnDaigakuHu.UseVisualStyleBackColor = True
        '
        'btnDaigakuHi
        '
        Me.btnDaigakuHi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuHi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuHi.Location = New System.Drawing.Point(44, 103)
        Me.btnDaigakuHi.Name = "btnDaigakuHi"
        Me.btnDaigakuHi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuHi.TabIndex = 26
        Me.btnDaigakuHi.Text = "ひ"
        Me.btnDaigakuHi.UseVisualStyleBackColor = True
        '
        'btnDaigakuHa
        '
        Me.btnDaigakuHa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuHa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuHa.Location = New System.Drawing.Point(4, 103)
        Me.btnDaigakuHa.Name = "btnDaigakuHa"
        Me.btnDaigakuHa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuHa.TabIndex = 25
        Me.btnDaigakuHa.Text = "は"
        Me.btnDaigakuHa.UseVisualStyleBackColor = True
        '
        'btnDaigakuNo
        '
        Me.btnDaigakuNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuNo.Location = New System.Drawing.Point(164, 83)
        Me.btnDaigakuNo.Name = "btnDaigakuNo"
        Me.btnDaigakuNo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuNo.TabIndex = 24
        Me.btnDaigakuNo.Text = "の"
        Me.btnDaigakuNo.UseVisualStyleBackColor = True
        '
        'btnDaigakuNe
        '
        Me.btnDaigakuNe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuNe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuNe.Location = New System.Drawing.Point(124, 83)
        Me.btnDaigakuNe.Name = "btnDaigakuNe"
        Me.btnDaigakuNe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuNe.TabIndex = 23
        Me.btnDaigakuNe.Text = "ね"
        Me.btnDaigakuNe.UseVisualStyleBackColor = True
        '
        'btnDaigakuNu
        '
        Me.btnDaigakuNu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuNu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuNu.Location = New System.Drawing.Point(84, 83)
        Me.btnDaigakuNu.Name = "btnDaigakuNu"
        Me.btnDaigakuNu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuNu.TabIndex = 22
        Me.btnDaigakuNu.Text = "ぬ"
        Me.btnDaigakuNu.UseVisualStyleBackColor = True
        '
        'btnDaigakuNi
        '
        Me.btnDaigakuNi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuNi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuNi.Location = New System.Drawing.Point(44, 83)
        Me.btnDaigakuNi.Name = "btnDaigakuNi"
        Me.btnDaigakuNi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuNi.TabIndex = 21
        Me.btnDaigakuNi.Text = "に"
        Me.btnDaigakuNi.UseVisualStyleBackColor = True
        '
        'btnDaigakuNa
        '
        Me.btnDaigakuNa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuNa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuNa.Location = New System.Drawing.Point(4, 83)
        Me.btnDaigakuNa.Name = "btnDaigakuNa"
        Me.btnDaigakuNa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuNa.TabIndex = 20
        Me.btnDaigakuNa.Text = "な"
        Me.btnDaigakuNa.UseVisualStyleBackColor = True
        '
        'btnDaigakuTo
        '
        Me.btnDaigakuTo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuTo.Location = New System.Drawing.Point(164, 63)
        Me.btnDaigakuTo.Name = "btnDaigakuTo"
        Me.btnDaigakuTo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuTo.TabIndex = 19
        Me.btnDaigakuTo.Text = "と"
        Me.btnDaigakuTo.UseVisualStyleBackColor = True
        '
        'btnDaigakuTe
        '
        Me.btnDaigakuTe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuTe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuTe.Location = New System.Drawing.Point(124, 63)
        Me.btnDaigakuTe.Name = "btnDaigakuTe"
        Me.btnDaigakuTe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuTe.TabIndex = 18
        Me.btnDaigakuTe.Text = "て"
        Me.btnDaigakuTe.UseVisualStyleBackColor = True
        '
        'btnDaigakuTu
        '
        Me.btnDaigakuTu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuTu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuTu.Location = New System.Drawing.Point(84, 63)
        Me.btnDaigakuTu.Name = "btnDaigakuTu"
        Me.btnDaigakuTu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuTu.TabIndex = 17
        Me.btnDaigakuTu.Text = "つ"
        Me.btnDaigakuTu.UseVisualStyleBackColor = True
        '
        'btnDaigakuTi
        '
        Me.btnDaigakuTi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuTi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuTi.Location = New System.Drawing.Point(44, 63)
        Me.btnDaigakuTi.Name = "btnDaigakuTi"
        Me.btnDaigakuTi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuTi.TabIndex = 16
        Me.btnDaigakuTi.Text = "ち"
        Me.btnDaigakuTi.UseVisualStyleBackColor = True
        '
        'btnDaigakuTa
        '
        Me.btnDaigakuTa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuTa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuTa.Location = New System.Drawing.Point(4, 63)
        Me.btnDaigakuTa.Name = "btnDaigakuTa"
        Me.btnDaigakuTa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuTa.TabIndex = 15
        Me.btnDaigakuTa.Text = "た"
        Me.btnDaigakuTa.UseVisualStyleBackColor = True
        '
        'btnDaigakuSo
        '
        Me.btnDaigakuSo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuSo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuSo.Location = New System.Drawing.Point(164, 43)
        Me.btnDaigakuSo.Name = "btnDaigakuSo"
        Me.btnDaigakuSo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuSo.TabIndex = 14
        Me.btnDaigakuSo.Text = "そ"
        Me.btnDaigakuSo.UseVisualStyleBackColor = True
        '
        'btnDaigakuSe
        '
        Me.btnDaigakuSe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuSe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuSe.Location = New System.Drawing.Point(124, 43)
        Me.btnDaigakuSe.Name = "btnDaigakuSe"
        Me.btnDaigakuSe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuSe.TabIndex = 13
        Me.btnDaigakuSe.Text = "せ"
        Me.btnDaigakuSe.UseVisualStyleBackColor = True
        '
        'btnDaigakuSu
        '
        Me.btnDaigakuSu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuSu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuSu.Location = New System.Drawing.Point(84, 43)
        Me.btnDaigakuSu.Name = "btnDaigakuSu"
        Me.btnDaigakuSu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuSu.TabIndex = 12
        Me.btnDaigakuSu.Text = "す"
        Me.btnDaigakuSu.UseVisualStyleBackColor = True
        '
        'btnDaigakuSi
        '
        Me.btnDaigakuSi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuSi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuSi.Location = New System.Drawing.Point(44, 43)
        Me.btnDaigakuSi.Name = "btnDaigakuSi"
        Me.btnDaigakuSi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuSi.TabIndex = 11
        Me.btnDaigakuSi.Text = "し"
        Me.btnDaigakuSi.UseVisualStyleBackColor = True
        '
        'btnDaigakuSa
        '
        Me.btnDaigakuSa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuSa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuSa.Location = New System.Drawing.Point(4, 43)
        Me.btnDaigakuSa.Name = "btnDaigakuSa"
        Me.btnDaigakuSa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuSa.TabIndex = 10
        Me.btnDaigakuSa.Text = "さ"
        Me.btnDaigakuSa.UseVisualStyleBackColor = True
        '
        'btnDaigakuKo
        '
        Me.btnDaigakuKo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuKo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuKo.Location = New System.Drawing.Point(164, 23)
        Me.btnDaigakuKo.Name = "btnDaigakuKo"
        Me.btnDaigakuKo.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuKo.TabIndex = 9
        Me.btnDaigakuKo.Text = "こ"
        Me.btnDaigakuKo.UseVisualStyleBackColor = True
        '
        'btnDaigakuKe
        '
        Me.btnDaigakuKe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuKe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuKe.Location = New System.Drawing.Point(124, 23)
        Me.btnDaigakuKe.Name = "btnDaigakuKe"
        Me.btnDaigakuKe.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuKe.TabIndex = 8
        Me.btnDaigakuKe.Text = "け"
        Me.btnDaigakuKe.UseVisualStyleBackColor = True
        '
        'btnDaigakuKu
        '
        Me.btnDaigakuKu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuKu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuKu.Location = New System.Drawing.Point(84, 23)
        Me.btnDaigakuKu.Name = "btnDaigakuKu"
        Me.btnDaigakuKu.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuKu.TabIndex = 7
        Me.btnDaigakuKu.Text = "く"
        Me.btnDaigakuKu.UseVisualStyleBackColor = True
        '
        'btnDaigakuKi
        '
        Me.btnDaigakuKi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuKi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuKi.Location = New System.Drawing.Point(44, 23)
        Me.btnDaigakuKi.Name = "btnDaigakuKi"
        Me.btnDaigakuKi.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuKi.TabIndex = 6
        Me.btnDaigakuKi.Text = "き"
        Me.btnDaigakuKi.UseVisualStyleBackColor = True
        '
        'btnDaigakuKa
        '
        Me.btnDaigakuKa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuKa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuKa.Location = New System.Drawing.Point(4, 23)
        Me.btnDaigakuKa.Name = "btnDaigakuKa"
        Me.btnDaigakuKa.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuKa.TabIndex = 5
        Me.btnDaigakuKa.Text = "か"
        Me.btnDaigakuKa.UseVisualStyleBackColor = True
        '
        'btnDaigakuO
        '
        Me.btnDaigakuO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuO.Location = New System.Drawing.Point(164, 3)
        Me.btnDaigakuO.Name = "btnDaigakuO"
        Me.btnDaigakuO.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuO.TabIndex = 4
        Me.btnDaigakuO.Text = "お"
        Me.btnDaigakuO.UseVisualStyleBackColor = True
        '
        'btnDaigakuE
        '
        Me.btnDaigakuE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuE.Location = New System.Drawing.Point(124, 3)
        Me.btnDaigakuE.Name = "btnDaigakuE"
        Me.btnDaigakuE.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuE.TabIndex = 3
        Me.btnDaigakuE.Text = "え"
        Me.btnDaigakuE.UseVisualStyleBackColor = True
        '
        'btnDaigakuU
        '
        Me.btnDaigakuU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuU.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuU.Location = New System.Drawing.Point(84, 3)
        Me.btnDaigakuU.Name = "btnDaigakuU"
        Me.btnDaigakuU.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuU.TabIndex = 2
        Me.btnDaigakuU.Text = "う"
        Me.btnDaigakuU.UseVisualStyleBackColor = True
        '
        'btnDaigakuI
        '
        Me.btnDaigakuI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuI.Location = New System.Drawing.Point(44, 3)
        Me.btnDaigakuI.Name = "btnDaigakuI"
        Me.btnDaigakuI.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuI.TabIndex = 1
        Me.btnDaigakuI.Text = "い"
        Me.btnDaigakuI.UseVisualStyleBackColor = True
        '
        'btnDaigakuA
        '
        Me.btnDaigakuA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDaigakuA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDaigakuA.Location = New System.Drawing.Point(4, 3)
        Me.btnDaigakuA.Name = "btnDaigakuA"
        Me.btnDaigakuA.Size = New System.Drawing.Size(38, 19)
        Me.btnDaigakuA.TabIndex = 0
        Me.btnDaigakuA.Text = "あ"
        Me.btnDaigakuA.UseVisualStyleBackColor = True
        '
        'lblDaigaku50
        '
        Me.lblDaigaku50.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDaigaku50.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblDaigaku50.ForeColor = System.Drawing.Color.White
        Me.lblDaigaku50.Location = New System.Drawing.Point(5, 7)
        Me.lblDaigaku50.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDaigaku50.Name = "lblDaigaku50"
        Me.lblDaigaku50.Size = New System.Drawing.Size(174, 16)
        Me.lblDaigaku50.TabIndex = 19
        Me.lblDaigaku50.Text = "頭文字を選択してください"
        Me.lblDaigaku50.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label44
        '
        Me.Label44.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label44.ForeColor = System.Drawing.Color.White
        Me.Label44.Location = New System.Drawing.Point(95, 46)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(20, 16)
        Me.Label44.TabIndex = 18
        Me.Label44.Text = "→"
        Me.Label44.Visible = False
        '
        'cmbJKKana
        '
        Me.cmbJKKana.Location = New System.Drawing.Point(120, 40)
        Me.cmbJKKana.Name = "cmbJKKana"
        Me.cmbJKKana.Size = New System.Drawing.Size(44, 20)
        Me.cmbJKKana.TabIndex = 17
        Me.cmbJKKana.Visible = False
        '
        'cmbJKKanaGyou
        '
        Me.cmbJKKanaGyou.Location = New System.Drawing.Point(16, 40)
        Me.cmbJKKanaGyou.Name = "cmbJKKanaGyou"
        Me.cmbJKKanaGyou.Size = New System.Drawing.Size(64, 20)
        Me.cmbJKKanaGyou.TabIndex = 16
        Me.cmbJKKanaGyou.Visible = False
        '
        'Label43
        '
        Me.Label43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label43.ForeColor = System.Drawing.Color.White
        Me.Label43.Location = New System.Drawing.Point(16, 16)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(64, 16)
        Me.Label43.TabIndex = 15
        Me.Label43.Text = "最初の１字"
        Me.Label43.Visible = False
        '
        'btnJKDaigaku
        '
        Me.btnJKDaigaku.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnJKDaigaku.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKDaigaku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKDaigaku.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKDaigaku.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKDaigaku.Location = New System.Drawing.Point(68, 380)
        Me.btnJKDaigaku.Name = "btnJKDaigaku"
        Me.btnJKDaigaku.Size = New System.Drawing.Size(76, 22)
        Me.btnJKDaigaku.TabIndex = 14
        Me.btnJKDaigaku.Text = "実行"
        Me.btnJKDaigaku.UseVisualStyleBackColor = False
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.Gray
        Me.TabPage11.Controls.Add(Me.btnJKOption)
        Me.TabPage11.Controls.Add(Me.lblFreeWord)
        Me.TabPage11.Controls.Add(Me.btnGoHelp)
        Me.TabPage11.Controls.Add(Me.cboFreeWord)
        Me.TabPage11.Controls.Add(Me.btnGo)
        Me.TabPage11.Controls.Add(Me.gboxListJunjo)
        Me.TabPage11.Controls.Add(Me.gboxKensakuTaisyou)
        Me.TabPage11.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage11.Location = New System.Drawing.Point(4, 70)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Size = New System.Drawing.Size(208, 406)
        Me.TabPage11.TabIndex = 8
        Me.TabPage11.Text = "フリーワード"
        '
        'btnJKOption
        '
        Me.btnJKOption.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKOption.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKOption.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKOption.Location = New System.Drawing.Point(34, 60)
        Me.btnJKOption.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKOption.Name = "btnJKOption"
        Me.btnJKOption.Size = New System.Drawing.Size(131, 24)
        Me.btnJKOption.TabIndex = 4
        Me.btnJKOption.Text = "検索オプション"
        '
        'lblFreeWord
        '
        Me.lblFreeWord.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFreeWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFreeWord.ForeColor = System.Drawing.Color.White
        Me.lblFreeWord.Location = New System.Drawing.Point(10, 12)
        Me.lblFreeWord.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblFreeWord.Name = "lblFreeWord"
        Me.lblFreeWord.Size = New System.Drawing.Size(174, 16)
        Me.lblFreeWord.TabIndex = 0
        Me.lblFreeWord.Text = "キーワードを入力してください"
        Me.lblFreeWord.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnGoHelp
        '
        Me.btnGoHelp.BackColor = System.Drawing.Color.Transparent
        Me.btnGoHelp.BackgroundImage = CType(resources.GetObject("btnGoHelp.BackgroundImage"), System.Drawing.Image)
        Me.btnGoHelp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGoHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGoHelp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGoHelp.Location = New System.Drawing.Point(186, 31)
        Me.btnGoHelp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGoHelp.Name = "btnGoHelp"
        Me.btnGoHelp.Size = New System.Drawing.Size(20, 20)
        Me.btnGoHelp.TabIndex = 3
        Me.btnGoHelp.UseVisualStyleBackColor = False
        '
        'cboFreeWord
        '
        Me.cboFreeWord.Location = New System.Drawing.Point(6, 31)
        Me.cboFreeWord.MaxLength = 255
        Me.cboFreeWord.Name = "cboFreeWord"
        Me.cboFreeWord.Size = New System.Drawing.Size(158, 20)
        Me.cboFreeWord.TabIndex = 1
        '
        'btnGo
        '
        Me.btnGo.BackColor = System.Drawing.Color.Transparent
        Me.btnGo.BackgroundImage = CType(resources.GetObject("btnGo.BackgroundImage"), System.Drawing.Image)
        Me.btnGo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnGo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGo.Location = New System.Drawing.Point(166, 31)
        Me.btnGo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnGo.Name = "btnGo"
        Me.btnGo.Size = New System.Drawing.Size(20, 20)
        Me.btnGo.TabIndex = 2
        Me.btnGo.UseVisualStyleBackColor = False
        '
        'gboxListJunjo
        '
        Me.gboxListJunjo.BackColor = System.Drawing.Color.Transparent
        Me.gboxListJunjo.Controls.Add(Me.rdo50OnJun)
        Me.gboxListJunjo.Controls.Add(Me.rdoHidukeJun)
        Me.gboxListJunjo.ForeColor = System.Drawing.Color.White
        Me.gboxListJunjo.Location = New System.Drawing.Point(30, 208)
        Me.gboxListJunjo.Name = "gboxListJunjo"
        Me.gboxListJunjo.Size = New System.Drawing.Size(149, 71)
        Me.gboxListJunjo.TabIndex = 6
        Me.gboxListJunjo.TabStop = False
        Me.gboxListJunjo.Text = " リストの順序"
        '
        'rdo50OnJun
        '
        Me.rdo50OnJun.BackColor = System.Drawing.Color.Transparent
        Me.rdo50OnJun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdo50OnJun.Location = New System.Drawing.Point(12, 40)
        Me.rdo50OnJun.Name = "rdo50OnJun"
        Me.rdo50OnJun.Size = New System.Drawing.Size(88, 16)
        Me.rdo50OnJun.TabIndex = 1
        Me.rdo50OnJun.Text = "五十音順"
        Me.rdo50OnJun.UseVisualStyleBackColor = False
        '
        'rdoHidukeJun
        '
        Me.rdoHidukeJun.BackColor = System.Drawing.Color.Transparent
        Me.rdoHidukeJun.Checked = True
        Me.rdoHidukeJun.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoHidukeJun.Location = New System.Drawing.Point(12, 19)
        Me.rdoHidukeJun.Name = "rdoHidukeJun"
        Me.rdoHidukeJun.Size = New System.Drawing.Size(88, 16)
        Me.rdoHidukeJun.TabIndex = 0
        Me.rdoHidukeJun.TabStop = True
        Me.rdoHidukeJun.Text = "使用日時順"
        Me.rdoHidukeJun.UseVisualStyleBackColor = False
        '
        'gboxKensakuTaisyou
        '
        Me.gboxKensakuTaisyou.BackColor = System.Drawing.Color.Transparent
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoBunrui)
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoDaigaku)
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoMondai)
        Me.gboxKensakuTaisyou.Controls.Add(Me.rdoMemo)
        Me.gboxKensakuTaisyou.ForeColor = System.Drawing.Color.White
        Me.gboxKensakuTaisyou.Location = New System.Drawing.Point(30, 92)
        Me.gboxKensakuTaisyou.Name = "gboxKensakuTaisyou"
        Me.gboxKensakuTaisyou.Size = New System.Drawing.Size(149, 105)
        Me.gboxKensakuTaisyou.TabIndex = 5
        Me.gboxKensakuTaisyou.TabStop = False
        Me.gboxKensakuTaisyou.Text = " 検索対象"
        '
        'rdoBunrui
        '
        Me.rdoBunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoBunrui.Location = New System.Drawing.Point(12, 79)
        Me.rdoBunrui.Name = "rdoBunrui"
        Me.rdoBunrui.Size = New System.Drawing.Size(88, 16)
        Me.rdoBunrui.TabIndex = 3
        Me.rdoBunrui.Text = "検索分類名"
        '
        'rdoDaigaku
        '
        Me.rdoDaigaku.BackColor = System.Drawing.Color.Transparent
        Me.rdoDaigaku.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoDaigaku.Location = New System.Drawing.Point(12, 16)
        Me.rdoDaigaku.Name = "rdoDaigaku"
        Me.rdoDaigaku.Size = New System.Drawing.Size(88, 16)
        Me.rdoDaigaku.TabIndex = 0
        Me.rdoDaigaku.Text = "大学･学部"
        Me.rdoDaigaku.UseVisualStyleBackColor = False
        '
        'rdoMondai
        '
        Me.rdoMondai.BackColor = System.Drawing.Color.Transparent
        Me.rdoMondai.Checked = True
        Me.rdoMondai.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoMondai.Location = New System.Drawing.Point(12, 37)
        Me.rdoMondai.Name = "rdoMondai"
        Me.rdoMondai.Size = New System.Drawing.Size(88, 16)
        Me.rdoMondai.TabIndex = 1
        Me.rdoMondai.TabStop = True
        Me.rdoMondai.Text = "問題文"
        Me.rdoMondai.UseVisualStyleBackColor = False
        '
        'rdoMemo
        '
        Me.rdoMemo.AutoSize = True
        Me.rdoMemo.BackColor = System.Drawing.Color.Transparent
        Me.rdoMemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoMemo.Location = New System.Drawing.Point(12, 58)
        Me.rdoMemo.Name = "rdoMemo"
        Me.rdoMemo.Size = New System.Drawing.Size(124, 16)
        Me.rdoMemo.TabIndex = 2
        Me.rdoMemo.Text = "メモ・備考・出典情報"
        Me.rdoMemo.UseVisualStyleBackColor = False
        '
        'modeSakuin
        '
        Me.modeSakuin.BackColor = System.Drawing.Color.Gray
        Me.modeSakuin.Controls.Add(Me.btnJKSakuinExec)
        Me.modeSakuin.Controls.Add(Me.lboxJKSakuin)
        Me.modeSakuin.Controls.Add(Me.lblSakuin)
        Me.modeSakuin.Controls.Add(Me.pnlSakuin)
        Me.modeSakuin.Cursor = System.Windows.Forms.Cursors.Default
        Me.modeSakuin.Location = New System.Drawing.Point(4, 70)
        Me.modeSakuin.Name = "modeSakuin"
        Me.modeSakuin.Size = New System.Drawing.Size(208, 406)
        Me.modeSakuin.TabIndex = 9
        Me.modeSakuin.Text = "索引検索"
        '
        'btnJKSakuinExec
        '
        Me.btnJKSakuinExec.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnJKSakuinExec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKSakuinExec.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKSakuinExec.Location = New System.Drawing.Point(68, 380)
        Me.btnJKSakuinExec.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKSakuinExec.Name = "btnJKSakuinExec"
        Me.btnJKSakuinExec.Size = New System.Drawing.Size(76, 22)
        Me.btnJKSakuinExec.TabIndex = 7
        Me.btnJKSakuinExec.Text = "実行"
        '
        'lboxJKSakuin
        '
        Me.lboxJKSakuin.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lboxJKSakuin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxJKSakuin.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lboxJKSakuin.ItemHeight = 12
        Me.lboxJKSakuin.Location = New System.Drawing.Point(1, 230)
        Me.lboxJKSakuin.Margin = New System.Windows.Forms.Padding(2)
        Me.lboxJKSakuin.Name = "lboxJKSakuin"
        Me.lboxJKSakuin.Size = New System.Drawing.Size(206, 148)
        Me.lboxJKSakuin.TabIndex = 6
        '
        'lblSakuin
        '
        Me.lblSakuin.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSakuin.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSakuin.ForeColor = System.Drawing.Color.White
        Me.lblSakuin.Location = New System.Drawing.Point(5, 7)
        Me.lblSakuin.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSakuin.Name = "lblSakuin"
        Me.lblSakuin.Size = New System.Drawing.Size(174, 16)
        Me.lblSakuin.TabIndex = 4
        Me.lblSakuin.Text = "キーワードを選択してください"
        Me.lblSakuin.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlSakuin
        '
        Me.pnlSakuin.BackColor = System.Drawing.Color.White
        Me.pnlSakuin.Controls.Add(Me.btnSakuinWn)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinWo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinWa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinRo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinRe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinRu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinRi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinRa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinYo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinYu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinYa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinMo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinMe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinMu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinMi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinMa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinHo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinHe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinHu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinHi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinHa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinNo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinNe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinNu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinNi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinNa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinTo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinTe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinTu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinTi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinTa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinSo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinSe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinSu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinSi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinSa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinKo)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinKe)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinKu)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinKi)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinKa)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinO)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinE)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinU)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinI)
        Me.pnlSakuin.Controls.Add(Me.btnSakuinA)
        Me.pnlSakuin.Location = New System.Drawing.Point(1, 23)
        Me.pnlSakuin.Name = "pnlSakuin"
        Me.pnlSakuin.Size = New System.Drawing.Size(206, 206)
        Me.pnlSakuin.TabIndex = 5
        '
        'btnSakuinWn
        '
        Me.btnSakuinWn.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinWn.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinWn.Location = New System.Drawing.Point(164, 183)
        Me.btnSakuinWn.Name = "btnSakuinWn"
        Me.btnSakuinWn.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinWn.TabIndex = 45
        Me.btnSakuinWn.Text = "ん"
        Me.btnSakuinWn.UseVisualStyleBackColor = True
        '
        'btnSakuinWo
        '
        Me.btnSakuinWo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinWo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinWo.Location = New System.Drawing.Point(84, 183)
        Me.btnSakuinWo.Name = "btnSakuinWo"
        Me.btnSakuinWo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinWo.TabIndex = 44
        Me.btnSakuinWo.Text = "を"
        Me.btnSakuinWo.UseVisualStyleBackColor = True
        '
        'btnSakuinWa
        '
        Me.btnSakuinWa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinWa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinWa.Location = New System.Drawing.Point(4, 183)
        Me.btnSakuinWa.Name = "btnSakuinWa"
        Me.btnSakuinWa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinWa.TabIndex = 43
        Me.btnSakuinWa.Text = "わ"
        Me.btnSakuinWa.UseVisualStyleBackColor = True
        '
        'btnSakuinRo
        '
        Me.btnSakuinRo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinRo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinRo.Location = New System.Drawing.Point(164, 163)
        Me.btnSakuinRo.Name = "btnSakuinRo"
        Me.btnSakuinRo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinRo.TabIndex = 42
        Me.btnSakuinRo.Text = "ろ"
        Me.btnSakuinRo.UseVisualStyleBackColor = True
        '
        'btnSakuinRe
        '
        Me.btnSakuinRe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinRe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinRe.Location = New System.Drawing.Point(124, 163)
        Me.btnSakuinRe.Name = "btnSakuinRe"
        Me.btnSakuinRe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinRe.TabIndex = 41
        Me.btnSakuinRe.Text = "れ"
        Me.btnSakuinRe.UseVisualStyleBackColor = True
        '
        'btnSakuinRu
        '
        Me.btnSakuinRu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinRu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinRu.Location = New System.Drawing.Point(84, 163)
        Me.btnSakuinRu.Name = "btnSakuinRu"
        Me.btnSakuinRu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinRu.TabIndex = 40
        Me.btnSakuinRu.Text = "る"
        Me.btnSakuinRu.UseVisualStyleBackColor = True
        '
        'btnSakuinRi
        '
        Me.btnSakuinRi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinRi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinRi.Location = New System.Drawing.Point(44, 163)
        Me.btnSakuinRi.Name = "btnSakuinRi"
        Me.btnSakuinRi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinRi.TabIndex = 39
        Me.btnSakuinRi.Text = "り"
        Me.btnSakuinRi.UseVisualStyleBackColor = True
        '
        'btnSakuinRa
        '
        Me.btnSakuinRa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinRa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinRa.Location = New System.Drawing.Point(4, 163)
        Me.btnSakuinRa.Name = "btnSakuinRa"
        Me.btnSakuinRa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinRa.TabIndex = 38
        Me.btnSakuinRa.Text = "ら"
        Me.btnSakuinRa.UseVisualStyleBackColor = True
        '
        'btnSakuinYo
        '
        Me.btnSakuinYo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinYo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinYo.Location = New System.Drawing.Point(164, 143)
        Me.btnSakuinYo.Name = "btnSakuinYo"
        Me.btnSakuinYo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinYo.TabIndex = 37
        Me.btnSakuinYo.Text = "よ"
        Me.btnSakuinYo.UseVisualStyleBackColor = True
        '
        'btnSakuinYu
        '
        Me.btnSakuinYu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinYu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinYu.Location = New System.Drawing.Point(84, 143)
        Me.btnSakuinYu.Name = "btnSakuinYu"
        Me.btnSakuinYu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinYu.TabIndex = 36
        Me.btnSakuinYu.Text = "ゆ"
        Me.btnSakuinYu.UseVisualStyleBackColor = True
        '
        'btnSakuinYa
        '
        Me.btnSakuinYa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinYa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinYa.Location = New System.Drawing.Point(4, 143)
        Me.btnSakuinYa.Name = "btnSakuinYa"
        Me.btnSakuinYa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinYa.TabIndex = 35
        Me.btnSakuinYa.Text = "や"
        Me.btnSakuinYa.UseVisualStyleBackColor = True
        '
        'btnSakuinMo
        '
        Me.btnSakuinMo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinMo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinMo.Location = New System.Drawing.Point(164, 123)
        Me.btnSakuinMo.Name = "btnSakuinMo"
        Me.btnSakuinMo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinMo.TabIndex = 34
        Me.btnSakuinMo.Text = "も"
        Me.btnSakuinMo.UseVisualStyleBackColor = True
        '
        'btnSakuinMe
        '
        Me.btnSakuinMe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinMe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinMe.Location = New System.Drawing.Point(124, 123)
        Me.btnSakuinMe.Name = "btnSakuinMe"
        Me.btnSakuinMe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinMe.TabIndex = 33
        Me.btnSakuinMe.Text = "め"
        Me.btnSakuinMe.UseVisualStyleBackColor = True
        '
        'btnSakuinMu
        '
        Me.btnSakuinMu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinMu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinMu.Location = New System.Drawing.Point(84, 123)
    End Sub

End Class
