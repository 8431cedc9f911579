Partial Class frmMain
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()


        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'btnSakuinMu
        '
        Me.btnSakuinMu.Name = "btnSakuinMu"
        Me.btnSakuinMu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinMu.TabIndex = 32
        Me.btnSakuinMu.Text = "む"
        Me.btnSakuinMu.UseVisualStyleBackColor = True
        '
        'btnSakuinMi
        '
        Me.btnSakuinMi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinMi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinMi.Location = New System.Drawing.Point(44, 123)
        Me.btnSakuinMi.Name = "btnSakuinMi"
        Me.btnSakuinMi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinMi.TabIndex = 31
        Me.btnSakuinMi.Text = "み"
        Me.btnSakuinMi.UseVisualStyleBackColor = True
        '
        'btnSakuinMa
        '
        Me.btnSakuinMa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinMa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinMa.Location = New System.Drawing.Point(4, 123)
        Me.btnSakuinMa.Name = "btnSakuinMa"
        Me.btnSakuinMa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinMa.TabIndex = 30
        Me.btnSakuinMa.Text = "ま"
        Me.btnSakuinMa.UseVisualStyleBackColor = True
        '
        'btnSakuinHo
        '
        Me.btnSakuinHo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinHo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinHo.Location = New System.Drawing.Point(164, 103)
        Me.btnSakuinHo.Name = "btnSakuinHo"
        Me.btnSakuinHo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinHo.TabIndex = 29
        Me.btnSakuinHo.Text = "ほ"
        Me.btnSakuinHo.UseVisualStyleBackColor = True
        '
        'btnSakuinHe
        '
        Me.btnSakuinHe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinHe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinHe.Location = New System.Drawing.Point(124, 103)
        Me.btnSakuinHe.Name = "btnSakuinHe"
        Me.btnSakuinHe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinHe.TabIndex = 28
        Me.btnSakuinHe.Text = "へ"
        Me.btnSakuinHe.UseVisualStyleBackColor = True
        '
        'btnSakuinHu
        '
        Me.btnSakuinHu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinHu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinHu.Location = New System.Drawing.Point(84, 103)
        Me.btnSakuinHu.Name = "btnSakuinHu"
        Me.btnSakuinHu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinHu.TabIndex = 27
        Me.btnSakuinHu.Text = "ふ"
        Me.btnSakuinHu.UseVisualStyleBackColor = True
        '
        'btnSakuinHi
        '
        Me.btnSakuinHi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinHi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinHi.Location = New System.Drawing.Point(44, 103)
        Me.btnSakuinHi.Name = "btnSakuinHi"
        Me.btnSakuinHi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinHi.TabIndex = 26
        Me.btnSakuinHi.Text = "ひ"
        Me.btnSakuinHi.UseVisualStyleBackColor = True
        '
        'btnSakuinHa
        '
        Me.btnSakuinHa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinHa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinHa.Location = New System.Drawing.Point(4, 103)
        Me.btnSakuinHa.Name = "btnSakuinHa"
        Me.btnSakuinHa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinHa.TabIndex = 25
        Me.btnSakuinHa.Text = "は"
        Me.btnSakuinHa.UseVisualStyleBackColor = True
        '
        'btnSakuinNo
        '
        Me.btnSakuinNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinNo.Location = New System.Drawing.Point(164, 83)
        Me.btnSakuinNo.Name = "btnSakuinNo"
        Me.btnSakuinNo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinNo.TabIndex = 24
        Me.btnSakuinNo.Text = "の"
        Me.btnSakuinNo.UseVisualStyleBackColor = True
        '
        'btnSakuinNe
        '
        Me.btnSakuinNe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinNe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinNe.Location = New System.Drawing.Point(124, 83)
        Me.btnSakuinNe.Name = "btnSakuinNe"
        Me.btnSakuinNe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinNe.TabIndex = 23
        Me.btnSakuinNe.Text = "ね"
        Me.btnSakuinNe.UseVisualStyleBackColor = True
        '
        'btnSakuinNu
        '
        Me.btnSakuinNu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinNu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinNu.Location = New System.Drawing.Point(84, 83)
        Me.btnSakuinNu.Name = "btnSakuinNu"
        Me.btnSakuinNu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinNu.TabIndex = 22
        Me.btnSakuinNu.Text = "ぬ"
        Me.btnSakuinNu.UseVisualStyleBackColor = True
        '
        'btnSakuinNi
        '
        Me.btnSakuinNi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinNi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinNi.Location = New System.Drawing.Point(44, 83)
        Me.btnSakuinNi.Name = "btnSakuinNi"
        Me.btnSakuinNi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinNi.TabIndex = 21
        Me.btnSakuinNi.Text = "に"
        Me.btnSakuinNi.UseVisualStyleBackColor = True
        '
        'btnSakuinNa
        '
        Me.btnSakuinNa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinNa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinNa.Location = New System.Drawing.Point(4, 83)
        Me.btnSakuinNa.Name = "btnSakuinNa"
        Me.btnSakuinNa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinNa.TabIndex = 20
        Me.btnSakuinNa.Text = "な"
        Me.btnSakuinNa.UseVisualStyleBackColor = True
        '
        'btnSakuinTo
        '
        Me.btnSakuinTo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinTo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinTo.Location = New System.Drawing.Point(164, 63)
        Me.btnSakuinTo.Name = "btnSakuinTo"
        Me.btnSakuinTo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinTo.TabIndex = 19
        Me.btnSakuinTo.Text = "と"
        Me.btnSakuinTo.UseVisualStyleBackColor = True
        '
        'btnSakuinTe
        '
        Me.btnSakuinTe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinTe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinTe.Location = New System.Drawing.Point(124, 63)
        Me.btnSakuinTe.Name = "btnSakuinTe"
        Me.btnSakuinTe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinTe.TabIndex = 18
        Me.btnSakuinTe.Text = "て"
        Me.btnSakuinTe.UseVisualStyleBackColor = True
        '
        'btnSakuinTu
        '
        Me.btnSakuinTu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinTu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinTu.Location = New System.Drawing.Point(84, 63)
        Me.btnSakuinTu.Name = "btnSakuinTu"
        Me.btnSakuinTu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinTu.TabIndex = 17
        Me.btnSakuinTu.Text = "つ"
        Me.btnSakuinTu.UseVisualStyleBackColor = True
        '
        'btnSakuinTi
        '
        Me.btnSakuinTi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinTi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinTi.Location = New System.Drawing.Point(44, 63)
        Me.btnSakuinTi.Name = "btnSakuinTi"
        Me.btnSakuinTi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinTi.TabIndex = 16
        Me.btnSakuinTi.Text = "ち"
        Me.btnSakuinTi.UseVisualStyleBackColor = True
        '
        'btnSakuinTa
        '
        Me.btnSakuinTa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinTa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinTa.Location = New System.Drawing.Point(4, 63)
        Me.btnSakuinTa.Name = "btnSakuinTa"
        Me.btnSakuinTa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinTa.TabIndex = 15
        Me.btnSakuinTa.Text = "た"
        Me.btnSakuinTa.UseVisualStyleBackColor = True
        '
        'btnSakuinSo
        '
        Me.btnSakuinSo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinSo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinSo.Location = New System.Drawing.Point(164, 43)
        Me.btnSakuinSo.Name = "btnSakuinSo"
        Me.btnSakuinSo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinSo.TabIndex = 14
        Me.btnSakuinSo.Text = "そ"
        Me.btnSakuinSo.UseVisualStyleBackColor = True
        '
        'btnSakuinSe
        '
        Me.btnSakuinSe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinSe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinSe.Location = New System.Drawing.Point(124, 43)
        Me.btnSakuinSe.Name = "btnSakuinSe"
        Me.btnSakuinSe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinSe.TabIndex = 13
        Me.btnSakuinSe.Text = "せ"
        Me.btnSakuinSe.UseVisualStyleBackColor = True
        '
        'btnSakuinSu
        '
        Me.btnSakuinSu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinSu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinSu.Location = New System.Drawing.Point(84, 43)
        Me.btnSakuinSu.Name = "btnSakuinSu"
        Me.btnSakuinSu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinSu.TabIndex = 12
        Me.btnSakuinSu.Text = "す"
        Me.btnSakuinSu.UseVisualStyleBackColor = True
        '
        'btnSakuinSi
        '
        Me.btnSakuinSi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinSi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinSi.Location = New System.Drawing.Point(44, 43)
        Me.btnSakuinSi.Name = "btnSakuinSi"
        Me.btnSakuinSi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinSi.TabIndex = 11
        Me.btnSakuinSi.Text = "し"
        Me.btnSakuinSi.UseVisualStyleBackColor = True
        '
        'btnSakuinSa
        '
        Me.btnSakuinSa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinSa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinSa.Location = New System.Drawing.Point(4, 43)
        Me.btnSakuinSa.Name = "btnSakuinSa"
        Me.btnSakuinSa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinSa.TabIndex = 10
        Me.btnSakuinSa.Text = "さ"
        Me.btnSakuinSa.UseVisualStyleBackColor = True
        '
        'btnSakuinKo
        '
        Me.btnSakuinKo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinKo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinKo.Location = New System.Drawing.Point(164, 23)
        Me.btnSakuinKo.Name = "btnSakuinKo"
        Me.btnSakuinKo.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinKo.TabIndex = 9
        Me.btnSakuinKo.Text = "こ"
        Me.btnSakuinKo.UseVisualStyleBackColor = True
        '
        'btnSakuinKe
        '
        Me.btnSakuinKe.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinKe.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinKe.Location = New System.Drawing.Point(124, 23)
        Me.btnSakuinKe.Name = "btnSakuinKe"
        Me.btnSakuinKe.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinKe.TabIndex = 8
        Me.btnSakuinKe.Text = "け"
        Me.btnSakuinKe.UseVisualStyleBackColor = True
        '
        'btnSakuinKu
        '
        Me.btnSakuinKu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinKu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinKu.Location = New System.Drawing.Point(84, 23)
        Me.btnSakuinKu.Name = "btnSakuinKu"
        Me.btnSakuinKu.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinKu.TabIndex = 7
        Me.btnSakuinKu.Text = "く"
        Me.btnSakuinKu.UseVisualStyleBackColor = True
        '
        'btnSakuinKi
        '
        Me.btnSakuinKi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinKi.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinKi.Location = New System.Drawing.Point(44, 23)
        Me.btnSakuinKi.Name = "btnSakuinKi"
        Me.btnSakuinKi.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinKi.TabIndex = 6
        Me.btnSakuinKi.Text = "き"
        Me.btnSakuinKi.UseVisualStyleBackColor = True
        '
        'btnSakuinKa
        '
        Me.btnSakuinKa.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinKa.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinKa.Location = New System.Drawing.Point(4, 23)
        Me.btnSakuinKa.Name = "btnSakuinKa"
        Me.btnSakuinKa.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinKa.TabIndex = 5
        Me.btnSakuinKa.Text = "か"
        Me.btnSakuinKa.UseVisualStyleBackColor = True
        '
        'btnSakuinO
        '
        Me.btnSakuinO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinO.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinO.Location = New System.Drawing.Point(164, 3)
        Me.btnSakuinO.Name = "btnSakuinO"
        Me.btnSakuinO.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinO.TabIndex = 4
        Me.btnSakuinO.Text = "お"
        Me.btnSakuinO.UseVisualStyleBackColor = True
        '
        'btnSakuinE
        '
        Me.btnSakuinE.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinE.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinE.Location = New System.Drawing.Point(124, 3)
        Me.btnSakuinE.Name = "btnSakuinE"
        Me.btnSakuinE.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinE.TabIndex = 3
        Me.btnSakuinE.Text = "え"
        Me.btnSakuinE.UseVisualStyleBackColor = True
        '
        'btnSakuinU
        '
        Me.btnSakuinU.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinU.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinU.Location = New System.Drawing.Point(84, 3)
        Me.btnSakuinU.Name = "btnSakuinU"
        Me.btnSakuinU.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinU.TabIndex = 2
        Me.btnSakuinU.Text = "う"
        Me.btnSakuinU.UseVisualStyleBackColor = True
        '
        'btnSakuinI
        '
        Me.btnSakuinI.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinI.Location = New System.Drawing.Point(44, 3)
        Me.btnSakuinI.Name = "btnSakuinI"
        Me.btnSakuinI.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinI.TabIndex = 1
        Me.btnSakuinI.Text = "い"
        Me.btnSakuinI.UseVisualStyleBackColor = True
        '
        'btnSakuinA
        '
        Me.btnSakuinA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSakuinA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSakuinA.Location = New System.Drawing.Point(4, 3)
        Me.btnSakuinA.Name = "btnSakuinA"
        Me.btnSakuinA.Size = New System.Drawing.Size(38, 19)
        Me.btnSakuinA.TabIndex = 0
        Me.btnSakuinA.Text = "あ"
        Me.btnSakuinA.UseVisualStyleBackColor = True
        '
        'PanelLeftTop
        '
        Me.PanelLeftTop.AutoSize = True
        Me.PanelLeftTop.BackgroundImage = CType(resources.GetObject("PanelLeftTop.BackgroundImage"), System.Drawing.Image)
        Me.PanelLeftTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelLeftTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLeftTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeftTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelLeftTop.Name = "PanelLeftTop"
        Me.PanelLeftTop.Size = New System.Drawing.Size(216, 0)
        Me.PanelLeftTop.TabIndex = 5
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.btnJKBack2)
        Me.Panel5.Controls.Add(Me.btnClearJoken2)
        Me.Panel5.Controls.Add(Me.PictureBox4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(216, 24)
        Me.Panel5.TabIndex = 7
        '
        'btnJKBack2
        '
        Me.btnJKBack2.BackColor = System.Drawing.Color.Transparent
        Me.btnJKBack2.BackgroundImage = CType(resources.GetObject("btnJKBack2.BackgroundImage"), System.Drawing.Image)
        Me.btnJKBack2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnJKBack2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKBack2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnJKBack2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnJKBack2.Location = New System.Drawing.Point(106, 0)
        Me.btnJKBack2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnJKBack2.Name = "btnJKBack2"
        Me.btnJKBack2.Size = New System.Drawing.Size(44, 20)
        Me.btnJKBack2.TabIndex = 0
        Me.btnJKBack2.UseVisualStyleBackColor = False
        '
        'btnClearJoken2
        '
        Me.btnClearJoken2.BackColor = System.Drawing.Color.Transparent
        Me.btnClearJoken2.BackgroundImage = CType(resources.GetObject("btnClearJoken2.BackgroundImage"), System.Drawing.Image)
        Me.btnClearJoken2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearJoken2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearJoken2.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClearJoken2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearJoken2.Location = New System.Drawing.Point(150, 0)
        Me.btnClearJoken2.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearJoken2.Name = "btnClearJoken2"
        Me.btnClearJoken2.Size = New System.Drawing.Size(62, 20)
        Me.btnClearJoken2.TabIndex = 1
        Me.btnClearJoken2.UseVisualStyleBackColor = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.BackgroundImage = CType(resources.GetObject("PictureBox4.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox4.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox4.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox4.TabIndex = 12
        Me.PictureBox4.TabStop = False
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.PanelRightBtm)
        Me.PanelRight.Controls.Add(Me.PanelRightTop)
        Me.PanelRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelRight.Location = New System.Drawing.Point(652, 0)
        Me.PanelRight.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRight.Name = "PanelRight"
        Me.PanelRight.Size = New System.Drawing.Size(364, 622)
        Me.PanelRight.TabIndex = 6
        '
        'PanelRightBtm
        '
        Me.PanelRightBtm.BackColor = System.Drawing.Color.Silver
        Me.PanelRightBtm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRightBtm.Controls.Add(Me.btnSizeKaniHyouji)
        Me.PanelRightBtm.Controls.Add(Me.btnLockKaniHyouji)
        Me.PanelRightBtm.Controls.Add(Me.TabCtrPreview)
        Me.PanelRightBtm.Controls.Add(Me.txtPreTitle)
        Me.PanelRightBtm.Controls.Add(Me.lblTitleKanihyouji)
        Me.PanelRightBtm.Controls.Add(Me.rtxtKaniHyouji)
        Me.PanelRightBtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelRightBtm.Location = New System.Drawing.Point(0, 24)
        Me.PanelRightBtm.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRightBtm.Name = "PanelRightBtm"
        Me.PanelRightBtm.Size = New System.Drawing.Size(364, 598)
        Me.PanelRightBtm.TabIndex = 1
        '
        'btnSizeKaniHyouji
        '
        Me.btnSizeKaniHyouji.BackColor = System.Drawing.Color.Transparent
        Me.btnSizeKaniHyouji.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSizeKaniHyouji.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSizeKaniHyouji.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnSizeKaniHyouji.Location = New System.Drawing.Point(314, 28)
        Me.btnSizeKaniHyouji.Margin = New System.Windows.Forms.Padding(2)
        Me.btnSizeKaniHyouji.Name = "btnSizeKaniHyouji"
        Me.btnSizeKaniHyouji.Size = New System.Drawing.Size(20, 20)
        Me.btnSizeKaniHyouji.TabIndex = 3
        Me.btnSizeKaniHyouji.UseVisualStyleBackColor = False
        '
        'btnLockKaniHyouji
        '
        Me.btnLockKaniHyouji.BackColor = System.Drawing.Color.Transparent
        Me.btnLockKaniHyouji.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLockKaniHyouji.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLockKaniHyouji.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLockKaniHyouji.Location = New System.Drawing.Point(334, 28)
        Me.btnLockKaniHyouji.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLockKaniHyouji.Name = "btnLockKaniHyouji"
        Me.btnLockKaniHyouji.Size = New System.Drawing.Size(20, 20)
        Me.btnLockKaniHyouji.TabIndex = 4
        Me.btnLockKaniHyouji.UseVisualStyleBackColor = False
        '
        'TabCtrPreview
        '
        Me.TabCtrPreview.Controls.Add(Me.TabPage9)
        Me.TabCtrPreview.Controls.Add(Me.TabPage10)
        Me.TabCtrPreview.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabCtrPreview.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TabCtrPreview.HotTrack = True
        Me.TabCtrPreview.ItemSize = New System.Drawing.Size(176, 20)
        Me.TabCtrPreview.Location = New System.Drawing.Point(0, 118)
        Me.TabCtrPreview.Margin = New System.Windows.Forms.Padding(2)
        Me.TabCtrPreview.Name = "TabCtrPreview"
        Me.TabCtrPreview.SelectedIndex = 0
        Me.TabCtrPreview.Size = New System.Drawing.Size(360, 476)
        Me.TabCtrPreview.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabCtrPreview.TabIndex = 0
        Me.TabCtrPreview.Visible = False
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.Silver
        Me.TabPage9.Controls.Add(Me.txtSourceText)
        Me.TabPage9.Controls.Add(Me.lblSourceText)
        Me.TabPage9.Controls.Add(Me.TabCtrBunrui)
        Me.TabPage9.Controls.Add(Me.btnLockBikou)
        Me.TabPage9.Controls.Add(Me.txtBikou)
        Me.TabPage9.Controls.Add(Me.lblBikou)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui4)
        Me.TabPage9.Controls.Add(Me.txtBunrui4)
        Me.TabPage9.Controls.Add(Me.txtBunrui8)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui8)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui7)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui3)
        Me.TabPage9.Controls.Add(Me.txtBunrui3)
        Me.TabPage9.Controls.Add(Me.txtBunrui7)
        Me.TabPage9.Controls.Add(Me.txtBunrui2)
        Me.TabPage9.Controls.Add(Me.txtBunrui6)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui6)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui2)
        Me.TabPage9.Controls.Add(Me.txtBunrui1)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui5)
        Me.TabPage9.Controls.Add(Me.lblMdsiBunrui1)
        Me.TabPage9.Controls.Add(Me.txtBunrui5)
        Me.TabPage9.Controls.Add(Me.txtKaitoHousiki)
        Me.TabPage9.Controls.Add(Me.txtNanido)
        Me.TabPage9.Controls.Add(Me.lblMdsiKaitou)
        Me.TabPage9.Controls.Add(Me.lblMdsiNanido)
        Me.TabPage9.Controls.Add(Me.txtGakubu)
        Me.TabPage9.Controls.Add(Me.lblGakka)
        Me.TabPage9.Controls.Add(Me.txtNittei)
        Me.TabPage9.Controls.Add(Me.lblNittei)
        Me.TabPage9.Controls.Add(Me.lblCopyright)
        Me.TabPage9.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage9.Location = New System.Drawing.Point(4, 24)
        Me.TabPage9.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(352, 448)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "試験情報"
        '
        'txtSourceText
        '
        Me.txtSourceText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSourceText.BackColor = System.Drawing.Color.White
        Me.txtSourceText.Location = New System.Drawing.Point(8, 259)
        Me.txtSourceText.Margin = New System.Windows.Forms.Padding(2)
        Me.txtSourceText.MaxLength = 5000
        Me.txtSourceText.Multiline = True
        Me.txtSourceText.Name = "txtSourceText"
        Me.txtSourceText.ReadOnly = True
        Me.txtSourceText.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSourceText.Size = New System.Drawing.Size(337, 32)
        Me.txtSourceText.TabIndex = 14
        '
        'lblSourceText
        '
        Me.lblSourceText.AutoSize = True
        Me.lblSourceText.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSourceText.Location = New System.Drawing.Point(6, 245)
        Me.lblSourceText.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblSourceText.Name = "lblSourceText"
        Me.lblSourceText.Size = New System.Drawing.Size(53, 12)
        Me.lblSourceText.TabIndex = 13
        Me.lblSourceText.Text = "出典情報"
        '
        'TabCtrBunrui
        '
        Me.TabCtrBunrui.Controls.Add(Me.TabPage14)
        Me.TabCtrBunrui.Controls.Add(Me.TabPage15)
        Me.TabCtrBunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabCtrBunrui.ItemSize = New System.Drawing.Size(172, 18)
        Me.TabCtrBunrui.Location = New System.Drawing.Point(3, 154)
        Me.TabCtrBunrui.Name = "TabCtrBunrui"
        Me.TabCtrBunrui.SelectedIndex = 0
        Me.TabCtrBunrui.Size = New System.Drawing.Size(347, 122)
        Me.TabCtrBunrui.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabCtrBunrui.TabIndex = 8
        '
        'TabPage14
        '
        Me.TabPage14.BackColor = System.Drawing.Color.Silver
        Me.TabPage14.Controls.Add(Me.txtBunruiO4)
        Me.TabPage14.Controls.Add(Me.txtBunruiO8)
        Me.TabPage14.Controls.Add(Me.txtBunruiO3)
        Me.TabPage14.Controls.Add(Me.txtBunruiO7)
        Me.TabPage14.Controls.Add(Me.txtBunruiO2)
        Me.TabPage14.Controls.Add(Me.txtBunruiO6)
        Me.TabPage14.Controls.Add(Me.txtBunruiO1)
        Me.TabPage14.Controls.Add(Me.txtBunruiO5)
        Me.TabPage14.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(339, 96)
        Me.TabPage14.TabIndex = 0
        Me.TabPage14.Text = "分類（旧課程）"
        '
        'txtBunruiO4
        '
        Me.txtBunruiO4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO4.Location = New System.Drawing.Point(7, 71)
        Me.txtBunruiO4.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO4.Name = "txtBunruiO4"
        Me.txtBunruiO4.ReadOnly = True
        Me.txtBunruiO4.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO4.TabIndex = 27
        '
        'txtBunruiO8
        '
        Me.txtBunruiO8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO8.Location = New System.Drawing.Point(173, 71)
        Me.txtBunruiO8.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO8.Name = "txtBunruiO8"
        Me.txtBunruiO8.ReadOnly = True
        Me.txtBunruiO8.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO8.TabIndex = 31
        '
        'txtBunruiO3
        '
        Me.txtBunruiO3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO3.Location = New System.Drawing.Point(7, 50)
        Me.txtBunruiO3.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO3.Name = "txtBunruiO3"
        Me.txtBunruiO3.ReadOnly = True
        Me.txtBunruiO3.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO3.TabIndex = 26
        '
        'txtBunruiO7
        '
        Me.txtBunruiO7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO7.Location = New System.Drawing.Point(173, 50)
        Me.txtBunruiO7.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO7.Name = "txtBunruiO7"
        Me.txtBunruiO7.ReadOnly = True
        Me.txtBunruiO7.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO7.TabIndex = 30
        '
        'txtBunruiO2
        '
        Me.txtBunruiO2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO2.Location = New System.Drawing.Point(7, 29)
        Me.txtBunruiO2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO2.Name = "txtBunruiO2"
        Me.txtBunruiO2.ReadOnly = True
        Me.txtBunruiO2.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO2.TabIndex = 25
        '
        'txtBunruiO6
        '
        Me.txtBunruiO6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO6.Location = New System.Drawing.Point(173, 29)
        Me.txtBunruiO6.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO6.Name = "txtBunruiO6"
        Me.txtBunruiO6.ReadOnly = True
        Me.txtBunruiO6.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO6.TabIndex = 29
        '
        'txtBunruiO1
        '
        Me.txtBunruiO1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO1.Location = New System.Drawing.Point(7, 8)
        Me.txtBunruiO1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO1.Name = "txtBunruiO1"
        Me.txtBunruiO1.ReadOnly = True
        Me.txtBunruiO1.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO1.TabIndex = 24
        '
        'txtBunruiO5
        '
        Me.txtBunruiO5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiO5.Location = New System.Drawing.Point(173, 8)
        Me.txtBunruiO5.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiO5.Name = "txtBunruiO5"
        Me.txtBunruiO5.ReadOnly = True
        Me.txtBunruiO5.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiO5.TabIndex = 28
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.Silver
        Me.TabPage15.Controls.Add(Me.txtBunruiN4)
        Me.TabPage15.Controls.Add(Me.txtBunruiN8)
        Me.TabPage15.Controls.Add(Me.txtBunruiN3)
        Me.TabPage15.Controls.Add(Me.txtBunruiN7)
        Me.TabPage15.Controls.Add(Me.txtBunruiN2)
        Me.TabPage15.Controls.Add(Me.txtBunruiN6)
        Me.TabPage15.Controls.Add(Me.txtBunruiN1)
        Me.TabPage15.Controls.Add(Me.txtBunruiN5)
        Me.TabPage15.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(339, 96)
        Me.TabPage15.TabIndex = 1
        Me.TabPage15.Text = "分類（新課程）"
        '
        'txtBunruiN4
        '
        Me.txtBunruiN4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN4.Location = New System.Drawing.Point(7, 71)
        Me.txtBunruiN4.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN4.Name = "txtBunruiN4"
        Me.txtBunruiN4.ReadOnly = True
        Me.txtBunruiN4.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN4.TabIndex = 35
        '
        'txtBunruiN8
        '
        Me.txtBunruiN8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN8.Location = New System.Drawing.Point(173, 71)
        Me.txtBunruiN8.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN8.Name = "txtBunruiN8"
        Me.txtBunruiN8.ReadOnly = True
        Me.txtBunruiN8.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN8.TabIndex = 39
        '
        'txtBunruiN3
        '
        Me.txtBunruiN3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN3.Location = New System.Drawing.Point(7, 50)
        Me.txtBunruiN3.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN3.Name = "txtBunruiN3"
        Me.txtBunruiN3.ReadOnly = True
        Me.txtBunruiN3.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN3.TabIndex = 34
        '
        'txtBunruiN7
        '
        Me.txtBunruiN7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN7.Location = New System.Drawing.Point(173, 50)
        Me.txtBunruiN7.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN7.Name = "txtBunruiN7"
        Me.txtBunruiN7.ReadOnly = True
        Me.txtBunruiN7.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN7.TabIndex = 38
        '
        'txtBunruiN2
        '
        Me.txtBunruiN2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN2.Location = New System.Drawing.Point(7, 29)
        Me.txtBunruiN2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN2.Name = "txtBunruiN2"
        Me.txtBunruiN2.ReadOnly = True
        Me.txtBunruiN2.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN2.TabIndex = 33
        '
        'txtBunruiN6
        '
        Me.txtBunruiN6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN6.Location = New System.Drawing.Point(173, 29)
        Me.txtBunruiN6.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN6.Name = "txtBunruiN6"
        Me.txtBunruiN6.ReadOnly = True
        Me.txtBunruiN6.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN6.TabIndex = 37
        '
        'txtBunruiN1
        '
        Me.txtBunruiN1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN1.Location = New System.Drawing.Point(7, 8)
        Me.txtBunruiN1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN1.Name = "txtBunruiN1"
        Me.txtBunruiN1.ReadOnly = True
        Me.txtBunruiN1.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN1.TabIndex = 32
        '
        'txtBunruiN5
        '
        Me.txtBunruiN5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunruiN5.Location = New System.Drawing.Point(173, 8)
        Me.txtBunruiN5.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunruiN5.Name = "txtBunruiN5"
        Me.txtBunruiN5.ReadOnly = True
        Me.txtBunruiN5.Size = New System.Drawing.Size(159, 19)
        Me.txtBunruiN5.TabIndex = 36
        '
        'btnLockBikou
        '
        Me.btnLockBikou.BackColor = System.Drawing.Color.Transparent
        Me.btnLockBikou.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLockBikou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLockBikou.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLockBikou.Location = New System.Drawing.Point(325, 294)
        Me.btnLockBikou.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLockBikou.Name = "btnLockBikou"
        Me.btnLockBikou.Size = New System.Drawing.Size(20, 20)
        Me.btnLockBikou.TabIndex = 16
        Me.btnLockBikou.UseVisualStyleBackColor = False
        '
        'txtBikou
        '
        Me.txtBikou.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBikou.BackColor = System.Drawing.Color.White
        Me.txtBikou.Location = New System.Drawing.Point(8, 314)
        Me.txtBikou.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBikou.MaxLength = 5000
        Me.txtBikou.Multiline = True
        Me.txtBikou.Name = "txtBikou"
        Me.txtBikou.ReadOnly = True
        Me.txtBikou.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBikou.Size = New System.Drawing.Size(337, 108)
        Me.txtBikou.TabIndex = 17
        '
        'lblBikou
        '
        Me.lblBikou.AutoSize = True
        Me.lblBikou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblBikou.Location = New System.Drawing.Point(6, 298)
        Me.lblBikou.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblBikou.Name = "lblBikou"
        Me.lblBikou.Size = New System.Drawing.Size(29, 12)
        Me.lblBikou.TabIndex = 15
        Me.lblBikou.Text = "備考"
        '
        'lblMdsiBunrui4
        '
        Me.lblMdsiBunrui4.AutoSize = True
        Me.lblMdsiBunrui4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui4.Location = New System.Drawing.Point(6, 220)
        Me.lblMdsiBunrui4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui4.Name = "lblMdsiBunrui4"
        Me.lblMdsiBunrui4.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui4.TabIndex = 14
        Me.lblMdsiBunrui4.Text = "分類４"
        '
        'txtBunrui4
        '
        Me.txtBunrui4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui4.Location = New System.Drawing.Point(43, 217)
        Me.txtBunrui4.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui4.Name = "txtBunrui4"
        Me.txtBunrui4.ReadOnly = True
        Me.txtBunrui4.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui4.TabIndex = 15
        '
        'txtBunrui8
        '
        Me.txtBunrui8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui8.Location = New System.Drawing.Point(217, 217)
        Me.txtBunrui8.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui8.Name = "txtBunrui8"
        Me.txtBunrui8.ReadOnly = True
        Me.txtBunrui8.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui8.TabIndex = 23
        '
        'lblMdsiBunrui8
        '
        Me.lblMdsiBunrui8.AutoSize = True
        Me.lblMdsiBunrui8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui8.Location = New System.Drawing.Point(180, 220)
        Me.lblMdsiBunrui8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui8.Name = "lblMdsiBunrui8"
        Me.lblMdsiBunrui8.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui8.TabIndex = 22
        Me.lblMdsiBunrui8.Text = "分類８"
        '
        'lblMdsiBunrui7
        '
        Me.lblMdsiBunrui7.AutoSize = True
        Me.lblMdsiBunrui7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui7.Location = New System.Drawing.Point(180, 199)
        Me.lblMdsiBunrui7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui7.Name = "lblMdsiBunrui7"
        Me.lblMdsiBunrui7.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui7.TabIndex = 20
        Me.lblMdsiBunrui7.Text = "分類７"
        '
        'lblMdsiBunrui3
        '
        Me.lblMdsiBunrui3.AutoSize = True
        Me.lblMdsiBunrui3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui3.Location = New System.Drawing.Point(6, 199)
        Me.lblMdsiBunrui3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui3.Name = "lblMdsiBunrui3"
        Me.lblMdsiBunrui3.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui3.TabIndex = 12
        Me.lblMdsiBunrui3.Text = "分類３"
        '
        'txtBunrui3
        '
        Me.txtBunrui3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui3.Location = New System.Drawing.Point(43, 196)
        Me.txtBunrui3.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui3.Name = "txtBunrui3"
        Me.txtBunrui3.ReadOnly = True
        Me.txtBunrui3.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui3.TabIndex = 13
        '
        'txtBunrui7
        '
        Me.txtBunrui7.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui7.Location = New System.Drawing.Point(217, 196)
        Me.txtBunrui7.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui7.Name = "txtBunrui7"
        Me.txtBunrui7.ReadOnly = True
        Me.txtBunrui7.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui7.TabIndex = 21
        '
        'txtBunrui2
        '
        Me.txtBunrui2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui2.Location = New System.Drawing.Point(43, 175)
        Me.txtBunrui2.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui2.Name = "txtBunrui2"
        Me.txtBunrui2.ReadOnly = True
        Me.txtBunrui2.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui2.TabIndex = 11
        '
        'txtBunrui6
        '
        Me.txtBunrui6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui6.Location = New System.Drawing.Point(217, 175)
        Me.txtBunrui6.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui6.Name = "txtBunrui6"
        Me.txtBunrui6.ReadOnly = True
        Me.txtBunrui6.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui6.TabIndex = 19
        '
        'lblMdsiBunrui6
        '
        Me.lblMdsiBunrui6.AutoSize = True
        Me.lblMdsiBunrui6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui6.Location = New System.Drawing.Point(180, 178)
        Me.lblMdsiBunrui6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui6.Name = "lblMdsiBunrui6"
        Me.lblMdsiBunrui6.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui6.TabIndex = 18
        Me.lblMdsiBunrui6.Text = "分類６"
        '
        'lblMdsiBunrui2
        '
        Me.lblMdsiBunrui2.AutoSize = True
        Me.lblMdsiBunrui2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui2.Location = New System.Drawing.Point(6, 178)
        Me.lblMdsiBunrui2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui2.Name = "lblMdsiBunrui2"
        Me.lblMdsiBunrui2.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui2.TabIndex = 12
        Me.lblMdsiBunrui2.Text = "分類２"
        '
        'txtBunrui1
        '
        Me.txtBunrui1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui1.Location = New System.Drawing.Point(43, 154)
        Me.txtBunrui1.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui1.Name = "txtBunrui1"
        Me.txtBunrui1.ReadOnly = True
        Me.txtBunrui1.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui1.TabIndex = 9
        '
        'lblMdsiBunrui5
        '
        Me.lblMdsiBunrui5.AutoSize = True
        Me.lblMdsiBunrui5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui5.Location = New System.Drawing.Point(180, 157)
        Me.lblMdsiBunrui5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui5.Name = "lblMdsiBunrui5"
        Me.lblMdsiBunrui5.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui5.TabIndex = 10
        Me.lblMdsiBunrui5.Text = "分類５"
        '
        'lblMdsiBunrui1
        '
        Me.lblMdsiBunrui1.AutoSize = True
        Me.lblMdsiBunrui1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiBunrui1.Location = New System.Drawing.Point(6, 157)
        Me.lblMdsiBunrui1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiBunrui1.Name = "lblMdsiBunrui1"
        Me.lblMdsiBunrui1.Size = New System.Drawing.Size(37, 12)
        Me.lblMdsiBunrui1.TabIndex = 8
        Me.lblMdsiBunrui1.Text = "分類１"
        '
        'txtBunrui5
        '
        Me.txtBunrui5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtBunrui5.Location = New System.Drawing.Point(217, 154)
        Me.txtBunrui5.Margin = New System.Windows.Forms.Padding(2)
        Me.txtBunrui5.Name = "txtBunrui5"
        Me.txtBunrui5.ReadOnly = True
        Me.txtBunrui5.Size = New System.Drawing.Size(128, 19)
        Me.txtBunrui5.TabIndex = 11
        '
        'txtKaitoHousiki
        '
        Me.txtKaitoHousiki.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtKaitoHousiki.Location = New System.Drawing.Point(209, 126)
        Me.txtKaitoHousiki.Margin = New System.Windows.Forms.Padding(2)
        Me.txtKaitoHousiki.Name = "txtKaitoHousiki"
        Me.txtKaitoHousiki.ReadOnly = True
        Me.txtKaitoHousiki.Size = New System.Drawing.Size(136, 19)
        Me.txtKaitoHousiki.TabIndex = 7
        '
        'txtNanido
        '
        Me.txtNanido.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNanido.Location = New System.Drawing.Point(43, 126)
        Me.txtNanido.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNanido.Name = "txtNanido"
        Me.txtNanido.ReadOnly = True
        Me.txtNanido.Size = New System.Drawing.Size(72, 19)
        Me.txtNanido.TabIndex = 5
        '
        'lblMdsiKaitou
        '
        Me.lblMdsiKaitou.AutoSize = True
    End Sub

End Class
