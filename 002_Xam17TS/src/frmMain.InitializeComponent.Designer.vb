Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("日付", New System.Windows.Forms.TreeNode() {TreeNode19, TreeNode20})
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("コード/年度/大学")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("日付", New System.Windows.Forms.TreeNode() {TreeNode22, TreeNode23})
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("履歴", New System.Windows.Forms.TreeNode() {TreeNode21, TreeNode24})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuFile = New System.Windows.Forms.MenuItem
        Me.MenuFOpenPDF = New System.Windows.Forms.MenuItem
        Me.MenuFOpenWord = New System.Windows.Forms.MenuItem
        Me.MenuFOpenIchitaro = New System.Windows.Forms.MenuItem
        Me.MenuFOpenText = New System.Windows.Forms.MenuItem
        Me.MenuFOpenLib = New System.Windows.Forms.MenuItem
        Me.MenuItem29 = New System.Windows.Forms.MenuItem
        Me.MenuExit = New System.Windows.Forms.MenuItem
        Me.MenuView = New System.Windows.Forms.MenuItem
        Me.MenuEOpenSound = New System.Windows.Forms.MenuItem
        Me.MenuEEditPDF = New System.Windows.Forms.MenuItem
        Me.MenuEEditText = New System.Windows.Forms.MenuItem
        Me.MenuEEditDoc = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.MenuESearchCommand = New System.Windows.Forms.MenuItem
        Me.MenuEPreView = New System.Windows.Forms.MenuItem
        Me.MenuEMaxMin = New System.Windows.Forms.MenuItem
        Me.MenuTool = New System.Windows.Forms.MenuItem
        Me.MenuTMakeTest = New System.Windows.Forms.MenuItem
        Me.MenuTAddTest = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuTInstData = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuTHistoryInp = New System.Windows.Forms.MenuItem
        Me.MenuTHistoryExp = New System.Windows.Forms.MenuItem
        Me.MenuTResultExp = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.MenuTWebUpdate = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuTRebuildDB = New System.Windows.Forms.MenuItem
        Me.MenuTCaclssdr = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuTOption = New System.Windows.Forms.MenuItem
        Me.MenuHelp = New System.Windows.Forms.MenuItem
        Me.MenuHAtFirst = New System.Windows.Forms.MenuItem
        Me.MenuHTut = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.MenuHPDFManual = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuHSupport = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.MenuHSystemInfo = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuHUserRegist = New System.Windows.Forms.MenuItem
        Me.MenuHSoftwareRegist = New System.Windows.Forms.MenuItem
        Me.MenuHUserKey = New System.Windows.Forms.MenuItem
        Me.MenuHVersion = New System.Windows.Forms.MenuItem
        Me.PanelToolBar = New System.Windows.Forms.Panel()
        Me.btnShowIchiranTable_ = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.PanelLeftBtm = New System.Windows.Forms.Panel()
        Me.tvHistory = New System.Windows.Forms.TreeView()
        Me.ContextMenu_TreeView = New System.Windows.Forms.ContextMenu()
        Me.conMenuTrVw_Kakunou = New System.Windows.Forms.MenuItem()
        Me.conMenuTrVw_DeleteNode = New System.Windows.Forms.MenuItem()
        Me.conMenuTrVw_NameChg = New System.Windows.Forms.MenuItem()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnInpHistry = New System.Windows.Forms.Button()
        Me.btnExpHistry = New System.Windows.Forms.Button()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PanelHistoryControl = New System.Windows.Forms.Panel()
        Me.btnHistoryControl = New System.Windows.Forms.Button()
        Me.imgHistoryControl = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelLeftBaseMid = New System.Windows.Forms.Panel()
        Me.TabCtrKensakuJoken = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkJKNendo2016 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2015 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2014 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2013 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2012 = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnJKKousyuExec = New System.Windows.Forms.Button()
        Me.btnJKKousyuAllOff = New System.Windows.Forms.Button()
        Me.chkJKKousyuKouritu = New System.Windows.Forms.CheckBox()
        Me.chkJKKousyuCenter = New System.Windows.Forms.CheckBox()
        Me.chkJKKousyuSiritu = New System.Windows.Forms.CheckBox()
        Me.chkJKKousyuKokuritu = New System.Windows.Forms.CheckBox()
        Me.btnJKNendoExec = New System.Windows.Forms.Button()
        Me.btnJKNendoAllOff = New System.Windows.Forms.Button()
        Me.chkJKNendo2000 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2001 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2002 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2003 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2004 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2005 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2011 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2010 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2009 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2008 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2007 = New System.Windows.Forms.CheckBox()
        Me.chkJKNendo2006 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnJKMemoNasi = New System.Windows.Forms.Button()
        Me.btnJKMemoAri = New System.Windows.Forms.Button()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.btnJKKaitouNasi = New System.Windows.Forms.Button()
        Me.btnJKKaitouAri = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.btnJKHensyuNasi = New System.Windows.Forms.Button()
        Me.btnJKHensyuAri = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.modeOldKatei = New System.Windows.Forms.TabPage()
        Me.lblJKMondaiNaiyouNot = New System.Windows.Forms.Label()
        Me.lblMondaiNaiyouTips = New System.Windows.Forms.Label()
        Me.lboxJKSyoubunrui = New System.Windows.Forms.ListBox()
        Me.lboxJKCyubunrui = New System.Windows.Forms.ListBox()
        Me.lboxJKDaibunrui = New System.Windows.Forms.ListBox()
        Me.btnJKMondaiNaiyou = New System.Windows.Forms.Button()
        Me.lblSyoubunrui = New System.Windows.Forms.Label()
        Me.lblCyubunrui = New System.Windows.Forms.Label()
        Me.lblDaibunrui = New System.Windows.Forms.Label()
        Me.GroupBoxSlctKamoku = New System.Windows.Forms.GroupBox()
        Me.rdoKamoku_7 = New System.Windows.Forms.RadioButton()
        Me.rdoKamoku_6 = New System.Windows.Forms.RadioButton()
        Me.rdoKamoku_5 = New System.Windows.Forms.RadioButton()
        Me.rdoKamoku_4 = New System.Windows.Forms.RadioButton()
        Me.rdoKamoku_3 = New System.Windows.Forms.RadioButton()
        Me.rdoKamoku_2 = New System.Windows.Forms.RadioButton()
        Me.rdoKamoku_1 = New System.Windows.Forms.RadioButton()
        Me.chkJKMondaiNaiyouNot = New System.Windows.Forms.CheckBox()
        Me.modeNewKatei = New System.Windows.Forms.TabPage()
        Me.lboxJKNewMondai = New System.Windows.Forms.ListBox()
        Me.lblNewMondaiNaiyouTips = New System.Windows.Forms.Label()
        Me.lblJKNewMondaiNaiyouNot = New System.Windows.Forms.Label()
        Me.chkJKNewMondaiNaiyouNot = New System.Windows.Forms.CheckBox()
        Me.btnJKNewMondaiNaiyoExec = New System.Windows.Forms.Button()
        Me.gboxKamoku = New System.Windows.Forms.GroupBox()
        Me.rdoJKKamoku6 = New System.Windows.Forms.RadioButton()
        Me.rdoJKKamoku3 = New System.Windows.Forms.RadioButton()
        Me.rdoJKKamoku7 = New System.Windows.Forms.RadioButton()
        Me.rdoJKKamoku5 = New System.Windows.Forms.RadioButton()
        Me.rdoJKKamoku4 = New System.Windows.Forms.RadioButton()
        Me.rdoJKKamoku2 = New System.Windows.Forms.RadioButton()
        Me.rdoJKKamoku1 = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblJKNanidoNot = New System.Windows.Forms.Label()
        Me.lboxJKNanido = New System.Windows.Forms.ListBox()
        Me.chkJKNanidoNot = New System.Windows.Forms.CheckBox()
        Me.btnJKNanido = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lblJKKaitouNot = New System.Windows.Forms.Label()
        Me.chkJKKaitouNot = New System.Windows.Forms.CheckBox()
        Me.btnJKKaitou = New System.Windows.Forms.Button()
        Me.lboxJKKaitou = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.btnJKGakubu = New System.Windows.Forms.Button()
        Me.cmbJKBunya = New System.Windows.Forms.ComboBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmbJKKeitou = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.btnJKKouki = New System.Windows.Forms.Button()
        Me.btnJKZenki = New System.Windows.Forms.Button()
        Me.btnJK_C = New System.Windows.Forms.Button()
        Me.btnJK_B = New System.Windows.Forms.Button()
        Me.btnJK_A = New System.Windows.Forms.Button()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.btnJKMar = New System.Windows.Forms.Button()
        Me.btnJKFeb = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.btnJKJan = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lboxJKTiiki = New System.Windows.Forms.ListBox()
        Me.pnlTiiki = New System.Windows.Forms.Panel()
        Me.btnTiiki鹿児島 = New System.Windows.Forms.Button()
        Me.btnTiiki沖縄 = New System.Windows.Forms.Button()
        Me.btnTiiki宮崎 = New System.Windows.Forms.Button()
        Me.btnTiiki大分 = New System.Windows.Forms.Button()
        Me.btnTiiki熊本 = New System.Windows.Forms.Button()
        Me.btnTiiki長崎 = New System.Windows.Forms.Button()
        Me.btnTiiki佐賀 = New System.Windows.Forms.Button()
        Me.btnTiiki福岡 = New System.Windows.Forms.Button()
        Me.btnTiiki高知 = New System.Windows.Forms.Button()
        Me.btnTiiki愛媛 = New System.Windows.Forms.Button()
        Me.btnTiiki香川 = New System.Windows.Forms.Button()
        Me.btnTiiki徳島 = New System.Windows.Forms.Button()
        Me.btnTiiki山口 = New System.Windows.Forms.Button()
        Me.btnTiiki広島 = New System.Windows.Forms.Button()
        Me.btnTiiki岡山 = New System.Windows.Forms.Button()
        Me.btnTiiki島根 = New System.Windows.Forms.Button()
        Me.btnTiiki鳥取 = New System.Windows.Forms.Button()
        Me.btnTiiki和歌山 = New System.Windows.Forms.Button()
        Me.btnTiiki奈良 = New System.Windows.Forms.Button()
        Me.btnTiiki兵庫 = New System.Windows.Forms.Button()
        Me.btnTiiki大阪 = New System.Windows.Forms.Button()
        Me.btnTiiki京都 = New System.Windows.Forms.Button()
        Me.btnTiiki滋賀 = New System.Windows.Forms.Button()
        Me.btnTiiki三重 = New System.Windows.Forms.Button()
        Me.btnTiiki愛知 = New System.Windows.Forms.Button()
        Me.btnTiiki静岡 = New System.Windows.Forms.Button()
        Me.btnTiiki岐阜 = New System.Windows.Forms.Button()
        Me.btnTiiki長野 = New System.Windows.Forms.Button()
        Me.btnTiiki山梨 = New System.Windows.Forms.Button()
        Me.btnTiiki福井 = New System.Windows.Forms.Button()
        Me.btnTiiki石川 = New System.Windows.Forms.Button()
        Me.btnTiiki富山 = New System.Windows.Forms.Button()
        Me.btnTiiki新潟 = New System.Windows.Forms.Button()
        Me.btnTiiki神奈川 = New System.Windows.Forms.Button()
        Me.btnTiiki東京 = New System.Windows.Forms.Button()
        Me.btnTiiki千葉 = New System.Windows.Forms.Button()
        Me.btnTiiki埼玉 = New System.Windows.Forms.Button()
        Me.btnTiiki群馬 = New System.Windows.Forms.Button()
        Me.btnTiiki栃木 = New System.Windows.Forms.Button()
        Me.btnTiiki茨城 = New System.Windows.Forms.Button()
        Me.btnTiiki山形 = New System.Windows.Forms.Button()
        Me.btnTiiki福島 = New System.Windows.Forms.Button()
        Me.btnTiiki宮城 = New System.Windows.Forms.Button()
        Me.btnTiiki岩手 = New System.Windows.Forms.Button()
        Me.btnTiiki秋田 = New System.Windows.Forms.Button()
        Me.btnTiiki青森 = New System.Windows.Forms.Button()
        Me.btnTiiki北海道 = New System.Windows.Forms.Button()
        Me.lblTiiki = New System.Windows.Forms.Label()
        Me.btnTiiki = New System.Windows.Forms.Button()
        Me.cmbJKTodoufuken = New System.Windows.Forms.ComboBox()
        Me.cmbJKchiiki = New System.Windows.Forms.ComboBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lboxJKDaigaku50 = New System.Windows.Forms.ListBox()
        Me.pnlDaigaku50 = New System.Windows.Forms.Panel()
        Me.btnDaigakuWn = New System.Windows.Forms.Button()
        Me.btnDaigakuWo = New System.Windows.Forms.Button()
        Me.btnDaigakuWa = New System.Windows.Forms.Button()
        Me.btnDaigakuRo = New System.Windows.Forms.Button()
        Me.btnDaigakuRe = New System.Windows.Forms.Button()
        Me.btnDaigakuRu = New System.Windows.Forms.Button()
        Me.btnDaigakuRi = New System.Windows.Forms.Button()
        Me.btnDaigakuRa = New System.Windows.Forms.Button()
        Me.btnDaigakuYo = New System.Windows.Forms.Button()
        Me.btnDaigakuYu = New System.Windows.Forms.Button()
        Me.btnDaigakuYa = New System.Windows.Forms.Button()
        Me.btnDaigakuMo = New System.Windows.Forms.Button()
        Me.btnDaigakuMe = New System.Windows.Forms.Button()
        Me.btnDaigakuMu = New System.Windows.Forms.Button()
        Me.btnDaigakuMi = New System.Windows.Forms.Button()
        Me.btnDaigakuMa = New System.Windows.Forms.Button()
        Me.btnDaigakuHo = New System.Windows.Forms.Button()
        Me.btnDaigakuHe = New System.Windows.Forms.Button()
        Me.btnDaigakuHu = New System.Windows.Forms.Button()
        Me.btnDaigakuHi = New System.Windows.Forms.Button()
        Me.btnDaigakuHa = New System.Windows.Forms.Button()
        Me.btnDaigakuNo = New System.Windows.Forms.Button()
        Me.btnDaigakuNe = New System.Windows.Forms.Button()
        Me.btnDaigakuNu = New System.Windows.Forms.Button()
        Me.btnDaigakuNi = New System.Windows.Forms.Button()
        Me.btnDaigakuNa = New System.Windows.Forms.Button()
        Me.btnDaigakuTo = New System.Windows.Forms.Button()
        Me.btnDaigakuTe = New System.Windows.Forms.Button()
        Me.btnDaigakuTu = New System.Windows.Forms.Button()
        Me.btnDaigakuTi = New System.Windows.Forms.Button()
        Me.btnDaigakuTa = New System.Windows.Forms.Button()
        Me.btnDaigakuSo = New System.Windows.Forms.Button()
        Me.btnDaigakuSe = New System.Windows.Forms.Button()
        Me.btnDaigakuSu = New System.Windows.Forms.Button()
        Me.btnDaigakuSi = New System.Windows.Forms.Button()
        Me.btnDaigakuSa = New System.Windows.Forms.Button()
        Me.btnDaigakuKo = New System.Windows.Forms.Button()
        Me.btnDaigakuKe = New System.Windows.Forms.Button()
        Me.btnDaigakuKu = New System.Windows.Forms.Button()
        Me.btnDaigakuKi = New System.Windows.Forms.Button()
        Me.btnDaigakuKa = New System.Windows.Forms.Button()
        Me.btnDaigakuO = New System.Windows.Forms.Button()
        Me.btnDaigakuE = New System.Windows.Forms.Button()
        Me.btnDaigakuU = New System.Windows.Forms.Button()
        Me.btnDaigakuI = New System.Windows.Forms.Button()
        Me.btnDaigakuA = New System.Windows.Forms.Button()
        Me.lblDaigaku50 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.cmbJKKana = New System.Windows.Forms.ComboBox()
        Me.cmbJKKanaGyou = New System.Windows.Forms.ComboBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.btnJKDaigaku = New System.Windows.Forms.Button()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.btnJKOption = New System.Windows.Forms.Button()
        Me.lblFreeWord = New System.Windows.Forms.Label()
        Me.btnGoHelp = New System.Windows.Forms.Button()
        Me.cboFreeWord = New System.Windows.Forms.ComboBox()
        Me.btnGo = New System.Windows.Forms.Button()
        Me.gboxListJunjo = New System.Windows.Forms.GroupBox()
        Me.rdo50OnJun = New System.Windows.Forms.RadioButton()
        Me.rdoHidukeJun = New System.Windows.Forms.RadioButton()
        Me.gboxKensakuTaisyou = New System.Windows.Forms.GroupBox()
        Me.rdoBunrui = New System.Windows.Forms.RadioButton()
        Me.rdoDaigaku = New System.Windows.Forms.RadioButton()
        Me.rdoMondai = New System.Windows.Forms.RadioButton()
        Me.rdoMemo = New System.Windows.Forms.RadioButton()
        Me.modeSakuin = New System.Windows.Forms.TabPage()
        Me.btnJKSakuinExec = New System.Windows.Forms.Button()
        Me.lboxJKSakuin = New System.Windows.Forms.ListBox()
        Me.lblSakuin = New System.Windows.Forms.Label()
        Me.pnlSakuin = New System.Windows.Forms.Panel()
        Me.btnSakuinWn = New System.Windows.Forms.Button()
        Me.btnSakuinWo = New System.Windows.Forms.Button()
        Me.btnSakuinWa = New System.Windows.Forms.Button()
        Me.btnSakuinRo = New System.Windows.Forms.Button()
        Me.btnSakuinRe = New System.Windows.Forms.Button()
        Me.btnSakuinRu = New System.Windows.Forms.Button()
        Me.btnSakuinRi = New System.Windows.Forms.Button()
        Me.btnSakuinRa = New System.Windows.Forms.Button()
        Me.btnSakuinYo = New System.Windows.Forms.Button()
        Me.btnSakuinYu = New System.Windows.Forms.Button()
        Me.btnSakuinYa = New System.Windows.Forms.Button()
        Me.btnSakuinMo = New System.Windows.Forms.Button()
        Me.btnSakuinMe = New System.Windows.Forms.Button()
        Me.btnSakuinMu = New System.Windows.Forms.Button()
        Me.btnSakuinMi = New System.Windows.Forms.Button()
        Me.btnSakuinMa = New System.Windows.Forms.Button()
        Me.btnSakuinHo = New System.Windows.Forms.Button()
        Me.btnSakuinHe = New System.Windows.Forms.Button()
        Me.btnSakuinHu = New System.Windows.Forms.Button()
        Me.btnSakuinHi = New System.Windows.Forms.Button()
        Me.btnSakuinHa = New System.Windows.Forms.Button()
        Me.btnSakuinNo = New System.Windows.Forms.Button()
        Me.btnSakuinNe = New System.Windows.Forms.Button()
        Me.btnSakuinNu = New System.Windows.Forms.Button()
        Me.btnSakuinNi = New System.Windows.Forms.Button()
        Me.btnSakuinNa = New System.Windows.Forms.Button()
        Me.btnSakuinTo = New System.Windows.Forms.Button()
        Me.btnSakuinTe = New System.Windows.Forms.Button()
        Me.btnSakuinTu = New System.Windows.Forms.Button()
        Me.btnSakuinTi = New System.Windows.Forms.Button()
        Me.btnSakuinTa = New System.Windows.Forms.Button()
        Me.btnSakuinSo = New System.Windows.Forms.Button()
        Me.btnSakuinSe = New System.Windows.Forms.Button()
        Me.btnSakuinSu = New System.Windows.Forms.Button()
        Me.btnSakuinSi = New System.Windows.Forms.Button()
        Me.btnSakuinSa = New System.Windows.Forms.Button()
        Me.btnSakuinKo = New System.Windows.Forms.Button()
        Me.btnSakuinKe = New System.Windows.Forms.Button()
        Me.btnSakuinKu = New System.Windows.Forms.Button()
        Me.btnSakuinKi = New System.Windows.Forms.Button()
        Me.btnSakuinKa = New System.Windows.Forms.Button()
        Me.btnSakuinO = New System.Windows.Forms.Button()
        Me.btnSakuinE = New System.Windows.Forms.Button()
        Me.btnSakuinU = New System.Windows.Forms.Button()
        Me.btnSakuinI = New System.Windows.Forms.Button()
        Me.btnSakuinA = New System.Windows.Forms.Button()
        Me.PanelLeftTop = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.btnJKBack2 = New System.Windows.Forms.Button()
        Me.btnClearJoken2 = New System.Windows.Forms.Button()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelRightBtm = New System.Windows.Forms.Panel()
        Me.btnSizeKaniHyouji = New System.Windows.Forms.Button()
        Me.btnLockKaniHyouji = New System.Windows.Forms.Button()
        Me.TabCtrPreview = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.txtSourceText = New System.Windows.Forms.TextBox()
        Me.lblSourceText = New System.Windows.Forms.Label()
        Me.TabCtrBunrui = New System.Windows.Forms.TabControl()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.txtBunruiO4 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO8 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO3 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO7 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO2 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO6 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO1 = New System.Windows.Forms.TextBox()
        Me.txtBunruiO5 = New System.Windows.Forms.TextBox()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.txtBunruiN4 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN8 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN3 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN7 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN2 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN6 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN1 = New System.Windows.Forms.TextBox()
        Me.txtBunruiN5 = New System.Windows.Forms.TextBox()
        Me.btnLockBikou = New System.Windows.Forms.Button()
        Me.txtBikou = New System.Windows.Forms.TextBox()
        Me.lblBikou = New System.Windows.Forms.Label()
        Me.lblMdsiBunrui4 = New System.Windows.Forms.Label()
        Me.txtBunrui4 = New System.Windows.Forms.TextBox()
        Me.txtBunrui8 = New System.Windows.Forms.TextBox()
        Me.lblMdsiBunrui8 = New System.Windows.Forms.Label()
        Me.lblMdsiBunrui7 = New System.Windows.Forms.Label()
        Me.lblMdsiBunrui3 = New System.Windows.Forms.Label()
        Me.txtBunrui3 = New System.Windows.Forms.TextBox()
        Me.txtBunrui7 = New System.Windows.Forms.TextBox()
        Me.txtBunrui2 = New System.Windows.Forms.TextBox()
        Me.txtBunrui6 = New System.Windows.Forms.TextBox()
        Me.lblMdsiBunrui6 = New System.Windows.Forms.Label()
        Me.lblMdsiBunrui2 = New System.Windows.Forms.Label()
        Me.txtBunrui1 = New System.Windows.Forms.TextBox()
        Me.lblMdsiBunrui5 = New System.Windows.Forms.Label()
        Me.lblMdsiBunrui1 = New System.Windows.Forms.Label()
        Me.txtBunrui5 = New System.Windows.Forms.TextBox()
        Me.txtKaitoHousiki = New System.Windows.Forms.TextBox()
        Me.txtNanido = New System.Windows.Forms.TextBox()
        Me.lblMdsiKaitou = New System.Windows.Forms.Label()
        Me.lblMdsiNanido = New System.Windows.Forms.Label()
        Me.txtGakubu = New System.Windows.Forms.TextBox()
        Me.lblGakka = New System.Windows.Forms.Label()
        Me.txtNittei = New System.Windows.Forms.TextBox()
        Me.lblNittei = New System.Windows.Forms.Label()
        Me.lblCopyright = New System.Windows.Forms.Label()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.btnLockMemo = New System.Windows.Forms.Button()
        Me.lblCopyright2 = New System.Windows.Forms.Label()
        Me.txtMemo = New System.Windows.Forms.TextBox()
        Me.lblMemo = New System.Windows.Forms.Label()
        Me.txtPreTitle = New System.Windows.Forms.TextBox()
        Me.lblTitleKanihyouji = New System.Windows.Forms.Label()
        Me.rtxtKaniHyouji = New RichTextBoxExLib.clsRichTextBoxEx()
        Me.ContextMenu_KaniHyouji = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.conMenuKaniHyouji_Undo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMenuKaniHyouji_Cut = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMenuKaniHyouji_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMenuKaniHyouji_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.conMenuKaniHyouji_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.conMenuKaniHyouji_SelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelRightTop = New System.Windows.Forms.Panel()
        Me.btnMondai = New System.Windows.Forms.Button()
        Me.btnKaitou = New System.Windows.Forms.Button()
        Me.btnListenSound = New System.Windows.Forms.Button()
        Me.btnDispPDF = New System.Windows.Forms.Button()
        Me.btnDispText = New System.Windows.Forms.Button()
        Me.btnDispWpAppAll = New System.Windows.Forms.Button()
        Me.btnDispWpApp = New System.Windows.Forms.Button()
        Me.btnDispWpAppAns = New System.Windows.Forms.Button()
        Me.btnDispInfo = New System.Windows.Forms.Button()
        Me.PanelMid = New System.Windows.Forms.Panel()
        Me.PanelMidBtm = New System.Windows.Forms.Panel()
        Me.dgWel = New DataGridExLib.clsDataGridEx()
        Me.ContextMenu_Tray = New System.Windows.Forms.ContextMenu()
        Me.conMenuTray_TrayDel = New System.Windows.Forms.MenuItem()
        Me.conMenuTray_PDF = New System.Windows.Forms.MenuItem()
        Me.conMenuTray_Text = New System.Windows.Forms.MenuItem()
        Me.conMenuTray_WpTan = New System.Windows.Forms.MenuItem()
        Me.conMenuTray_WpAll = New System.Windows.Forms.MenuItem()
        Me.conMenuTray_AllCheckOn = New System.Windows.Forms.MenuItem()
        Me.conMenuTray_AllCheckOff = New System.Windows.Forms.MenuItem()
        Me.PanelWel = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.btnMakeTest = New System.Windows.Forms.Button()
        Me.btnClearAll = New System.Windows.Forms.Button()
        Me.txtDummy = New System.Windows.Forms.TextBox()
        Me.splMidMid = New System.Windows.Forms.Splitter()
        Me.PanelMidTop = New System.Windows.Forms.Panel()
        Me.dgResult = New DataGridExLib.clsDataGridEx()
        Me.ContextMenu_Result = New System.Windows.Forms.ContextMenu()
        Me.conMenuResult_TrayIn = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_CheckOn = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_CheckOff = New System.Windows.Forms.MenuItem()
        Me.MenuItem6 = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_Mondai = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_Kaitou = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_PDF = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_Text = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_WpTan = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_WpAll = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_AllCheckOn = New System.Windows.Forms.MenuItem()
        Me.conMenuResult_AllCheckOff = New System.Windows.Forms.MenuItem()
        Me.PanelRecord = New System.Windows.Forms.Panel()
        Me.lblMaxRecCount = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnLast = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.txtRecCount = New System.Windows.Forms.TextBox()
        Me.btnMovePre = New System.Windows.Forms.Button()
        Me.btnMoveFirst = New System.Windows.Forms.Button()
        Me.PanelResult = New System.Windows.Forms.Panel()
        Me.btnExpResult = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.btnPutTray = New System.Windows.Forms.Button()
        Me.btnAllChecked = New System.Windows.Forms.Button()
        Me.btnAllUnChecked = New System.Windows.Forms.Button()
        Me.PanelSearchTreeBase = New System.Windows.Forms.Panel()
        Me.PanelSTBottom = New System.Windows.Forms.Panel()
        Me.grdSearchTree = New SearchTreeLib.SearchTree()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PanelSTTop = New System.Windows.Forms.Panel()
        Me.btnJKBack = New System.Windows.Forms.Button()
        Me.btnJKForward = New System.Windows.Forms.Button()
        Me.btnClearJoken = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Timer1 = New System.Timers.Timer()
        Me.PanelPreviewControl = New System.Windows.Forms.Panel()
        Me.btnPreviewControl = New System.Windows.Forms.Button()
        Me.imgPreviewControl = New System.Windows.Forms.ImageList(Me.components)
        Me.imgListenSound = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowPDF = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowText = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpAppAll = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpApp = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowWpAppAns = New System.Windows.Forms.ImageList(Me.components)
        Me.imgLockText = New System.Windows.Forms.ImageList(Me.components)
        Me.imgSizeKaniHyouji = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowInfo = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTipBunrui = New System.Windows.Forms.ToolTip(Me.components)
        Me.imgShowMondai = New System.Windows.Forms.ImageList(Me.components)
        Me.imgShowKaitou = New System.Windows.Forms.ImageList(Me.components)
        Me.chkJKNendo2017 = New System.Windows.Forms.CheckBox()
        Me.PanelToolBar.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.PanelLeftBtm.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHistoryControl.SuspendLayout()
        Me.PanelLeftBaseMid.SuspendLayout()
        Me.TabCtrKensakuJoken.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.modeOldKatei.SuspendLayout()
        Me.GroupBoxSlctKamoku.SuspendLayout()
        Me.modeNewKatei.SuspendLayout()
        Me.gboxKamoku.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.pnlTiiki.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.pnlDaigaku50.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.gboxListJunjo.SuspendLayout()
        Me.gboxKensakuTaisyou.SuspendLayout()
        Me.modeSakuin.SuspendLayout()
        Me.pnlSakuin.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRight.SuspendLayout()
        Me.PanelRightBtm.SuspendLayout()
        Me.TabCtrPreview.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabCtrBunrui.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.ContextMenu_KaniHyouji.SuspendLayout()
        Me.PanelRightTop.SuspendLayout()
        Me.PanelMid.SuspendLayout()
        Me.PanelMidBtm.SuspendLayout()
        CType(Me.dgWel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelWel.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelMidTop.SuspendLayout()
        CType(Me.dgResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelRecord.SuspendLayout()
        Me.PanelResult.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSearchTreeBase.SuspendLayout()
        Me.PanelSTBottom.SuspendLayout()
        CType(Me.grdSearchTree, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSTTop.SuspendLayout()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelPreviewControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFile, Me.MenuView, Me.MenuTool, Me.MenuHelp})
        '
        'MenuFile
        '
        Me.MenuFile.Index = 0
        Me.MenuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFOpenPDF, Me.MenuFOpenWord, Me.MenuFOpenIchitaro, Me.MenuFOpenText, Me.MenuFOpenLib, Me.MenuItem29, Me.MenuExit})
        Me.MenuFile.Text = "ファイル(&F)"
        '
        'MenuFOpenPDF
        '
        Me.MenuFOpenPDF.Index = 0
        Me.MenuFOpenPDF.Text = "Xam2017PDFを開く(&P)"
        '
        'MenuFOpenWord
        '
        Me.MenuFOpenWord.Index = 1
        Me.MenuFOpenWord.Text = "Xam2017Wordを開く(&W)"
        '
        'MenuFOpenIchitaro
        '
        Me.MenuFOpenIchitaro.Index = 2
        Me.MenuFOpenIchitaro.Text = "Xam2017一太郎を開く(&I)"
        '
        'MenuFOpenText
        '
        Me.MenuFOpenText.Index = 3
        Me.MenuFOpenText.Text = "Xam2017テキストを開く(&T)"
        '
        'MenuFOpenLib
        '
        Me.MenuFOpenLib.Index = 4
        Me.MenuFOpenLib.Text = "Xam2017ライブラリを開く(&L)"
        '
        'MenuItem29
        '
        Me.MenuItem29.Index = 5
        Me.MenuItem29.Text = "-"
        '
        'MenuExit
        '
        Me.MenuExit.Index = 6
        Me.MenuExit.Text = "終了(&X)"
        '
        'MenuView
        '
        Me.MenuView.Index = 1
        Me.MenuView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuEOpenSound, Me.MenuEEditPDF, Me.MenuEEditText, Me.MenuEEditDoc, Me.MenuItem31, Me.MenuESearchCommand, Me.MenuEPreView, Me.MenuEMaxMin})
        Me.MenuView.Text = "表示／編集(&E)"
        '
        'MenuEOpenSound
        '
        Me.MenuEOpenSound.Index = 0
        Me.MenuEOpenSound.Text = "サウンド再生(&M)"
        '
        'MenuEEditPDF
        '
        Me.MenuEEditPDF.Index = 1
        Me.MenuEEditPDF.Text = "PDF表示(&P)"
        '
        'MenuEEditText
        '
        Me.MenuEEditText.Index = 2
        Me.MenuEEditText.Text = "テキスト表示(&T)"
        '
        'MenuEEditDoc
        '
        Me.MenuEEditDoc.Index = 3
        Me.MenuEEditDoc.Text = "ワープロ全問表示(&E)"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 4
        Me.MenuItem31.Text = "-"
        '
        'MenuESearchCommand
        '
        Me.MenuESearchCommand.Index = 5
        Me.MenuESearchCommand.Text = "検索エリア(&S)"
        '
        'MenuEPreView
        '
        Me.MenuEPreView.Index = 6
        Me.MenuEPreView.Text = "プレビューエリア(&V)"
        '
        'MenuEMaxMin
        '
        Me.MenuEMaxMin.Index = 7
        Me.MenuEMaxMin.Text = "簡易表示拡大縮小(&D)"
        '
        'MenuTool
        '
        Me.MenuTool.Index = 2
        Me.MenuTool.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuTMakeTest, Me.MenuTAddTest, Me.MenuItem18, Me.MenuTInstData, Me.MenuItem2, Me.MenuTHistoryInp, Me.MenuTHistoryExp, Me.MenuTResultExp, Me.MenuItem20, Me.MenuTWebUpdate, Me.MenuItem3, Me.MenuTRebuildDB, Me.MenuTCaclssdr, Me.MenuItem4, Me.MenuTOption})
        Me.MenuTool.Text = "ツール(&T)"
        '
        'MenuTMakeTest
        '
        Me.MenuTMakeTest.Index = 0
        Me.MenuTMakeTest.Text = "テスト作成(&M)"
        '
        'MenuTAddTest
        '
        Me.MenuTAddTest.Index = 1
        Me.MenuTAddTest.Text = "テスト問題追加(&A)"
        Me.MenuTAddTest.Visible = False
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "-"
        '
        'MenuTInstData
        '
        Me.MenuTInstData.Index = 3
        Me.MenuTInstData.Text = "問題データのインストール(&C)"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'MenuTHistoryInp
        '
        Me.MenuTHistoryInp.Index = 5
        Me.MenuTHistoryInp.Text = "ヒストリーのインポート"
        '
        'MenuTHistoryExp
        '
        Me.MenuTHistoryExp.Index = 6
        Me.MenuTHistoryExp.Text = "ヒストリーのエクスポート"
        '
        'MenuTResultExp
        '
        Me.MenuTResultExp.Index = 7
        Me.MenuTResultExp.Text = "検索結果のエクスポート"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 8
        Me.MenuItem20.Text = "-"
        '
        'MenuTWebUpdate
        '
        Me.MenuTWebUpdate.Index = 9
        Me.MenuTWebUpdate.Text = "Webアップデート(&W)"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 10
        Me.MenuItem3.Text = "-"
        '
        'MenuTRebuildDB
        '
        Me.MenuTRebuildDB.Index = 11
        Me.MenuTRebuildDB.Text = "データベース再構築(&R)"
        '
        'MenuTCaclssdr
        '
        Me.MenuTCaclssdr.Index = 12
        Me.MenuTCaclssdr.Text = "データファイルのアクセス権の変更"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 13
        Me.MenuItem4.Text = "-"
        '
        'MenuTOption
        '
        Me.MenuTOption.Index = 14
        Me.MenuTOption.Text = "オプション(&O)"
        '
        'MenuHelp
        '
        Me.MenuHelp.Index = 3
        Me.MenuHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuHAtFirst, Me.MenuHTut, Me.MenuItem24, Me.MenuHPDFManual, Me.MenuItem1, Me.MenuHSupport, Me.MenuItem26, Me.MenuHSystemInfo, Me.MenuItem5, Me.MenuHUserRegist, Me.MenuHSoftwareRegist, Me.MenuHUserKey, Me.MenuHVersion})
        Me.MenuHelp.Text = "ヘルプ(&H)"
        '
        'MenuHAtFirst
        '
        Me.MenuHAtFirst.Index = 0
        Me.MenuHAtFirst.Text = "はじめに(&F)"
        '
        'MenuHTut
        '
        Me.MenuHTut.Index = 1
        Me.MenuHTut.Text = "操作方法(&C)"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 2
        Me.MenuItem24.Text = "-"
        '
        'MenuHPDFManual
        '
        Me.MenuHPDFManual.Index = 3
        Me.MenuHPDFManual.Text = "PDFマニュアル(&P)"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 4
        Me.MenuItem1.Text = "-"
        '
        'MenuHSupport
        '
        Me.MenuHSupport.Index = 5
        Me.MenuHSupport.Text = "Xam2017サポートFAQ(&S)"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 6
        Me.MenuItem26.Text = "-"
        '
        'MenuHSystemInfo
        '
        Me.MenuHSystemInfo.Index = 7
        Me.MenuHSystemInfo.Text = "システム情報(&I)"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 8
        Me.MenuItem5.Text = "-"
        '
        'MenuHUserRegist
        '
        Me.MenuHUserRegist.Index = 9
        Me.MenuHUserRegist.Text = "ユーザー登録(&R)"
        Me.MenuHUserRegist.Visible = False
        '
        'MenuHSoftwareRegist
        '
        Me.MenuHSoftwareRegist.Index = 10
        Me.MenuHSoftwareRegist.Text = "ソフトウェア登録(&Q)"
        '
        'MenuHUserKey
        '
        Me.MenuHUserKey.Index = 11
        Me.MenuHUserKey.Text = "キー登録(&K)"
        '
        'MenuHVersion
        '
        Me.MenuHVersion.Index = 12
        Me.MenuHVersion.Text = "バージョン情報(&A)"
        '
        'PanelToolBar
        '
        Me.PanelToolBar.Controls.Add(Me.btnShowIchiranTable_)
        Me.PanelToolBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelToolBar.Location = New System.Drawing.Point(0, 0)
        Me.PanelToolBar.Margin = New System.Windows.Forms.Padding(2)
        Me.PanelToolBar.Name = "PanelToolBar"
        Me.PanelToolBar.Size = New System.Drawing.Size(652, 0)
        Me.PanelToolBar.TabIndex = 1
        Me.PanelToolBar.Visible = False
        '
        'btnShowIchiranTable_
        '
        Me.btnShowIchiranTable_.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnShowIchiranTable_.Location = New System.Drawing.Point(0, 0)
        Me.btnShowIchiranTable_.Name = "btnShowIchiranTable_"
        Me.btnShowIchiranTable_.Size = New System.Drawing.Size(88, 0)
        Me.btnShowIchiranTable_.TabIndex = 0
        Me.btnShowIchiranTable_.Text = "一覧表"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 622)
        Me.StatusBar1.Margin = New System.Windows.Forms.Padding(2)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(1016, 12)
        Me.StatusBar1.TabIndex = 3
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.PanelLeftBtm)
        Me.PanelLeft.Controls.Add(Me.PanelLeftBaseMid)
        Me.PanelLeft.Controls.Add(Me.Panel5)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(216, 622)
        Me.PanelLeft.TabIndex = 4
        '
        'PanelLeftBtm
        '
        Me.PanelLeftBtm.Controls.Add(Me.tvHistory)
        Me.PanelLeftBtm.Controls.Add(Me.Panel6)
        Me.PanelLeftBtm.Controls.Add(Me.PanelHistoryControl)
        Me.PanelLeftBtm.Location = New System.Drawing.Point(0, 632)
        Me.PanelLeftBtm.Name = "PanelLeftBtm"
        Me.PanelLeftBtm.Size = New System.Drawing.Size(216, 72)
        Me.PanelLeftBtm.TabIndex = 2
        '
        'tvHistory
        '
        Me.tvHistory.ContextMenu = Me.ContextMenu_TreeView
        Me.tvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHistory.HotTracking = True
        Me.tvHistory.Location = New System.Drawing.Point(0, 36)
        Me.tvHistory.Name = "tvHistory"
        TreeNode19.Name = ""
        TreeNode19.Text = "コード/年度/大学"
        TreeNode20.Name = ""
        TreeNode20.Text = "コード/年度/大学"
        TreeNode21.Name = ""
        TreeNode21.Text = "日付"
        TreeNode22.Name = ""
        TreeNode22.Text = "コード/年度/大学"
        TreeNode23.Name = ""
        TreeNode23.Text = "コード/年度/大学"
        TreeNode24.Name = ""
        TreeNode24.Text = "日付"
        TreeNode25.Name = ""
        TreeNode25.Text = "履歴"
        Me.tvHistory.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode25})
        Me.tvHistory.Scrollable = False
        Me.tvHistory.Size = New System.Drawing.Size(216, 36)
        Me.tvHistory.TabIndex = 2
        '
        'ContextMenu_TreeView
        '
        Me.ContextMenu_TreeView.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.conMenuTrVw_Kakunou, Me.conMenuTrVw_DeleteNode, Me.conMenuTrVw_NameChg})
        '
        'conMenuTrVw_Kakunou
        '
        Me.conMenuTrVw_Kakunou.Index = 0
        Me.conMenuTrVw_Kakunou.Text = "テストトレイに格納(&E)"
        '
        'conMenuTrVw_DeleteNode
        '
        Me.conMenuTrVw_DeleteNode.Index = 1
        Me.conMenuTrVw_DeleteNode.Text = "削除(&D)"
        '
        'conMenuTrVw_NameChg
        '
        Me.conMenuTrVw_NameChg.Index = 2
        Me.conMenuTrVw_NameChg.Text = "名前を変更(&C)"
        '
        'Panel6
        '
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.btnInpHistry)
        Me.Panel6.Controls.Add(Me.btnExpHistry)
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 12)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(2)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(216, 24)
        Me.Panel6.TabIndex = 1
        '
        'btnInpHistry
        '
        Me.btnInpHistry.BackColor = System.Drawing.Color.Transparent
        Me.btnInpHistry.BackgroundImage = CType(resources.GetObject("btnInpHistry.BackgroundImage"), System.Drawing.Image)
        Me.btnInpHistry.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnInpHistry.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnInpHistry.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInpHistry.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnInpHistry.ForeColor = System.Drawing.Color.Black
        Me.btnInpHistry.Location = New System.Drawing.Point(132, 0)
        Me.btnInpHistry.Margin = New System.Windows.Forms.Padding(2)
        Me.btnInpHistry.Name = "btnInpHistry"
        Me.btnInpHistry.Size = New System.Drawing.Size(40, 20)
        Me.btnInpHistry.TabIndex = 0
        Me.btnInpHistry.UseVisualStyleBackColor = False
        '
        'btnExpHistry
        '
        Me.btnExpHistry.BackColor = System.Drawing.Color.Transparent
        Me.btnExpHistry.BackgroundImage = CType(resources.GetObject("btnExpHistry.BackgroundImage"), System.Drawing.Image)
        Me.btnExpHistry.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnExpHistry.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnExpHistry.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnExpHistry.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExpHistry.ForeColor = System.Drawing.Color.Black
        Me.btnExpHistry.Location = New System.Drawing.Point(172, 0)
        Me.btnExpHistry.Margin = New System.Windows.Forms.Padding(2)
        Me.btnExpHistry.Name = "btnExpHistry"
        Me.btnExpHistry.Size = New System.Drawing.Size(40, 20)
        Me.btnExpHistry.TabIndex = 1
        Me.btnExpHistry.UseVisualStyleBackColor = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.BackgroundImage = CType(resources.GetObject("PictureBox5.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox5.Location = New System.Drawing.Point(8, 1)
        Me.PictureBox5.Margin = New System.Windows.Forms.Padding(2)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(84, 18)
        Me.PictureBox5.TabIndex = 12
        Me.PictureBox5.TabStop = False
        '
        'PanelHistoryControl
        '
        Me.PanelHistoryControl.Controls.Add(Me.btnHistoryControl)
        Me.PanelHistoryControl.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PanelHistoryControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHistoryControl.Location = New System.Drawing.Point(0, 0)
        Me.PanelHistoryControl.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelHistoryControl.Name = "PanelHistoryControl"
        Me.PanelHistoryControl.Size = New System.Drawing.Size(216, 12)
        Me.PanelHistoryControl.TabIndex = 0
        '
        'btnHistoryControl
        '
        Me.btnHistoryControl.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnHistoryControl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnHistoryControl.FlatAppearance.BorderSize = 0
        Me.btnHistoryControl.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHistoryControl.ImageList = Me.imgHistoryControl
        Me.btnHistoryControl.Location = New System.Drawing.Point(82, 0)
        Me.btnHistoryControl.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHistoryControl.Name = "btnHistoryControl"
        Me.btnHistoryControl.Size = New System.Drawing.Size(50, 10)
        Me.btnHistoryControl.TabIndex = 0
        '
        'imgHistoryControl
        '
        Me.imgHistoryControl.ImageStream = CType(resources.GetObject("imgHistoryControl.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHistoryControl.TransparentColor = System.Drawing.Color.Transparent
        Me.imgHistoryControl.Images.SetKeyName(0, "")
        Me.imgHistoryControl.Images.SetKeyName(1, "")
        Me.imgHistoryControl.Images.SetKeyName(2, "")
        Me.imgHistoryControl.Images.SetKeyName(3, "")
        '
        'PanelLeftBaseMid
        '
        Me.PanelLeftBaseMid.AutoSize = True
        Me.PanelLeftBaseMid.Controls.Add(Me.TabCtrKensakuJoken)
        Me.PanelLeftBaseMid.Controls.Add(Me.PanelLeftTop)
        Me.PanelLeftBaseMid.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLeftBaseMid.Location = New System.Drawing.Point(0, 24)
        Me.PanelLeftBaseMid.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelLeftBaseMid.Name = "PanelLeftBaseMid"
        Me.PanelLeftBaseMid.Size = New System.Drawing.Size(216, 480)
        Me.PanelLeftBaseMid.TabIndex = 5
        '
        'TabCtrKensakuJoken
        '
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage1)
        Me.TabCtrKensakuJoken.Controls.Add(Me.modeOldKatei)
        Me.TabCtrKensakuJoken.Controls.Add(Me.modeNewKatei)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage3)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage4)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage7)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage8)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage5)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage6)
        Me.TabCtrKensakuJoken.Controls.Add(Me.TabPage11)
        Me.TabCtrKensakuJoken.Controls.Add(Me.modeSakuin)
        Me.TabCtrKensakuJoken.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabCtrKensakuJoken.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabCtrKensakuJoken.HotTrack = True
        Me.TabCtrKensakuJoken.ItemSize = New System.Drawing.Size(50, 22)
        Me.TabCtrKensakuJoken.Location = New System.Drawing.Point(0, 0)
        Me.TabCtrKensakuJoken.Multiline = True
        Me.TabCtrKensakuJoken.Name = "TabCtrKensakuJoken"
        Me.TabCtrKensakuJoken.SelectedIndex = 0
        Me.TabCtrKensakuJoken.Size = New System.Drawing.Size(216, 480)
        Me.TabCtrKensakuJoken.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabCtrKensakuJoken.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Gray
        Me.TabPage1.Controls.Add(Me.chkJKNendo2017)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2016)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2015)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2014)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2013)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2012)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.btnJKKousyuExec)
        Me.TabPage1.Controls.Add(Me.btnJKKousyuAllOff)
        Me.TabPage1.Controls.Add(Me.chkJKKousyuKouritu)
        Me.TabPage1.Controls.Add(Me.chkJKKousyuCenter)
        Me.TabPage1.Controls.Add(Me.chkJKKousyuSiritu)
        Me.TabPage1.Controls.Add(Me.chkJKKousyuKokuritu)
        Me.TabPage1.Controls.Add(Me.btnJKNendoExec)
        Me.TabPage1.Controls.Add(Me.btnJKNendoAllOff)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2000)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2001)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2002)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2003)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2004)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2005)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2011)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2010)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2009)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2008)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2007)
        Me.TabPage1.Controls.Add(Me.chkJKNendo2006)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.btnJKMemoNasi)
        Me.TabPage1.Controls.Add(Me.btnJKMemoAri)
        Me.TabPage1.Controls.Add(Me.Label39)
        Me.TabPage1.Controls.Add(Me.btnJKKaitouNasi)
        Me.TabPage1.Controls.Add(Me.btnJKKaitouAri)
        Me.TabPage1.Controls.Add(Me.Label37)
        Me.TabPage1.Controls.Add(Me.btnJKHensyuNasi)
        Me.TabPage1.Controls.Add(Me.btnJKHensyuAri)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage1.Location = New System.Drawing.Point(4, 70)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(208, 406)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本"
        '
        'chkJKNendo2016
        '
        Me.chkJKNendo2016.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2016.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2016.Location = New System.Drawing.Point(44, 24)
        Me.chkJKNendo2016.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2016.Name = "chkJKNendo2016"
        Me.chkJKNendo2016.Size = New System.Drawing.Size(72, 16)
        Me.chkJKNendo2016.TabIndex = 2
        Me.chkJKNendo2016.Text = "2016年"
        '
        'chkJKNendo2015
        '
        Me.chkJKNendo2015.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkJKNendo2015.ForeColor = System.Drawing.Color.White
        Me.chkJKNendo2015.Location = New System.Drawing.Point(44, 40)
        Me.chkJKNendo2015.Margin = New System.Windows.Forms.Padding(2)
        Me.chkJKNendo2015.Name = "chkJKNendo2015"
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub
End Class
