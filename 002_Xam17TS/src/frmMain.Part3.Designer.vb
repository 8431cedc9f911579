Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 24)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "複数選択：                [CTRL]を押しながらクリック"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.Gray
        Me.TabPage7.Controls.Add(Me.btnJKGakubu)
        Me.TabPage7.Controls.Add(Me.cmbJKBunya)
        Me.TabPage7.Controls.Add(Me.Label49)
        Me.TabPage7.Controls.Add(Me.cmbJKKeitou)
        Me.TabPage7.Controls.Add(Me.Label48)
        Me.TabPage7.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage7.Location = New System.Drawing.Point(4, 70)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(208, 406)
        Me.TabPage7.TabIndex = 4
        Me.TabPage7.Text = "学部"
        Me.TabPage7.Visible = False
        '
        'btnJKGakubu
        '
        Me.btnJKGakubu.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKGakubu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKGakubu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKGakubu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKGakubu.Location = New System.Drawing.Point(68, 133)
        Me.btnJKGakubu.Name = "btnJKGakubu"
        Me.btnJKGakubu.Size = New System.Drawing.Size(76, 24)
        Me.btnJKGakubu.TabIndex = 34
        Me.btnJKGakubu.Text = "実行"
        Me.btnJKGakubu.UseVisualStyleBackColor = False
        '
        'cmbJKBunya
        '
        Me.cmbJKBunya.Location = New System.Drawing.Point(24, 88)
        Me.cmbJKBunya.Name = "cmbJKBunya"
        Me.cmbJKBunya.Size = New System.Drawing.Size(112, 20)
        Me.cmbJKBunya.TabIndex = 18
        '
        'Label49
        '
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label49.ForeColor = System.Drawing.Color.White
        Me.Label49.Location = New System.Drawing.Point(64, 68)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(32, 16)
        Me.Label49.TabIndex = 17
        Me.Label49.Text = "↓"
        '
        'cmbJKKeitou
        '
        Me.cmbJKKeitou.Location = New System.Drawing.Point(24, 40)
        Me.cmbJKKeitou.Name = "cmbJKKeitou"
        Me.cmbJKKeitou.Size = New System.Drawing.Size(112, 20)
        Me.cmbJKKeitou.TabIndex = 16
        '
        'Label48
        '
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.ForeColor = System.Drawing.Color.White
        Me.Label48.Location = New System.Drawing.Point(16, 16)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(32, 16)
        Me.Label48.TabIndex = 14
        Me.Label48.Text = "系統"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.Gray
        Me.TabPage8.Controls.Add(Me.btnJKKouki)
        Me.TabPage8.Controls.Add(Me.btnJKZenki)
        Me.TabPage8.Controls.Add(Me.btnJK_C)
        Me.TabPage8.Controls.Add(Me.btnJK_B)
        Me.TabPage8.Controls.Add(Me.btnJK_A)
        Me.TabPage8.Controls.Add(Me.Label53)
        Me.TabPage8.Controls.Add(Me.btnJKMar)
        Me.TabPage8.Controls.Add(Me.btnJKFeb)
        Me.TabPage8.Controls.Add(Me.Label52)
        Me.TabPage8.Controls.Add(Me.btnJKJan)
        Me.TabPage8.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage8.Location = New System.Drawing.Point(4, 70)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(208, 406)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Text = "日程"
        Me.TabPage8.Visible = False
        '
        'btnJKKouki
        '
        Me.btnJKKouki.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKKouki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKKouki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKKouki.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKKouki.Location = New System.Drawing.Point(112, 154)
        Me.btnJKKouki.Name = "btnJKKouki"
        Me.btnJKKouki.Size = New System.Drawing.Size(76, 24)
        Me.btnJKKouki.TabIndex = 47
        Me.btnJKKouki.Text = "後期"
        Me.btnJKKouki.UseVisualStyleBackColor = False
        '
        'btnJKZenki
        '
        Me.btnJKZenki.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKZenki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKZenki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKZenki.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKZenki.Location = New System.Drawing.Point(112, 120)
        Me.btnJKZenki.Name = "btnJKZenki"
        Me.btnJKZenki.Size = New System.Drawing.Size(76, 24)
        Me.btnJKZenki.TabIndex = 46
        Me.btnJKZenki.Text = "前期"
        Me.btnJKZenki.UseVisualStyleBackColor = False
        '
        'btnJK_C
        '
        Me.btnJK_C.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJK_C.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJK_C.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJK_C.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJK_C.Location = New System.Drawing.Point(24, 188)
        Me.btnJK_C.Name = "btnJK_C"
        Me.btnJK_C.Size = New System.Drawing.Size(76, 24)
        Me.btnJK_C.TabIndex = 45
        Me.btnJK_C.Text = "Ｃ"
        Me.btnJK_C.UseVisualStyleBackColor = False
        '
        'btnJK_B
        '
        Me.btnJK_B.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJK_B.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJK_B.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJK_B.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJK_B.Location = New System.Drawing.Point(24, 154)
        Me.btnJK_B.Name = "btnJK_B"
        Me.btnJK_B.Size = New System.Drawing.Size(76, 24)
        Me.btnJK_B.TabIndex = 44
        Me.btnJK_B.Text = "Ｂ"
        Me.btnJK_B.UseVisualStyleBackColor = False
        '
        'btnJK_A
        '
        Me.btnJK_A.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJK_A.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJK_A.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJK_A.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJK_A.Location = New System.Drawing.Point(24, 120)
        Me.btnJK_A.Name = "btnJK_A"
        Me.btnJK_A.Size = New System.Drawing.Size(76, 24)
        Me.btnJK_A.TabIndex = 43
        Me.btnJK_A.Text = "Ａ"
        Me.btnJK_A.UseVisualStyleBackColor = False
        '
        'Label53
        '
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(16, 104)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(72, 16)
        Me.Label53.TabIndex = 42
        Me.Label53.Text = "試験方式"
        '
        'btnJKMar
        '
        Me.btnJKMar.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKMar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKMar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKMar.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKMar.Location = New System.Drawing.Point(112, 32)
        Me.btnJKMar.Name = "btnJKMar"
        Me.btnJKMar.Size = New System.Drawing.Size(76, 24)
        Me.btnJKMar.TabIndex = 41
        Me.btnJKMar.Text = "３月"
        Me.btnJKMar.UseVisualStyleBackColor = False
        '
        'btnJKFeb
        '
        Me.btnJKFeb.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKFeb.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKFeb.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKFeb.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKFeb.Location = New System.Drawing.Point(24, 65)
        Me.btnJKFeb.Name = "btnJKFeb"
        Me.btnJKFeb.Size = New System.Drawing.Size(76, 24)
        Me.btnJKFeb.TabIndex = 40
        Me.btnJKFeb.Text = "２月"
        Me.btnJKFeb.UseVisualStyleBackColor = False
        '
        'Label52
        '
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(16, 16)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(72, 16)
        Me.Label52.TabIndex = 39
        Me.Label52.Text = "試験日程"
        '
        'btnJKJan
        '
        Me.btnJKJan.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnJKJan.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnJKJan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnJKJan.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnJKJan.Location = New System.Drawing.Point(24, 32)
        Me.btnJKJan.Name = "btnJKJan"
        Me.btnJKJan.Size = New System.Drawing.Size(76, 24)
        Me.btnJKJan.TabIndex = 38
        Me.btnJKJan.Text = "１月"
        Me.btnJKJan.UseVisualStyleBackColor = False
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Gray
        Me.TabPage5.Controls.Add(Me.lboxJKTiiki)
        Me.TabPage5.Controls.Add(Me.pnlTiiki)
        Me.TabPage5.Controls.Add(Me.lblTiiki)
        Me.TabPage5.Controls.Add(Me.btnTiiki)
        Me.TabPage5.Controls.Add(Me.cmbJKTodoufuken)
        Me.TabPage5.Controls.Add(Me.cmbJKchiiki)
        Me.TabPage5.Controls.Add(Me.Label47)
        Me.TabPage5.Controls.Add(Me.Label46)
        Me.TabPage5.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage5.Location = New System.Drawing.Point(4, 70)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(208, 406)
        Me.TabPage5.TabIndex = 3
        Me.TabPage5.Text = "都道府県"
        Me.TabPage5.Visible = False
        '
        'lboxJKTiiki
        '
        Me.lboxJKTiiki.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lboxJKTiiki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxJKTiiki.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lboxJKTiiki.ItemHeight = 12
        Me.lboxJKTiiki.Location = New System.Drawing.Point(1, 266)
        Me.lboxJKTiiki.Margin = New System.Windows.Forms.Padding(2)
        Me.lboxJKTiiki.Name = "lboxJKTiiki"
        Me.lboxJKTiiki.Size = New System.Drawing.Size(206, 112)
        Me.lboxJKTiiki.TabIndex = 3
        '
        'pnlTiiki
        '
        Me.pnlTiiki.BackColor = System.Drawing.Color.White
        Me.pnlTiiki.Controls.Add(Me.btnTiiki鹿児島)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki沖縄)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki宮崎)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki大分)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki熊本)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki長崎)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki佐賀)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki福岡)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki高知)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki愛媛)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki香川)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki徳島)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki山口)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki広島)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki岡山)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki島根)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki鳥取)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki和歌山)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki奈良)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki兵庫)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki大阪)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki京都)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki滋賀)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki三重)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki愛知)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki静岡)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki岐阜)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki長野)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki山梨)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki福井)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki石川)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki富山)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki新潟)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki神奈川)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki東京)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki千葉)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki埼玉)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki群馬)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki栃木)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki茨城)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki山形)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki福島)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki宮城)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki岩手)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki秋田)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki青森)
        Me.pnlTiiki.Controls.Add(Me.btnTiiki北海道)
        Me.pnlTiiki.Location = New System.Drawing.Point(1, 23)
        Me.pnlTiiki.Name = "pnlTiiki"
        Me.pnlTiiki.Size = New System.Drawing.Size(206, 242)
        Me.pnlTiiki.TabIndex = 2
        '
        'btnTiiki鹿児島
        '
        Me.btnTiiki鹿児島.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki鹿児島.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki鹿児島.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki鹿児島.Location = New System.Drawing.Point(44, 221)
        Me.btnTiiki鹿児島.Name = "btnTiiki鹿児島"
        Me.btnTiiki鹿児島.Size = New System.Drawing.Size(52, 18)
        Me.btnTiiki鹿児島.TabIndex = 45
        Me.btnTiiki鹿児島.Tag = "77"
        Me.btnTiiki鹿児島.Text = "鹿児島"
        Me.btnTiiki鹿児島.UseVisualStyleBackColor = True
        '
        'btnTiiki沖縄
        '
        Me.btnTiiki沖縄.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki沖縄.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki沖縄.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki沖縄.Location = New System.Drawing.Point(98, 221)
        Me.btnTiiki沖縄.Name = "btnTiiki沖縄"
        Me.btnTiiki沖縄.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki沖縄.TabIndex = 46
        Me.btnTiiki沖縄.Tag = "78"
        Me.btnTiiki沖縄.Text = "沖縄"
        Me.btnTiiki沖縄.UseVisualStyleBackColor = True
        '
        'btnTiiki宮崎
        '
        Me.btnTiiki宮崎.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki宮崎.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki宮崎.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki宮崎.Location = New System.Drawing.Point(4, 221)
        Me.btnTiiki宮崎.Name = "btnTiiki宮崎"
        Me.btnTiiki宮崎.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki宮崎.TabIndex = 44
        Me.btnTiiki宮崎.Tag = "76"
        Me.btnTiiki宮崎.Text = "宮崎"
        Me.btnTiiki宮崎.UseVisualStyleBackColor = True
        '
        'btnTiiki大分
        '
        Me.btnTiiki大分.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki大分.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki大分.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki大分.Location = New System.Drawing.Point(164, 203)
        Me.btnTiiki大分.Name = "btnTiiki大分"
        Me.btnTiiki大分.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki大分.TabIndex = 43
        Me.btnTiiki大分.Tag = "75"
        Me.btnTiiki大分.Text = "大分"
        Me.btnTiiki大分.UseVisualStyleBackColor = True
        '
        'btnTiiki熊本
        '
        Me.btnTiiki熊本.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki熊本.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki熊本.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki熊本.Location = New System.Drawing.Point(124, 203)
        Me.btnTiiki熊本.Name = "btnTiiki熊本"
        Me.btnTiiki熊本.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki熊本.TabIndex = 42
        Me.btnTiiki熊本.Tag = "74"
        Me.btnTiiki熊本.Text = "熊本"
        Me.btnTiiki熊本.UseVisualStyleBackColor = True
        '
        'btnTiiki長崎
        '
        Me.btnTiiki長崎.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki長崎.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki長崎.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki長崎.Location = New System.Drawing.Point(84, 203)
        Me.btnTiiki長崎.Name = "btnTiiki長崎"
        Me.btnTiiki長崎.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki長崎.TabIndex = 41
        Me.btnTiiki長崎.Tag = "73"
        Me.btnTiiki長崎.Text = "長崎"
        Me.btnTiiki長崎.UseVisualStyleBackColor = True
        '
        'btnTiiki佐賀
        '
        Me.btnTiiki佐賀.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki佐賀.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki佐賀.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki佐賀.Location = New System.Drawing.Point(44, 203)
        Me.btnTiiki佐賀.Name = "btnTiiki佐賀"
        Me.btnTiiki佐賀.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki佐賀.TabIndex = 40
        Me.btnTiiki佐賀.Tag = "72"
        Me.btnTiiki佐賀.Text = "佐賀"
        Me.btnTiiki佐賀.UseVisualStyleBackColor = True
        '
        'btnTiiki福岡
        '
        Me.btnTiiki福岡.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki福岡.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki福岡.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki福岡.Location = New System.Drawing.Point(4, 203)
        Me.btnTiiki福岡.Name = "btnTiiki福岡"
        Me.btnTiiki福岡.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki福岡.TabIndex = 39
        Me.btnTiiki福岡.Tag = "71"
        Me.btnTiiki福岡.Text = "福岡"
        Me.btnTiiki福岡.UseVisualStyleBackColor = True
        '
        'btnTiiki高知
        '
        Me.btnTiiki高知.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki高知.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki高知.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki高知.Location = New System.Drawing.Point(124, 181)
        Me.btnTiiki高知.Name = "btnTiiki高知"
        Me.btnTiiki高知.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki高知.TabIndex = 38
        Me.btnTiiki高知.Tag = "69"
        Me.btnTiiki高知.Text = "高知"
        Me.btnTiiki高知.UseVisualStyleBackColor = True
        '
        'btnTiiki愛媛
        '
        Me.btnTiiki愛媛.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki愛媛.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki愛媛.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki愛媛.Location = New System.Drawing.Point(84, 181)
        Me.btnTiiki愛媛.Name = "btnTiiki愛媛"
        Me.btnTiiki愛媛.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki愛媛.TabIndex = 37
        Me.btnTiiki愛媛.Tag = "68"
        Me.btnTiiki愛媛.Text = "愛媛"
        Me.btnTiiki愛媛.UseVisualStyleBackColor = True
        '
        'btnTiiki香川
        '
        Me.btnTiiki香川.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki香川.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki香川.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki香川.Location = New System.Drawing.Point(44, 181)
        Me.btnTiiki香川.Name = "btnTiiki香川"
        Me.btnTiiki香川.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki香川.TabIndex = 36
        Me.btnTiiki香川.Tag = "67"
        Me.btnTiiki香川.Text = "香川"
        Me.btnTiiki香川.UseVisualStyleBackColor = True
        '
        'btnTiiki徳島
        '
        Me.btnTiiki徳島.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki徳島.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki徳島.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki徳島.Location = New System.Drawing.Point(4, 181)
        Me.btnTiiki徳島.Name = "btnTiiki徳島"
        Me.btnTiiki徳島.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki徳島.TabIndex = 35
        Me.btnTiiki徳島.Tag = "66"
        Me.btnTiiki徳島.Text = "徳島"
        Me.btnTiiki徳島.UseVisualStyleBackColor = True
        '
        'btnTiiki山口
        '
        Me.btnTiiki山口.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki山口.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki山口.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki山口.Location = New System.Drawing.Point(164, 163)
        Me.btnTiiki山口.Name = "btnTiiki山口"
        Me.btnTiiki山口.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki山口.TabIndex = 34
        Me.btnTiiki山口.Tag = "65"
        Me.btnTiiki山口.Text = "山口"
        Me.btnTiiki山口.UseVisualStyleBackColor = True
        '
        'btnTiiki広島
        '
        Me.btnTiiki広島.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki広島.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki広島.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki広島.Location = New System.Drawing.Point(124, 163)
        Me.btnTiiki広島.Name = "btnTiiki広島"
        Me.btnTiiki広島.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki広島.TabIndex = 33
        Me.btnTiiki広島.Tag = "64"
        Me.btnTiiki広島.Text = "広島"
        Me.btnTiiki広島.UseVisualStyleBackColor = True
        '
        'btnTiiki岡山
        '
        Me.btnTiiki岡山.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki岡山.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki岡山.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki岡山.Location = New System.Drawing.Point(84, 163)
        Me.btnTiiki岡山.Name = "btnTiiki岡山"
        Me.btnTiiki岡山.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki岡山.TabIndex = 32
        Me.btnTiiki岡山.Tag = "63"
        Me.btnTiiki岡山.Text = "岡山"
        Me.btnTiiki岡山.UseVisualStyleBackColor = True
        '
        'btnTiiki島根
        '
        Me.btnTiiki島根.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki島根.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki島根.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki島根.Location = New System.Drawing.Point(44, 163)
        Me.btnTiiki島根.Name = "btnTiiki島根"
        Me.btnTiiki島根.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki島根.TabIndex = 31
        Me.btnTiiki島根.Tag = "62"
        Me.btnTiiki島根.Text = "島根"
        Me.btnTiiki島根.UseVisualStyleBackColor = True
        '
        'btnTiiki鳥取
        '
        Me.btnTiiki鳥取.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki鳥取.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki鳥取.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki鳥取.Location = New System.Drawing.Point(4, 163)
        Me.btnTiiki鳥取.Name = "btnTiiki鳥取"
        Me.btnTiiki鳥取.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki鳥取.TabIndex = 30
        Me.btnTiiki鳥取.Tag = "61"
        Me.btnTiiki鳥取.Text = "鳥取"
        Me.btnTiiki鳥取.UseVisualStyleBackColor = True
        '
        'btnTiiki和歌山
        '
        Me.btnTiiki和歌山.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki和歌山.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki和歌山.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki和歌山.Location = New System.Drawing.Point(44, 141)
        Me.btnTiiki和歌山.Name = "btnTiiki和歌山"
        Me.btnTiiki和歌山.Size = New System.Drawing.Size(52, 18)
        Me.btnTiiki和歌山.TabIndex = 29
        Me.btnTiiki和歌山.Tag = "57"
        Me.btnTiiki和歌山.Text = "和歌山"
        Me.btnTiiki和歌山.UseVisualStyleBackColor = True
        '
        'btnTiiki奈良
        '
        Me.btnTiiki奈良.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki奈良.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki奈良.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki奈良.Location = New System.Drawing.Point(4, 141)
        Me.btnTiiki奈良.Name = "btnTiiki奈良"
        Me.btnTiiki奈良.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki奈良.TabIndex = 28
        Me.btnTiiki奈良.Tag = "56"
        Me.btnTiiki奈良.Text = "奈良"
        Me.btnTiiki奈良.UseVisualStyleBackColor = True
        '
        'btnTiiki兵庫
        '
        Me.btnTiiki兵庫.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki兵庫.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki兵庫.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki兵庫.Location = New System.Drawing.Point(164, 123)
        Me.btnTiiki兵庫.Name = "btnTiiki兵庫"
        Me.btnTiiki兵庫.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki兵庫.TabIndex = 27
        Me.btnTiiki兵庫.Tag = "55"
        Me.btnTiiki兵庫.Text = "兵庫"
        Me.btnTiiki兵庫.UseVisualStyleBackColor = True
        '
        'btnTiiki大阪
        '
        Me.btnTiiki大阪.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki大阪.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki大阪.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki大阪.Location = New System.Drawing.Point(124, 123)
        Me.btnTiiki大阪.Name = "btnTiiki大阪"
        Me.btnTiiki大阪.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki大阪.TabIndex = 26
        Me.btnTiiki大阪.Tag = "54"
        Me.btnTiiki大阪.Text = "大阪"
        Me.btnTiiki大阪.UseVisualStyleBackColor = True
        '
        'btnTiiki京都
        '
        Me.btnTiiki京都.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki京都.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki京都.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki京都.Location = New System.Drawing.Point(84, 123)
        Me.btnTiiki京都.Name = "btnTiiki京都"
        Me.btnTiiki京都.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki京都.TabIndex = 25
        Me.btnTiiki京都.Tag = "53"
        Me.btnTiiki京都.Text = "京都"
        Me.btnTiiki京都.UseVisualStyleBackColor = True
        '
        'btnTiiki滋賀
        '
        Me.btnTiiki滋賀.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki滋賀.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki滋賀.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki滋賀.Location = New System.Drawing.Point(44, 123)
        Me.btnTiiki滋賀.Name = "btnTiiki滋賀"
        Me.btnTiiki滋賀.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki滋賀.TabIndex = 24
        Me.btnTiiki滋賀.Tag = "52"
        Me.btnTiiki滋賀.Text = "滋賀"
        Me.btnTiiki滋賀.UseVisualStyleBackColor = True
        '
        'btnTiiki三重
        '
        Me.btnTiiki三重.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki三重.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki三重.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki三重.Location = New System.Drawing.Point(4, 123)
        Me.btnTiiki三重.Name = "btnTiiki三重"
        Me.btnTiiki三重.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki三重.TabIndex = 23
        Me.btnTiiki三重.Tag = "51"
        Me.btnTiiki三重.Text = "三重"
        Me.btnTiiki三重.UseVisualStyleBackColor = True
        '
        'btnTiiki愛知
        '
        Me.btnTiiki愛知.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki愛知.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki愛知.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki愛知.Location = New System.Drawing.Point(124, 101)
        Me.btnTiiki愛知.Name = "btnTiiki愛知"
        Me.btnTiiki愛知.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki愛知.TabIndex = 22
        Me.btnTiiki愛知.Tag = "49"
        Me.btnTiiki愛知.Text = "愛知"
        Me.btnTiiki愛知.UseVisualStyleBackColor = True
        '
        'btnTiiki静岡
        '
        Me.btnTiiki静岡.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki静岡.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki静岡.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki静岡.Location = New System.Drawing.Point(84, 101)
        Me.btnTiiki静岡.Name = "btnTiiki静岡"
        Me.btnTiiki静岡.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki静岡.TabIndex = 21
        Me.btnTiiki静岡.Tag = "48"
        Me.btnTiiki静岡.Text = "静岡"
        Me.btnTiiki静岡.UseVisualStyleBackColor = True
        '
        'btnTiiki岐阜
        '
        Me.btnTiiki岐阜.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki岐阜.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki岐阜.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki岐阜.Location = New System.Drawing.Point(44, 101)
        Me.btnTiiki岐阜.Name = "btnTiiki岐阜"
        Me.btnTiiki岐阜.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki岐阜.TabIndex = 20
        Me.btnTiiki岐阜.Tag = "47"
        Me.btnTiiki岐阜.Text = "岐阜"
        Me.btnTiiki岐阜.UseVisualStyleBackColor = True
        '
        'btnTiiki長野
        '
        Me.btnTiiki長野.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki長野.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki長野.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki長野.Location = New System.Drawing.Point(4, 101)
        Me.btnTiiki長野.Name = "btnTiiki長野"
        Me.btnTiiki長野.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki長野.TabIndex = 19
        Me.btnTiiki長野.Tag = "46"
        Me.btnTiiki長野.Text = "長野"
        Me.btnTiiki長野.UseVisualStyleBackColor = True
        '
        'btnTiiki山梨
        '
        Me.btnTiiki山梨.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki山梨.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki山梨.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki山梨.Location = New System.Drawing.Point(164, 83)
        Me.btnTiiki山梨.Name = "btnTiiki山梨"
        Me.btnTiiki山梨.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki山梨.TabIndex = 18
        Me.btnTiiki山梨.Tag = "45"
        Me.btnTiiki山梨.Text = "山梨"
        Me.btnTiiki山梨.UseVisualStyleBackColor = True
        '
        'btnTiiki福井
        '
        Me.btnTiiki福井.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki福井.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki福井.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki福井.Location = New System.Drawing.Point(124, 83)
        Me.btnTiiki福井.Name = "btnTiiki福井"
        Me.btnTiiki福井.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki福井.TabIndex = 17
        Me.btnTiiki福井.Tag = "44"
        Me.btnTiiki福井.Text = "福井"
        Me.btnTiiki福井.UseVisualStyleBackColor = True
        '
        'btnTiiki石川
        '
        Me.btnTiiki石川.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki石川.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki石川.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki石川.Location = New System.Drawing.Point(84, 83)
        Me.btnTiiki石川.Name = "btnTiiki石川"
        Me.btnTiiki石川.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki石川.TabIndex = 16
        Me.btnTiiki石川.Tag = "43"
        Me.btnTiiki石川.Text = "石川"
        Me.btnTiiki石川.UseVisualStyleBackColor = True
        '
        'btnTiiki富山
        '
        Me.btnTiiki富山.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki富山.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki富山.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki富山.Location = New System.Drawing.Point(44, 83)
        Me.btnTiiki富山.Name = "btnTiiki富山"
        Me.btnTiiki富山.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki富山.TabIndex = 15
        Me.btnTiiki富山.Tag = "42"
        Me.btnTiiki富山.Text = "富山"
        Me.btnTiiki富山.UseVisualStyleBackColor = True
        '
        'btnTiiki新潟
        '
        Me.btnTiiki新潟.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki新潟.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki新潟.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki新潟.Location = New System.Drawing.Point(4, 83)
        Me.btnTiiki新潟.Name = "btnTiiki新潟"
        Me.btnTiiki新潟.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki新潟.TabIndex = 14
        Me.btnTiiki新潟.Tag = "41"
        Me.btnTiiki新潟.Text = "新潟"
        Me.btnTiiki新潟.UseVisualStyleBackColor = True
        '
        'btnTiiki神奈川
        '
        Me.btnTiiki神奈川.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki神奈川.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki神奈川.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki神奈川.Location = New System.Drawing.Point(44, 61)
        Me.btnTiiki神奈川.Name = "btnTiiki神奈川"
        Me.btnTiiki神奈川.Size = New System.Drawing.Size(52, 18)
        Me.btnTiiki神奈川.TabIndex = 13
        Me.btnTiiki神奈川.Tag = "37"
        Me.btnTiiki神奈川.Text = "神奈川"
        Me.btnTiiki神奈川.UseVisualStyleBackColor = True
        '
        'btnTiiki東京
        '
        Me.btnTiiki東京.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki東京.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki東京.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki東京.Location = New System.Drawing.Point(4, 61)
        Me.btnTiiki東京.Name = "btnTiiki東京"
        Me.btnTiiki東京.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki東京.TabIndex = 12
        Me.btnTiiki東京.Tag = "36"
        Me.btnTiiki東京.Text = "東京"
        Me.btnTiiki東京.UseVisualStyleBackColor = True
        '
        'btnTiiki千葉
        '
        Me.btnTiiki千葉.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki千葉.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki千葉.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki千葉.Location = New System.Drawing.Point(164, 43)
        Me.btnTiiki千葉.Name = "btnTiiki千葉"
        Me.btnTiiki千葉.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki千葉.TabIndex = 11
        Me.btnTiiki千葉.Tag = "35"
        Me.btnTiiki千葉.Text = "千葉"
        Me.btnTiiki千葉.UseVisualStyleBackColor = True
        '
        'btnTiiki埼玉
        '
        Me.btnTiiki埼玉.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki埼玉.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki埼玉.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki埼玉.Location = New System.Drawing.Point(124, 43)
        Me.btnTiiki埼玉.Name = "btnTiiki埼玉"
        Me.btnTiiki埼玉.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki埼玉.TabIndex = 10
        Me.btnTiiki埼玉.Tag = "34"
        Me.btnTiiki埼玉.Text = "埼玉"
        Me.btnTiiki埼玉.UseVisualStyleBackColor = True
        '
        'btnTiiki群馬
        '
        Me.btnTiiki群馬.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki群馬.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki群馬.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki群馬.Location = New System.Drawing.Point(84, 43)
        Me.btnTiiki群馬.Name = "btnTiiki群馬"
        Me.btnTiiki群馬.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki群馬.TabIndex = 9
        Me.btnTiiki群馬.Tag = "33"
        Me.btnTiiki群馬.Text = "群馬"
        Me.btnTiiki群馬.UseVisualStyleBackColor = True
        '
        'btnTiiki栃木
        '
        Me.btnTiiki栃木.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki栃木.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki栃木.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki栃木.Location = New System.Drawing.Point(44, 43)
        Me.btnTiiki栃木.Name = "btnTiiki栃木"
        Me.btnTiiki栃木.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki栃木.TabIndex = 8
        Me.btnTiiki栃木.Tag = "32"
        Me.btnTiiki栃木.Text = "栃木"
        Me.btnTiiki栃木.UseVisualStyleBackColor = True
        '
        'btnTiiki茨城
        '
        Me.btnTiiki茨城.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki茨城.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki茨城.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki茨城.Location = New System.Drawing.Point(4, 43)
        Me.btnTiiki茨城.Name = "btnTiiki茨城"
        Me.btnTiiki茨城.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki茨城.TabIndex = 7
        Me.btnTiiki茨城.Tag = "31"
        Me.btnTiiki茨城.Text = "茨城"
        Me.btnTiiki茨城.UseVisualStyleBackColor = True
        '
        'btnTiiki山形
        '
        Me.btnTiiki山形.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki山形.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki山形.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki山形.Location = New System.Drawing.Point(84, 21)
        Me.btnTiiki山形.Name = "btnTiiki山形"
        Me.btnTiiki山形.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki山形.TabIndex = 6
        Me.btnTiiki山形.Tag = "25"
        Me.btnTiiki山形.Text = "山形"
        Me.btnTiiki山形.UseVisualStyleBackColor = True
        '
        'btnTiiki福島
        '
        Me.btnTiiki福島.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki福島.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki福島.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki福島.Location = New System.Drawing.Point(44, 21)
        Me.btnTiiki福島.Name = "btnTiiki福島"
        Me.btnTiiki福島.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki福島.TabIndex = 5
        Me.btnTiiki福島.Tag = "26"
        Me.btnTiiki福島.Text = "福島"
        Me.btnTiiki福島.UseVisualStyleBackColor = True
        '
        'btnTiiki宮城
        '
        Me.btnTiiki宮城.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki宮城.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki宮城.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki宮城.Location = New System.Drawing.Point(4, 21)
        Me.btnTiiki宮城.Name = "btnTiiki宮城"
        Me.btnTiiki宮城.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki宮城.TabIndex = 4
        Me.btnTiiki宮城.Tag = "23"
        Me.btnTiiki宮城.Text = "宮城"
        Me.btnTiiki宮城.UseVisualStyleBackColor = True
        '
        'btnTiiki岩手
        '
        Me.btnTiiki岩手.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki岩手.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki岩手.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki岩手.Location = New System.Drawing.Point(138, 3)
        Me.btnTiiki岩手.Name = "btnTiiki岩手"
        Me.btnTiiki岩手.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki岩手.TabIndex = 3
        Me.btnTiiki岩手.Tag = "22"
        Me.btnTiiki岩手.Text = "岩手"
        Me.btnTiiki岩手.UseVisualStyleBackColor = True
        '
        'btnTiiki秋田
        '
        Me.btnTiiki秋田.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki秋田.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki秋田.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki秋田.Location = New System.Drawing.Point(98, 3)
        Me.btnTiiki秋田.Name = "btnTiiki秋田"
        Me.btnTiiki秋田.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki秋田.TabIndex = 2
        Me.btnTiiki秋田.Tag = "24"
        Me.btnTiiki秋田.Text = "秋田"
        Me.btnTiiki秋田.UseVisualStyleBackColor = True
        '
        'btnTiiki青森
        '
        Me.btnTiiki青森.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki青森.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki青森.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki青森.Location = New System.Drawing.Point(58, 3)
        Me.btnTiiki青森.Name = "btnTiiki青森"
        Me.btnTiiki青森.Size = New System.Drawing.Size(38, 18)
        Me.btnTiiki青森.TabIndex = 1
        Me.btnTiiki青森.Tag = "21"
        Me.btnTiiki青森.Text = "青森"
        Me.btnTiiki青森.UseVisualStyleBackColor = True
        '
        'btnTiiki北海道
        '
        Me.btnTiiki北海道.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki北海道.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki北海道.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki北海道.Location = New System.Drawing.Point(4, 3)
        Me.btnTiiki北海道.Name = "btnTiiki北海道"
        Me.btnTiiki北海道.Size = New System.Drawing.Size(52, 18)
        Me.btnTiiki北海道.TabIndex = 0
        Me.btnTiiki北海道.Tag = "11"
        Me.btnTiiki北海道.Text = "北海道"
        Me.btnTiiki北海道.UseVisualStyleBackColor = True
        '
        'lblTiiki
        '
        Me.lblTiiki.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTiiki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblTiiki.ForeColor = System.Drawing.Color.White
        Me.lblTiiki.Location = New System.Drawing.Point(5, 7)
        Me.lblTiiki.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblTiiki.Name = "lblTiiki"
        Me.lblTiiki.Size = New System.Drawing.Size(174, 16)
        Me.lblTiiki.TabIndex = 0
        Me.lblTiiki.Text = "都道府県を選択してください"
        Me.lblTiiki.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'btnTiiki
        '
        Me.btnTiiki.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.btnTiiki.BackColor = System.Drawing.Color.LightSteelBlue
        Me.btnTiiki.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnTiiki.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTiiki.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnTiiki.Location = New System.Drawing.Point(68, 380)
        Me.btnTiiki.Name = "btnTiiki"
        Me.btnTiiki.Size = New System.Drawing.Size(76, 22)
        Me.btnTiiki.TabIndex = 4
        Me.btnTiiki.Text = "実行"
        Me.btnTiiki.UseVisualStyleBackColor = False
        '
        'cmbJKTodoufuken
        '
        Me.cmbJKTodoufuken.Location = New System.Drawing.Point(24, 112)
        Me.cmbJKTodoufuken.Name = "cmbJKTodoufuken"
        Me.cmbJKTodoufuken.Size = New System.Drawing.Size(104, 20)
        Me.cmbJKTodoufuken.TabIndex = 19
        Me.cmbJKTodoufuken.Visible = False
        '
        'cmbJKchiiki
        '
        Me.cmbJKchiiki.Location = New System.Drawing.Point(24, 40)
        Me.cmbJKchiiki.Name = "cmbJKchiiki"
        Me.cmbJKchiiki.Size = New System.Drawing.Size(104, 20)
        Me.cmbJKchiiki.TabIndex = 18
        Me.cmbJKchiiki.Visible = False
        '
        'Label47
        '
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.ForeColor = System.Drawing.Color.White
        Me.Label47.Location = New System.Drawing.Point(16, 88)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(56, 16)
        Me.Label47.TabIndex = 17
        Me.Label47.Text = "都道府県"
        Me.Label47.Visible = False
        '
        'Label46
        '
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(16, 16)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(56, 16)
        Me.Label46.TabIndex = 1
        Me.Label46.Text = "地域"
        Me.Label46.Visible = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Gray
        Me.TabPage6.Controls.Add(Me.lboxJKDaigaku50)
        Me.TabPage6.Controls.Add(Me.pnlDaigaku50)
        Me.TabPage6.Controls.Add(Me.lblDaigaku50)
        Me.TabPage6.Controls.Add(Me.Label44)
        Me.TabPage6.Controls.Add(Me.cmbJKKana)
        Me.TabPage6.Controls.Add(Me.cmbJKKanaGyou)
        Me.TabPage6.Controls.Add(Me.Label43)
        Me.TabPage6.Controls.Add(Me.btnJKDaigaku)
        Me.TabPage6.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage6.Location = New System.Drawing.Point(4, 70)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(208, 406)
        Me.TabPage6.TabIndex = 2
        Me.TabPage6.Text = "大学（50音）"
        Me.TabPage6.Visible = False
        '
        'lboxJKDaigaku50
        '
        Me.lboxJKDaigaku50.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lboxJKDaigaku50.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxJKDaigaku50.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lboxJKDaigaku50.ItemHeight = 12
        Me.lboxJKDaigaku50.Location = New System.Drawing.Point(1, 230)
        Me.lboxJKDaigaku50.Margin = New System.Windows.Forms.Padding(2)
        Me.lboxJKDaigaku50.Name = "lboxJKDaigaku50"
        Me.lboxJKDaigaku50.Size = New System.Drawing.Size(206, 148)
        Me.lboxJKDaigaku50.TabIndex = 21
        '
        'pnlDaigaku50
        '
        Me.pnlDaigaku50.BackColor = System.Drawing.Color.White
    End Sub

End Class
