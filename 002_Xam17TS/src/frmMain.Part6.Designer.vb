Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'lblMdsiKaitou
        '
        Me.lblMdsiKaitou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiKaitou.Location = New System.Drawing.Point(152, 129)
        Me.lblMdsiKaitou.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiKaitou.Name = "lblMdsiKaitou"
        Me.lblMdsiKaitou.Size = New System.Drawing.Size(53, 12)
        Me.lblMdsiKaitou.TabIndex = 6
        Me.lblMdsiKaitou.Text = "解答方式"
        '
        'lblMdsiNanido
        '
        Me.lblMdsiNanido.AutoSize = True
        Me.lblMdsiNanido.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMdsiNanido.Location = New System.Drawing.Point(6, 129)
        Me.lblMdsiNanido.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMdsiNanido.Name = "lblMdsiNanido"
        Me.lblMdsiNanido.Size = New System.Drawing.Size(41, 12)
        Me.lblMdsiNanido.TabIndex = 4
        Me.lblMdsiNanido.Text = "難易度"
        '
        'txtGakubu
        '
        Me.txtGakubu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtGakubu.Location = New System.Drawing.Point(8, 73)
        Me.txtGakubu.Margin = New System.Windows.Forms.Padding(2)
        Me.txtGakubu.Multiline = True
        Me.txtGakubu.Name = "txtGakubu"
        Me.txtGakubu.ReadOnly = True
        Me.txtGakubu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtGakubu.Size = New System.Drawing.Size(337, 45)
        Me.txtGakubu.TabIndex = 3
        '
        'lblGakka
        '
        Me.lblGakka.AutoSize = True
        Me.lblGakka.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblGakka.Location = New System.Drawing.Point(6, 59)
        Me.lblGakka.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblGakka.Name = "lblGakka"
        Me.lblGakka.Size = New System.Drawing.Size(91, 12)
        Me.lblGakka.TabIndex = 2
        Me.lblGakka.Text = "学部・学科(詳細)"
        '
        'txtNittei
        '
        Me.txtNittei.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtNittei.Location = New System.Drawing.Point(8, 22)
        Me.txtNittei.Margin = New System.Windows.Forms.Padding(2)
        Me.txtNittei.Multiline = True
        Me.txtNittei.Name = "txtNittei"
        Me.txtNittei.ReadOnly = True
        Me.txtNittei.Size = New System.Drawing.Size(337, 30)
        Me.txtNittei.TabIndex = 1
        '
        'lblNittei
        '
        Me.lblNittei.AutoSize = True
        Me.lblNittei.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblNittei.Location = New System.Drawing.Point(6, 8)
        Me.lblNittei.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblNittei.Name = "lblNittei"
        Me.lblNittei.Size = New System.Drawing.Size(91, 12)
        Me.lblNittei.TabIndex = 0
        Me.lblNittei.Text = "日程・方式(詳細)"
        '
        'lblCopyright
        '
        Me.lblCopyright.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright.AutoSize = True
        Me.lblCopyright.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright.Location = New System.Drawing.Point(63, 430)
        Me.lblCopyright.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCopyright.Name = "lblCopyright"
        Me.lblCopyright.Size = New System.Drawing.Size(275, 12)
        Me.lblCopyright.TabIndex = 18
        Me.lblCopyright.Text = "Copyright(C)1995-20xx Sample Publishing Ltd."
        '
        'TabPage10
        '
        Me.TabPage10.BackColor = System.Drawing.Color.Silver
        Me.TabPage10.Controls.Add(Me.btnLockMemo)
        Me.TabPage10.Controls.Add(Me.lblCopyright2)
        Me.TabPage10.Controls.Add(Me.txtMemo)
        Me.TabPage10.Controls.Add(Me.lblMemo)
        Me.TabPage10.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage10.Location = New System.Drawing.Point(4, 24)
        Me.TabPage10.Margin = New System.Windows.Forms.Padding(2)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(352, 448)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "メモ"
        '
        'btnLockMemo
        '
        Me.btnLockMemo.BackColor = System.Drawing.Color.Transparent
        Me.btnLockMemo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLockMemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnLockMemo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLockMemo.Location = New System.Drawing.Point(325, 6)
        Me.btnLockMemo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnLockMemo.Name = "btnLockMemo"
        Me.btnLockMemo.Size = New System.Drawing.Size(20, 20)
        Me.btnLockMemo.TabIndex = 59
        Me.btnLockMemo.UseVisualStyleBackColor = False
        '
        'lblCopyright2
        '
        Me.lblCopyright2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCopyright2.AutoSize = True
        Me.lblCopyright2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblCopyright2.Location = New System.Drawing.Point(63, 430)
        Me.lblCopyright2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblCopyright2.Name = "lblCopyright2"
        Me.lblCopyright2.Size = New System.Drawing.Size(275, 12)
        Me.lblCopyright2.TabIndex = 58
        Me.lblCopyright2.Text = "Copyright(C)1995-20xx Sample Publishing Ltd."
        '
        'txtMemo
        '
        Me.txtMemo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMemo.BackColor = System.Drawing.Color.White
        Me.txtMemo.Location = New System.Drawing.Point(8, 26)
        Me.txtMemo.Margin = New System.Windows.Forms.Padding(2)
        Me.txtMemo.MaxLength = 5000
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.ReadOnly = True
        Me.txtMemo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMemo.Size = New System.Drawing.Size(337, 396)
        Me.txtMemo.TabIndex = 57
        '
        'lblMemo
        '
        Me.lblMemo.AutoSize = True
        Me.lblMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMemo.Location = New System.Drawing.Point(6, 10)
        Me.lblMemo.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(22, 12)
        Me.lblMemo.TabIndex = 44
        Me.lblMemo.Text = "メモ"
        '
        'txtPreTitle
        '
        Me.txtPreTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtPreTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtPreTitle.Location = New System.Drawing.Point(0, 0)
        Me.txtPreTitle.Margin = New System.Windows.Forms.Padding(2)
        Me.txtPreTitle.Multiline = True
        Me.txtPreTitle.Name = "txtPreTitle"
        Me.txtPreTitle.ReadOnly = True
        Me.txtPreTitle.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPreTitle.Size = New System.Drawing.Size(360, 22)
        Me.txtPreTitle.TabIndex = 0
        '
        'lblTitleKanihyouji
        '
        Me.lblTitleKanihyouji.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTitleKanihyouji.Location = New System.Drawing.Point(6, 32)
        Me.lblTitleKanihyouji.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTitleKanihyouji.Name = "lblTitleKanihyouji"
        Me.lblTitleKanihyouji.Size = New System.Drawing.Size(96, 16)
        Me.lblTitleKanihyouji.TabIndex = 1
        Me.lblTitleKanihyouji.Text = "問題簡易表示"
        '
        'rtxtKaniHyouji
        '
        Me.rtxtKaniHyouji.AgreementWord = False
        Me.rtxtKaniHyouji.BackColor = System.Drawing.Color.White
        Me.rtxtKaniHyouji.ContextMenuStrip = Me.ContextMenu_KaniHyouji
        Me.rtxtKaniHyouji.Location = New System.Drawing.Point(8, 48)
        Me.rtxtKaniHyouji.Margin = New System.Windows.Forms.Padding(2)
        Me.rtxtKaniHyouji.MaxLength = 32767
        Me.rtxtKaniHyouji.Name = "rtxtKaniHyouji"
        Me.rtxtKaniHyouji.ReadOnly = True
        Me.rtxtKaniHyouji.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtxtKaniHyouji.Size = New System.Drawing.Size(346, 252)
        Me.rtxtKaniHyouji.TabIndex = 6
        Me.rtxtKaniHyouji.Text = ""
        '
        'ContextMenu_KaniHyouji
        '
        Me.ContextMenu_KaniHyouji.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.conMenuKaniHyouji_Undo, Me.ToolStripSeparator1, Me.conMenuKaniHyouji_Cut, Me.conMenuKaniHyouji_Copy, Me.conMenuKaniHyouji_Paste, Me.conMenuKaniHyouji_Delete, Me.ToolStripSeparator2, Me.conMenuKaniHyouji_SelectAll})
        Me.ContextMenu_KaniHyouji.Name = "ContextMenu_KaniHyouji"
        Me.ContextMenu_KaniHyouji.Size = New System.Drawing.Size(155, 148)
        '
        'conMenuKaniHyouji_Undo
        '
        Me.conMenuKaniHyouji_Undo.Name = "conMenuKaniHyouji_Undo"
        Me.conMenuKaniHyouji_Undo.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Undo.Text = "元に戻す(&U)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(151, 6)
        '
        'conMenuKaniHyouji_Cut
        '
        Me.conMenuKaniHyouji_Cut.Name = "conMenuKaniHyouji_Cut"
        Me.conMenuKaniHyouji_Cut.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Cut.Text = "切り取り(&T)"
        '
        'conMenuKaniHyouji_Copy
        '
        Me.conMenuKaniHyouji_Copy.Name = "conMenuKaniHyouji_Copy"
        Me.conMenuKaniHyouji_Copy.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Copy.Text = "コピー(&C)"
        '
        'conMenuKaniHyouji_Paste
        '
        Me.conMenuKaniHyouji_Paste.Name = "conMenuKaniHyouji_Paste"
        Me.conMenuKaniHyouji_Paste.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Paste.Text = "貼り付け(&P)"
        '
        'conMenuKaniHyouji_Delete
        '
        Me.conMenuKaniHyouji_Delete.Name = "conMenuKaniHyouji_Delete"
        Me.conMenuKaniHyouji_Delete.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_Delete.Text = "削除(&D)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(151, 6)
        '
        'conMenuKaniHyouji_SelectAll
        '
        Me.conMenuKaniHyouji_SelectAll.Name = "conMenuKaniHyouji_SelectAll"
        Me.conMenuKaniHyouji_SelectAll.Size = New System.Drawing.Size(154, 22)
        Me.conMenuKaniHyouji_SelectAll.Text = "すべて選択(&A)"
        '
        'PanelRightTop
        '
        Me.PanelRightTop.BackgroundImage = CType(resources.GetObject("PanelRightTop.BackgroundImage"), System.Drawing.Image)
        Me.PanelRightTop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelRightTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRightTop.Controls.Add(Me.btnMondai)
        Me.PanelRightTop.Controls.Add(Me.btnKaitou)
        Me.PanelRightTop.Controls.Add(Me.btnListenSound)
        Me.PanelRightTop.Controls.Add(Me.btnDispPDF)
        Me.PanelRightTop.Controls.Add(Me.btnDispText)
        Me.PanelRightTop.Controls.Add(Me.btnDispWpAppAll)
        Me.PanelRightTop.Controls.Add(Me.btnDispWpApp)
        Me.PanelRightTop.Controls.Add(Me.btnDispWpAppAns)
        Me.PanelRightTop.Controls.Add(Me.btnDispInfo)
        Me.PanelRightTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelRightTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelRightTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRightTop.Name = "PanelRightTop"
        Me.PanelRightTop.Size = New System.Drawing.Size(364, 24)
        Me.PanelRightTop.TabIndex = 0
        '
        'btnMondai
        '
        Me.btnMondai.BackColor = System.Drawing.Color.Transparent
        Me.btnMondai.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMondai.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMondai.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMondai.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMondai.Location = New System.Drawing.Point(0, 0)
        Me.btnMondai.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMondai.Name = "btnMondai"
        Me.btnMondai.Size = New System.Drawing.Size(30, 20)
        Me.btnMondai.TabIndex = 8
        Me.btnMondai.UseVisualStyleBackColor = False
        '
        'btnKaitou
        '
        Me.btnKaitou.BackColor = System.Drawing.Color.Transparent
        Me.btnKaitou.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnKaitou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnKaitou.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnKaitou.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnKaitou.Location = New System.Drawing.Point(30, 0)
        Me.btnKaitou.Margin = New System.Windows.Forms.Padding(2)
        Me.btnKaitou.Name = "btnKaitou"
        Me.btnKaitou.Size = New System.Drawing.Size(30, 20)
        Me.btnKaitou.TabIndex = 7
        Me.btnKaitou.UseVisualStyleBackColor = False
        '
        'btnListenSound
        '
        Me.btnListenSound.BackColor = System.Drawing.Color.Transparent
        Me.btnListenSound.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnListenSound.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnListenSound.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnListenSound.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnListenSound.Location = New System.Drawing.Point(60, 0)
        Me.btnListenSound.Margin = New System.Windows.Forms.Padding(2)
        Me.btnListenSound.Name = "btnListenSound"
        Me.btnListenSound.Size = New System.Drawing.Size(0, 20)
        Me.btnListenSound.TabIndex = 0
        Me.btnListenSound.UseVisualStyleBackColor = False
        Me.btnListenSound.Visible = False
        '
        'btnDispPDF
        '
        Me.btnDispPDF.BackColor = System.Drawing.Color.Transparent
        Me.btnDispPDF.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispPDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDispPDF.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDispPDF.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDispPDF.Location = New System.Drawing.Point(60, 0)
        Me.btnDispPDF.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDispPDF.Name = "btnDispPDF"
        Me.btnDispPDF.Size = New System.Drawing.Size(50, 20)
        Me.btnDispPDF.TabIndex = 1
        Me.btnDispPDF.UseVisualStyleBackColor = False
        '
        'btnDispText
        '
        Me.btnDispText.BackColor = System.Drawing.Color.Transparent
        Me.btnDispText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispText.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDispText.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDispText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDispText.Location = New System.Drawing.Point(110, 0)
        Me.btnDispText.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDispText.Name = "btnDispText"
        Me.btnDispText.Size = New System.Drawing.Size(50, 20)
        Me.btnDispText.TabIndex = 2
        Me.btnDispText.UseVisualStyleBackColor = False
        '
        'btnDispWpAppAll
        '
        Me.btnDispWpAppAll.BackColor = System.Drawing.Color.Transparent
        Me.btnDispWpAppAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispWpAppAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDispWpAppAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDispWpAppAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDispWpAppAll.Location = New System.Drawing.Point(160, 0)
        Me.btnDispWpAppAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDispWpAppAll.Name = "btnDispWpAppAll"
        Me.btnDispWpAppAll.Size = New System.Drawing.Size(50, 20)
        Me.btnDispWpAppAll.TabIndex = 3
        Me.btnDispWpAppAll.UseVisualStyleBackColor = False
        '
        'btnDispWpApp
        '
        Me.btnDispWpApp.BackColor = System.Drawing.Color.Transparent
        Me.btnDispWpApp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispWpApp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDispWpApp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDispWpApp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDispWpApp.Location = New System.Drawing.Point(210, 0)
        Me.btnDispWpApp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDispWpApp.Name = "btnDispWpApp"
        Me.btnDispWpApp.Size = New System.Drawing.Size(50, 20)
        Me.btnDispWpApp.TabIndex = 4
        Me.btnDispWpApp.UseVisualStyleBackColor = False
        '
        'btnDispWpAppAns
        '
        Me.btnDispWpAppAns.BackColor = System.Drawing.Color.Transparent
        Me.btnDispWpAppAns.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispWpAppAns.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDispWpAppAns.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDispWpAppAns.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDispWpAppAns.Location = New System.Drawing.Point(260, 0)
        Me.btnDispWpAppAns.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDispWpAppAns.Name = "btnDispWpAppAns"
        Me.btnDispWpAppAns.Size = New System.Drawing.Size(50, 20)
        Me.btnDispWpAppAns.TabIndex = 5
        Me.btnDispWpAppAns.UseVisualStyleBackColor = False
        '
        'btnDispInfo
        '
        Me.btnDispInfo.BackColor = System.Drawing.Color.Transparent
        Me.btnDispInfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDispInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDispInfo.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDispInfo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDispInfo.Location = New System.Drawing.Point(310, 0)
        Me.btnDispInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDispInfo.Name = "btnDispInfo"
        Me.btnDispInfo.Size = New System.Drawing.Size(50, 20)
        Me.btnDispInfo.TabIndex = 6
        Me.btnDispInfo.UseVisualStyleBackColor = False
        '
        'PanelMid
        '
        Me.PanelMid.Controls.Add(Me.PanelMidBtm)
        Me.PanelMid.Controls.Add(Me.splMidMid)
        Me.PanelMid.Controls.Add(Me.PanelMidTop)
        Me.PanelMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMid.Location = New System.Drawing.Point(216, 0)
        Me.PanelMid.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMid.Name = "PanelMid"
        Me.PanelMid.Size = New System.Drawing.Size(424, 622)
        Me.PanelMid.TabIndex = 8
        '
        'PanelMidBtm
        '
        Me.PanelMidBtm.Controls.Add(Me.dgWel)
        Me.PanelMidBtm.Controls.Add(Me.PanelWel)
        Me.PanelMidBtm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMidBtm.Location = New System.Drawing.Point(0, 442)
        Me.PanelMidBtm.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMidBtm.Name = "PanelMidBtm"
        Me.PanelMidBtm.Size = New System.Drawing.Size(424, 180)
        Me.PanelMidBtm.TabIndex = 2
        '
        'dgWel
        '
        Me.dgWel.AllowDrop = True
        Me.dgWel.AllowSorting = False
        Me.dgWel.CaptionBackColor = System.Drawing.SystemColors.AppWorkspace
        Me.dgWel.ContextMenu = Me.ContextMenu_Tray
        Me.dgWel.DataMember = ""
        Me.dgWel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgWel.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgWel.Location = New System.Drawing.Point(0, 24)
        Me.dgWel.Name = "dgWel"
        Me.dgWel.ReadOnly = True
        Me.dgWel.Size = New System.Drawing.Size(424, 156)
        Me.dgWel.TabIndex = 1
        '
        'ContextMenu_Tray
        '
        Me.ContextMenu_Tray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenuTray_TrayDel, Me.conMenuTray_PDF, Me.conMenuTray_Text, Me.conMenuTray_WpTan, Me.conMenuTray_WpAll, Me.conMenuTray_AllCheckOn, Me.conMenuTray_AllCheckOff})
        '
        'conMenuTray_TrayDel
        '
        Me.conMenuTray_TrayDel.Index = 0
        Me.conMenuTray_TrayDel.Text = "トレイから削除(&D)"
        Me.conMenuTray_TrayDel.Visible = False
        '
        'conMenuTray_PDF
        '
        Me.conMenuTray_PDF.Index = 1
        Me.conMenuTray_PDF.Text = "PDF表示(&P)"
        '
        'conMenuTray_Text
        '
        Me.conMenuTray_Text.Index = 2
        Me.conMenuTray_Text.Text = "テキスト表示(&T)"
        '
        'conMenuTray_WpTan
        '
        Me.conMenuTray_WpTan.Index = 3
        Me.conMenuTray_WpTan.Text = "ワープロ単問表示(&S)"
        '
        'conMenuTray_WpAll
        '
        Me.conMenuTray_WpAll.Index = 4
        Me.conMenuTray_WpAll.Text = "ワープロ全問表示(&A)"
        '
        'conMenuTray_AllCheckOn
        '
        Me.conMenuTray_AllCheckOn.Index = 5
        Me.conMenuTray_AllCheckOn.Text = "すべてチェックオン"
        '
        'conMenuTray_AllCheckOff
        '
        Me.conMenuTray_AllCheckOff.Index = 6
        Me.conMenuTray_AllCheckOff.Text = "すべてチェックオフ"
        '
        'PanelWel
        '
        Me.PanelWel.BackgroundImage = CType(resources.GetObject("PanelWel.BackgroundImage"), System.Drawing.Image)
        Me.PanelWel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelWel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelWel.Controls.Add(Me.PictureBox1)
        Me.PanelWel.Controls.Add(Me.btnUp)
        Me.PanelWel.Controls.Add(Me.btnDown)
        Me.PanelWel.Controls.Add(Me.btnMakeTest)
        Me.PanelWel.Controls.Add(Me.btnClearAll)
        Me.PanelWel.Controls.Add(Me.txtDummy)
        Me.PanelWel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelWel.Location = New System.Drawing.Point(0, 0)
        Me.PanelWel.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelWel.Name = "PanelWel"
        Me.PanelWel.Size = New System.Drawing.Size(424, 24)
        Me.PanelWel.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.Transparent
        Me.btnUp.BackgroundImage = CType(resources.GetObject("btnUp.BackgroundImage"), System.Drawing.Image)
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnUp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUp.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnUp.Location = New System.Drawing.Point(220, 0)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(2)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(20, 20)
        Me.btnUp.TabIndex = 0
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.Transparent
        Me.btnDown.BackgroundImage = CType(resources.GetObject("btnDown.BackgroundImage"), System.Drawing.Image)
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnDown.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDown.Location = New System.Drawing.Point(240, 0)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(2)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(20, 20)
        Me.btnDown.TabIndex = 1
        Me.btnDown.UseVisualStyleBackColor = False
        '
        'btnMakeTest
        '
        Me.btnMakeTest.BackColor = System.Drawing.Color.Transparent
        Me.btnMakeTest.BackgroundImage = CType(resources.GetObject("btnMakeTest.BackgroundImage"), System.Drawing.Image)
        Me.btnMakeTest.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnMakeTest.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnMakeTest.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnMakeTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMakeTest.Location = New System.Drawing.Point(260, 0)
        Me.btnMakeTest.Margin = New System.Windows.Forms.Padding(2)
        Me.btnMakeTest.Name = "btnMakeTest"
        Me.btnMakeTest.Size = New System.Drawing.Size(80, 20)
        Me.btnMakeTest.TabIndex = 2
        Me.btnMakeTest.UseVisualStyleBackColor = False
        '
        'btnClearAll
        '
        Me.btnClearAll.BackColor = System.Drawing.Color.Transparent
        Me.btnClearAll.BackgroundImage = CType(resources.GetObject("btnClearAll.BackgroundImage"), System.Drawing.Image)
        Me.btnClearAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnClearAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClearAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClearAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnClearAll.Location = New System.Drawing.Point(340, 0)
        Me.btnClearAll.Margin = New System.Windows.Forms.Padding(2)
        Me.btnClearAll.Name = "btnClearAll"
        Me.btnClearAll.Size = New System.Drawing.Size(80, 20)
        Me.btnClearAll.TabIndex = 3
        Me.btnClearAll.UseVisualStyleBackColor = False
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(64, 136)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(0, 19)
        Me.txtDummy.TabIndex = 4
        '
        'splMidMid
        '
        Me.splMidMid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splMidMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.splMidMid.Location = New System.Drawing.Point(0, 440)
        Me.splMidMid.Name = "splMidMid"
        Me.splMidMid.Size = New System.Drawing.Size(424, 2)
        Me.splMidMid.TabIndex = 1
        Me.splMidMid.TabStop = False
        '
        'PanelMidTop
        '
        Me.PanelMidTop.Controls.Add(Me.dgResult)
        Me.PanelMidTop.Controls.Add(Me.PanelRecord)
        Me.PanelMidTop.Controls.Add(Me.PanelResult)
        Me.PanelMidTop.Controls.Add(Me.PanelSearchTreeBase)
        Me.PanelMidTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelMidTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelMidTop.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelMidTop.Name = "PanelMidTop"
        Me.PanelMidTop.Size = New System.Drawing.Size(424, 440)
        Me.PanelMidTop.TabIndex = 0
        '
        'dgResult
        '
        Me.dgResult.ContextMenu = Me.ContextMenu_Result
        Me.dgResult.DataMember = ""
        Me.dgResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgResult.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgResult.Location = New System.Drawing.Point(0, 75)
        Me.dgResult.Name = "dgResult"
        Me.dgResult.ReadOnly = True
        Me.dgResult.Size = New System.Drawing.Size(424, 341)
        Me.dgResult.TabIndex = 1
        '
        'ContextMenu_Result
        '
        Me.ContextMenu_Result.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenuResult_TrayIn, Me.conMenuResult_CheckOn, Me.conMenuResult_CheckOff, Me.MenuItem6, Me.conMenuResult_Mondai, Me.conMenuResult_Kaitou, Me.conMenuResult_PDF, Me.conMenuResult_Text, Me.conMenuResult_WpTan, Me.conMenuResult_WpAll, Me.conMenuResult_AllCheckOn, Me.conMenuResult_AllCheckOff})
        '
        'conMenuResult_TrayIn
        '
        Me.conMenuResult_TrayIn.Index = 0
        Me.conMenuResult_TrayIn.Text = "トレイに入れる(&I)"
        '
        'conMenuResult_CheckOn
        '
        Me.conMenuResult_CheckOn.Index = 1
        Me.conMenuResult_CheckOn.Text = "チェックオン(&N)"
        '
        'conMenuResult_CheckOff
        '
        Me.conMenuResult_CheckOff.Index = 2
        Me.conMenuResult_CheckOff.Text = "チェックオフ(&F)"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 3
        Me.MenuItem6.Text = "-"
        '
        'conMenuResult_Mondai
        '
        Me.conMenuResult_Mondai.Index = 4
        Me.conMenuResult_Mondai.Text = "問題ファイルの編集(&M)"
        '
        'conMenuResult_Kaitou
        '
        Me.conMenuResult_Kaitou.Index = 5
        Me.conMenuResult_Kaitou.Text = "解答ファイルの編集(&K)"
        '
        'conMenuResult_PDF
        '
        Me.conMenuResult_PDF.Index = 6
        Me.conMenuResult_PDF.Text = "PDF表示(&P)"
        '
        'conMenuResult_Text
        '
        Me.conMenuResult_Text.Index = 7
        Me.conMenuResult_Text.Text = "テキスト表示(&T)"
        '
        'conMenuResult_WpTan
        '
        Me.conMenuResult_WpTan.Index = 8
        Me.conMenuResult_WpTan.Text = "ワープロ単問表示(&S)"
        '
        'conMenuResult_WpAll
        '
        Me.conMenuResult_WpAll.Index = 9
        Me.conMenuResult_WpAll.Text = "ワープロ全問表示(&A)"
        '
        'conMenuResult_AllCheckOn
        '
        Me.conMenuResult_AllCheckOn.Index = 10
        Me.conMenuResult_AllCheckOn.Text = "すべてチェックオン"
        '
        'conMenuResult_AllCheckOff
        '
        Me.conMenuResult_AllCheckOff.Index = 11
        Me.conMenuResult_AllCheckOff.Text = "すべてチェックオフ"
        '
        'PanelRecord
        '
        Me.PanelRecord.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelRecord.Controls.Add(Me.lblMaxRecCount)
        Me.PanelRecord.Controls.Add(Me.Label1)
        Me.PanelRecord.Controls.Add(Me.btnLast)
        Me.PanelRecord.Controls.Add(Me.btnNext)
        Me.PanelRecord.Controls.Add(Me.txtRecCount)
        Me.PanelRecord.Controls.Add(Me.btnMovePre)
        Me.PanelRecord.Controls.Add(Me.btnMoveFirst)
        Me.PanelRecord.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelRecord.Location = New System.Drawing.Point(0, 416)
        Me.PanelRecord.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelRecord.Name = "PanelRecord"
        Me.PanelRecord.Size = New System.Drawing.Size(424, 24)
        Me.PanelRecord.TabIndex = 3
        '
        'lblMaxRecCount
        '
        Me.lblMaxRecCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMaxRecCount.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMaxRecCount.Location = New System.Drawing.Point(180, 5)
        Me.lblMaxRecCount.Name = "lblMaxRecCount"
        Me.lblMaxRecCount.Size = New System.Drawing.Size(48, 15)
        Me.lblMaxRecCount.TabIndex = 6
        Me.lblMaxRecCount.Text = "14000"
        Me.lblMaxRecCount.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(160, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 15)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = " / "
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'btnLast
        '
        Me.btnLast.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnLast.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLast.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnLast.Location = New System.Drawing.Point(135, 0)
        Me.btnLast.Name = "btnLast"
        Me.btnLast.Size = New System.Drawing.Size(25, 20)
        Me.btnLast.TabIndex = 4
        Me.btnLast.Text = ">>"
        '
        'btnNext
        '
        Me.btnNext.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnNext.Location = New System.Drawing.Point(110, 0)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(25, 20)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = ">"
        '
        'txtRecCount
        '
        Me.txtRecCount.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtRecCount.Location = New System.Drawing.Point(50, 0)
        Me.txtRecCount.Name = "txtRecCount"
        Me.txtRecCount.ReadOnly = True
        Me.txtRecCount.Size = New System.Drawing.Size(60, 19)
        Me.txtRecCount.TabIndex = 2
        Me.txtRecCount.Text = "38"
        Me.txtRecCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnMovePre
        '
        Me.btnMovePre.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMovePre.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMovePre.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMovePre.Location = New System.Drawing.Point(25, 0)
        Me.btnMovePre.Name = "btnMovePre"
        Me.btnMovePre.Size = New System.Drawing.Size(25, 20)
        Me.btnMovePre.TabIndex = 1
        Me.btnMovePre.Text = "<"
        '
        'btnMoveFirst
        '
        Me.btnMoveFirst.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnMoveFirst.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMoveFirst.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMoveFirst.Location = New System.Drawing.Point(0, 0)
        Me.btnMoveFirst.Name = "btnMoveFirst"
        Me.btnMoveFirst.Size = New System.Drawing.Size(25, 20)
        Me.btnMoveFirst.TabIndex = 0
        Me.btnMoveFirst.Text = "<<"
        '
        'PanelResult
        '
        Me.PanelResult.BackgroundImage = CType(resources.GetObject("PanelResult.BackgroundImage"), System.Drawing.Image)
        Me.PanelResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PanelResult.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelResult.Controls.Add(Me.btnExpResult)
        Me.PanelResult.Controls.Add(Me.PictureBox2)
        Me.PanelResult.Controls.Add(Me.btnPutTray)
        Me.PanelResult.Controls.Add(Me.btnAllChecked)
        Me.PanelResult.Controls.Add(Me.btnAllUnChecked)
        Me.PanelResult.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelResult.Location = New System.Drawing.Point(0, 51)
        Me.PanelResult.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelResult.Name = "PanelResult"
        Me.PanelResult.Size = New System.Drawing.Size(424, 24)
        Me.PanelResult.TabIndex = 0
        '
        'btnExpResult
        '
        Me.btnExpResult.BackColor = System.Drawing.Color.Transparent
        Me.btnExpResult.BackgroundImage = CType(resources.GetObject("btnExpResult.BackgroundImage"), System.Drawing.Image)
        Me.btnExpResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpResult.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExpResult.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExpResult.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExpResult.ForeColor = System.Drawing.Color.Black
        Me.btnExpResult.Location = New System.Drawing.Point(140, 0)
        Me.btnExpResult.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExpResult.Name = "btnExpResult"
        Me.btnExpResult.Size = New System.Drawing.Size(40, 20)
        Me.btnExpResult.TabIndex = 0
        Me.btnExpResult.UseVisualStyleBackColor = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'btnPutTray
        '
        Me.btnPutTray.BackColor = System.Drawing.Color.Transparent
        Me.btnPutTray.BackgroundImage = CType(resources.GetObject("btnPutTray.BackgroundImage"), System.Drawing.Image)
        Me.btnPutTray.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPutTray.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPutTray.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPutTray.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnPutTray.ForeColor = System.Drawing.Color.Black
        Me.btnPutTray.Location = New System.Drawing.Point(180, 0)
        Me.btnPutTray.Margin = New System.Windows.Forms.Padding(2)
        Me.btnPutTray.Name = "btnPutTray"
        Me.btnPutTray.Size = New System.Drawing.Size(80, 20)
        Me.btnPutTray.TabIndex = 1
        Me.btnPutTray.UseVisualStyleBackColor = False
        '
        'btnAllChecked
        '
        Me.btnAllChecked.BackColor = System.Drawing.Color.Transparent
        Me.btnAllChecked.BackgroundImage = CType(resources.GetObject("btnAllChecked.BackgroundImage"), System.Drawing.Image)
        Me.btnAllChecked.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllChecked.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllChecked.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAllChecked.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAllChecked.Location = New System.Drawing.Point(260, 0)
        Me.btnAllChecked.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAllChecked.Name = "btnAllChecked"
        Me.btnAllChecked.Size = New System.Drawing.Size(80, 20)
        Me.btnAllChecked.TabIndex = 2
        Me.btnAllChecked.UseVisualStyleBackColor = False
        '
        'btnAllUnChecked
        '
        Me.btnAllUnChecked.BackColor = System.Drawing.Color.Transparent
        Me.btnAllUnChecked.BackgroundImage = CType(resources.GetObject("btnAllUnChecked.BackgroundImage"), System.Drawing.Image)
        Me.btnAllUnChecked.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAllUnChecked.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnAllUnChecked.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAllUnChecked.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAllUnChecked.Location = New System.Drawing.Point(340, 0)
        Me.btnAllUnChecked.Margin = New System.Windows.Forms.Padding(2)
        Me.btnAllUnChecked.Name = "btnAllUnChecked"
        Me.btnAllUnChecked.Size = New System.Drawing.Size(80, 20)
        Me.btnAllUnChecked.TabIndex = 3
        Me.btnAllUnChecked.UseVisualStyleBackColor = False
        '
        'PanelSearchTreeBase
        '
        Me.PanelSearchTreeBase.BackColor = System.Drawing.SystemColors.Control
        Me.PanelSearchTreeBase.Controls.Add(Me.PanelSTBottom)
        Me.PanelSearchTreeBase.Controls.Add(Me.PictureBox3)
        Me.PanelSearchTreeBase.Controls.Add(Me.PanelSTTop)
        Me.PanelSearchTreeBase.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelSearchTreeBase.Location = New System.Drawing.Point(0, 0)
        Me.PanelSearchTreeBase.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSearchTreeBase.Name = "PanelSearchTreeBase"
        Me.PanelSearchTreeBase.Size = New System.Drawing.Size(424, 51)
        Me.PanelSearchTreeBase.TabIndex = 0
        '
        'PanelSTBottom
        '
        Me.PanelSTBottom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelSTBottom.Controls.Add(Me.grdSearchTree)
        Me.PanelSTBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSTBottom.Location = New System.Drawing.Point(0, 24)
        Me.PanelSTBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelSTBottom.Name = "PanelSTBottom"
        Me.PanelSTBottom.Size = New System.Drawing.Size(424, 27)
        Me.PanelSTBottom.TabIndex = 13
        '
        'grdSearchTree
        '
        Me.grdSearchTree.AllowNavigation = False
        Me.grdSearchTree.AllowSorting = False
        Me.grdSearchTree.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdSearchTree.CaptionVisible = False
        Me.grdSearchTree.DataMember = ""
        Me.grdSearchTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSearchTree.FlatMode = True
        Me.grdSearchTree.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!)
        Me.grdSearchTree.GridLineStyle = System.Windows.Forms.DataGridLineStyle.None
        Me.grdSearchTree.HeaderBackColor = System.Drawing.SystemColors.Window
        Me.grdSearchTree.HeaderFont = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.grdSearchTree.HeaderForeColor = System.Drawing.SystemColors.WindowText
        Me.grdSearchTree.Location = New System.Drawing.Point(0, 0)
        Me.grdSearchTree.Name = "grdSearchTree"
        Me.grdSearchTree.ParentRowsVisible = False
        Me.grdSearchTree.ReadOnly = True
        Me.grdSearchTree.RowHeadersVisible = False
        Me.grdSearchTree.Size = New System.Drawing.Size(420, 23)
        Me.grdSearchTree.TabIndex = 0
        Me.grdSearchTree.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.BackgroundImage = CType(resources.GetObject("PictureBox3.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox3.Location = New System.Drawing.Point(8, 3)
    End Sub
#End Region

End Class
