Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

    'メモ: このプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOption))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.chkUpdate2016 = New System.Windows.Forms.CheckBox()
        Me.btnDirEdit2016 = New System.Windows.Forms.Button()
        Me.txtDir2016 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.chkUpdate2017 = New System.Windows.Forms.CheckBox()
        Me.btnDirEdit2017 = New System.Windows.Forms.Button()
        Me.txtDir2017 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.chkUpdate2015 = New System.Windows.Forms.CheckBox()
        Me.btnDirEdit2015 = New System.Windows.Forms.Button()
        Me.txtDir2015 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.chkUpdate2014 = New System.Windows.Forms.CheckBox()
        Me.btnDirEdit2014 = New System.Windows.Forms.Button()
        Me.txtDir2014 = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.chkUpdate2013 = New System.Windows.Forms.CheckBox()
        Me.btnDirEdit2013 = New System.Windows.Forms.Button()
        Me.txtDir2013 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.btnDirEdit2012 = New System.Windows.Forms.Button()
        Me.txtDir2012 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.chkUpdate2012 = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chkUpdate2000 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2001 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2002 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2003 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2004 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2005 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2006 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2007 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2008 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2009 = New System.Windows.Forms.CheckBox()
        Me.chkUpdate2010 = New System.Windows.Forms.CheckBox()
        Me.btnDirEdit2011 = New System.Windows.Forms.Button()
        Me.txtDir2011 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.btnDirEdit2010 = New System.Windows.Forms.Button()
        Me.txtDir2010 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.btnDirEdit2009 = New System.Windows.Forms.Button()
        Me.txtDir2009 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnDirEdit2008 = New System.Windows.Forms.Button()
        Me.txtDir2008 = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnDirEdit2007 = New System.Windows.Forms.Button()
        Me.txtDir2007 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnDirEdit2006 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtDir2006 = New System.Windows.Forms.TextBox()
        Me.btnDirEdit2005 = New System.Windows.Forms.Button()
        Me.txtDir2005 = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnDirEdit2000 = New System.Windows.Forms.Button()
        Me.txtDir2000 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnDirEdit2001 = New System.Windows.Forms.Button()
        Me.txtDir2001 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDirEdit2002 = New System.Windows.Forms.Button()
        Me.txtDir2002 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnDirEdit2003 = New System.Windows.Forms.Button()
        Me.txtDir2003 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnDirEdit2004 = New System.Windows.Forms.Button()
        Me.txtDir2004 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkUpdate2011 = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnAddTemplate = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lboxSelectFormat = New System.Windows.Forms.ListBox()
        Me.ContextMenuStripPaperFormat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkHistory = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rdoManual = New System.Windows.Forms.RadioButton()
        Me.rdoAuto = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdoIchitaro = New System.Windows.Forms.RadioButton()
        Me.rdoWord = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkOPutBikou = New System.Windows.Forms.CheckBox()
        Me.chkOPutBunrui = New System.Windows.Forms.CheckBox()
        Me.chkOPutJoken = New System.Windows.Forms.CheckBox()
        Me.chkOPutMemo = New System.Windows.Forms.CheckBox()
        Me.chkOPutNittei = New System.Windows.Forms.CheckBox()
        Me.chkOPutNendo = New System.Windows.Forms.CheckBox()
        Me.chkOPutFileNo = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rchJunjoSample = New System.Windows.Forms.RichTextBox()
        Me.picKaitouOnly = New System.Windows.Forms.PictureBox()
        Me.picMondaiOnly = New System.Windows.Forms.PictureBox()
        Me.picBetubetu = New System.Windows.Forms.PictureBox()
        Me.picKougo = New System.Windows.Forms.PictureBox()
        Me.rdoKaitouOnly = New System.Windows.Forms.RadioButton()
        Me.rdoMondaiOnly = New System.Windows.Forms.RadioButton()
        Me.rdoBetubetu = New System.Windows.Forms.RadioButton()
        Me.rdoKougo = New System.Windows.Forms.RadioButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.rdoNewBunrui = New System.Windows.Forms.RadioButton()
        Me.rdoOldBunrui = New System.Windows.Forms.RadioButton()
        Me.lblMaxSelect = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.rdoPreDspOFF = New System.Windows.Forms.RadioButton()
        Me.rdoPreDspON = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.chk2017 = New System.Windows.Forms.CheckBox()
        Me.chk2016 = New System.Windows.Forms.CheckBox()
        Me.chk2015 = New System.Windows.Forms.CheckBox()
        Me.chk2014 = New System.Windows.Forms.CheckBox()
        Me.chk2013 = New System.Windows.Forms.CheckBox()
        Me.chk2012 = New System.Windows.Forms.CheckBox()
        Me.chk2011 = New System.Windows.Forms.CheckBox()
        Me.chk2010 = New System.Windows.Forms.CheckBox()
        Me.chk2009 = New System.Windows.Forms.CheckBox()
        Me.chk2008 = New System.Windows.Forms.CheckBox()
        Me.chk2007 = New System.Windows.Forms.CheckBox()
        Me.chk2006 = New System.Windows.Forms.CheckBox()
        Me.chk2005 = New System.Windows.Forms.CheckBox()
        Me.chk2000 = New System.Windows.Forms.CheckBox()
        Me.chk2001 = New System.Windows.Forms.CheckBox()
        Me.chk2002 = New System.Windows.Forms.CheckBox()
        Me.chk2003 = New System.Windows.Forms.CheckBox()
        Me.chk2004 = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.rdoTargetNotAll = New System.Windows.Forms.RadioButton()
        Me.rdoTargetAll = New System.Windows.Forms.RadioButton()
        Me.gboxProxy = New System.Windows.Forms.GroupBox()
        Me.nudProxyPort = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtProxyURL = New System.Windows.Forms.TextBox()
        Me.chkUseProxy = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkUpdateFileTXT0 = New System.Windows.Forms.CheckBox()
        Me.chkUpdateFileTXT = New System.Windows.Forms.CheckBox()
        Me.chkUpdateFilePDF = New System.Windows.Forms.CheckBox()
        Me.chkUpdateFileIchitaro = New System.Windows.Forms.CheckBox()
        Me.chkUpdateFileWord = New System.Windows.Forms.CheckBox()
        Me.rdoUpdateFileManual = New System.Windows.Forms.RadioButton()
        Me.rdoUpdateFileParts = New System.Windows.Forms.RadioButton()
        Me.rdoUpdateFileAll = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.rdoUpdateMonth = New System.Windows.Forms.RadioButton()
        Me.rdoUpdateWeek = New System.Windows.Forms.RadioButton()
        Me.rdoUpdateDay = New System.Windows.Forms.RadioButton()
        Me.rdoUpdateManual = New System.Windows.Forms.RadioButton()
        Me.rdoUpdateAuto = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCan = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTipPaperFormat = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ContextMenuStripPaperFormat.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.picKaitouOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMondaiOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.gboxProxy.SuspendLayout()
        CType(Me.nudProxyPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(474, 500)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.chkUpdate2016)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2016)
        Me.TabPage1.Controls.Add(Me.txtDir2016)
        Me.TabPage1.Controls.Add(Me.Label36)
        Me.TabPage1.Controls.Add(Me.chkUpdate2017)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2017)
        Me.TabPage1.Controls.Add(Me.txtDir2017)
        Me.TabPage1.Controls.Add(Me.Label35)
        Me.TabPage1.Controls.Add(Me.chkUpdate2015)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2015)
        Me.TabPage1.Controls.Add(Me.txtDir2015)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.chkUpdate2014)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2014)
        Me.TabPage1.Controls.Add(Me.txtDir2014)
        Me.TabPage1.Controls.Add(Me.Label33)
        Me.TabPage1.Controls.Add(Me.chkUpdate2013)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2013)
        Me.TabPage1.Controls.Add(Me.txtDir2013)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2012)
        Me.TabPage1.Controls.Add(Me.txtDir2012)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.chkUpdate2012)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.chkUpdate2000)
        Me.TabPage1.Controls.Add(Me.chkUpdate2001)
        Me.TabPage1.Controls.Add(Me.chkUpdate2002)
        Me.TabPage1.Controls.Add(Me.chkUpdate2003)
        Me.TabPage1.Controls.Add(Me.chkUpdate2004)
        Me.TabPage1.Controls.Add(Me.chkUpdate2005)
        Me.TabPage1.Controls.Add(Me.chkUpdate2006)
        Me.TabPage1.Controls.Add(Me.chkUpdate2007)
        Me.TabPage1.Controls.Add(Me.chkUpdate2008)
        Me.TabPage1.Controls.Add(Me.chkUpdate2009)
        Me.TabPage1.Controls.Add(Me.chkUpdate2010)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2011)
        Me.TabPage1.Controls.Add(Me.txtDir2011)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2010)
        Me.TabPage1.Controls.Add(Me.txtDir2010)
        Me.TabPage1.Controls.Add(Me.Label23)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2009)
        Me.TabPage1.Controls.Add(Me.txtDir2009)
        Me.TabPage1.Controls.Add(Me.Label22)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2008)
        Me.TabPage1.Controls.Add(Me.txtDir2008)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2007)
        Me.TabPage1.Controls.Add(Me.txtDir2007)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2006)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.txtDir2006)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2005)
        Me.TabPage1.Controls.Add(Me.txtDir2005)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2000)
        Me.TabPage1.Controls.Add(Me.txtDir2000)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2001)
        Me.TabPage1.Controls.Add(Me.txtDir2001)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2002)
        Me.TabPage1.Controls.Add(Me.txtDir2002)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2003)
        Me.TabPage1.Controls.Add(Me.txtDir2003)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.btnDirEdit2004)
        Me.TabPage1.Controls.Add(Me.txtDir2004)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.chkUpdate2011)
        Me.TabPage1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(466, 474)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "ﾃﾞｰﾀﾌｫﾙﾀﾞ"
        '
        'chkUpdate2016
        '
        Me.chkUpdate2016.AutoSize = True
        Me.chkUpdate2016.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2016.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2016.Location = New System.Drawing.Point(435, 133)
        Me.chkUpdate2016.Name = "chkUpdate2016"
        Me.chkUpdate2016.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2016.TabIndex = 13
        Me.chkUpdate2016.Text = " "
        Me.chkUpdate2016.UseVisualStyleBackColor = True
        '
        'btnDirEdit2016
        '
        Me.btnDirEdit2016.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2016.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2016.Location = New System.Drawing.Point(376, 131)
        Me.btnDirEdit2016.Name = "btnDirEdit2016"
        Me.btnDirEdit2016.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2016.TabIndex = 12
        Me.btnDirEdit2016.Text = "変更"
        '
        'txtDir2016
        '
        Me.txtDir2016.Location = New System.Drawing.Point(82, 132)
        Me.txtDir2016.Name = "txtDir2016"
        Me.txtDir2016.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2016.TabIndex = 11
        '
        'Label36
        '
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.ForeColor = System.Drawing.Color.Blue
        Me.Label36.Location = New System.Drawing.Point(26, 135)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 16)
        Me.Label36.TabIndex = 10
        Me.Label36.Text = "Xam2016"
        '
        'chkUpdate2017
        '
        Me.chkUpdate2017.AutoSize = True
        Me.chkUpdate2017.Checked = True
        Me.chkUpdate2017.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdate2017.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2017.Enabled = False
        Me.chkUpdate2017.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2017.Location = New System.Drawing.Point(435, 113)
        Me.chkUpdate2017.Name = "chkUpdate2017"
        Me.chkUpdate2017.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2017.TabIndex = 9
        Me.chkUpdate2017.Text = " "
        Me.chkUpdate2017.UseVisualStyleBackColor = True
        '
        'btnDirEdit2017
        '
        Me.btnDirEdit2017.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2017.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2017.Location = New System.Drawing.Point(376, 111)
        Me.btnDirEdit2017.Name = "btnDirEdit2017"
        Me.btnDirEdit2017.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2017.TabIndex = 8
        Me.btnDirEdit2017.Text = "変更"
        '
        'txtDir2017
        '
        Me.txtDir2017.Location = New System.Drawing.Point(82, 112)
        Me.txtDir2017.Name = "txtDir2017"
        Me.txtDir2017.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2017.TabIndex = 7
        Me.txtDir2017.Text = "C:\LANRILOR\Xam2017\TestDoc_x"
        '
        'Label35
        '
        Me.Label35.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label35.ForeColor = System.Drawing.Color.Blue
        Me.Label35.Location = New System.Drawing.Point(26, 114)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(56, 16)
        Me.Label35.TabIndex = 6
        Me.Label35.Text = "Xam2017"
        '
        'chkUpdate2015
        '
        Me.chkUpdate2015.AutoSize = True
        Me.chkUpdate2015.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2015.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2015.Location = New System.Drawing.Point(435, 153)
        Me.chkUpdate2015.Name = "chkUpdate2015"
        Me.chkUpdate2015.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2015.TabIndex = 17
        Me.chkUpdate2015.Text = " "
        Me.chkUpdate2015.UseVisualStyleBackColor = True
        '
        'btnDirEdit2015
        '
        Me.btnDirEdit2015.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2015.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2015.Location = New System.Drawing.Point(376, 151)
        Me.btnDirEdit2015.Name = "btnDirEdit2015"
        Me.btnDirEdit2015.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2015.TabIndex = 16
        Me.btnDirEdit2015.Text = "変更"
        '
        'txtDir2015
        '
        Me.txtDir2015.Location = New System.Drawing.Point(82, 152)
        Me.txtDir2015.Name = "txtDir2015"
        Me.txtDir2015.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2015.TabIndex = 15
        '
        'Label34
        '
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.ForeColor = System.Drawing.Color.Blue
        Me.Label34.Location = New System.Drawing.Point(26, 155)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 16)
        Me.Label34.TabIndex = 14
        Me.Label34.Text = "Xam2015"
        '
        'chkUpdate2014
        '
        Me.chkUpdate2014.AutoSize = True
        Me.chkUpdate2014.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2014.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2014.Location = New System.Drawing.Point(435, 173)
        Me.chkUpdate2014.Name = "chkUpdate2014"
        Me.chkUpdate2014.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2014.TabIndex = 21
        Me.chkUpdate2014.Text = " "
        Me.chkUpdate2014.UseVisualStyleBackColor = True
        '
        'btnDirEdit2014
        '
        Me.btnDirEdit2014.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2014.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2014.Location = New System.Drawing.Point(376, 171)
        Me.btnDirEdit2014.Name = "btnDirEdit2014"
        Me.btnDirEdit2014.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2014.TabIndex = 20
        Me.btnDirEdit2014.Text = "変更"
        '
        'txtDir2014
        '
        Me.txtDir2014.Location = New System.Drawing.Point(82, 172)
        Me.txtDir2014.Name = "txtDir2014"
        Me.txtDir2014.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2014.TabIndex = 19
        '
        'Label33
        '
        Me.Label33.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label33.ForeColor = System.Drawing.Color.Blue
        Me.Label33.Location = New System.Drawing.Point(26, 175)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(56, 16)
        Me.Label33.TabIndex = 18
        Me.Label33.Text = "Xam2014"
        '
        'chkUpdate2013
        '
        Me.chkUpdate2013.AutoSize = True
        Me.chkUpdate2013.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2013.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2013.Location = New System.Drawing.Point(435, 193)
        Me.chkUpdate2013.Name = "chkUpdate2013"
        Me.chkUpdate2013.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2013.TabIndex = 25
        Me.chkUpdate2013.Text = " "
        Me.chkUpdate2013.UseVisualStyleBackColor = True
        '
        'btnDirEdit2013
        '
        Me.btnDirEdit2013.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2013.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2013.Location = New System.Drawing.Point(376, 191)
        Me.btnDirEdit2013.Name = "btnDirEdit2013"
        Me.btnDirEdit2013.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2013.TabIndex = 24
        Me.btnDirEdit2013.Text = "変更"
        '
        'txtDir2013
        '
        Me.txtDir2013.Location = New System.Drawing.Point(82, 192)
        Me.txtDir2013.Name = "txtDir2013"
        Me.txtDir2013.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2013.TabIndex = 23
        '
        'Label32
        '
        Me.Label32.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label32.ForeColor = System.Drawing.Color.Blue
        Me.Label32.Location = New System.Drawing.Point(26, 195)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(56, 16)
        Me.Label32.TabIndex = 22
        Me.Label32.Text = "Xam2013"
        '
        'btnDirEdit2012
        '
        Me.btnDirEdit2012.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2012.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2012.Location = New System.Drawing.Point(376, 211)
        Me.btnDirEdit2012.Name = "btnDirEdit2012"
        Me.btnDirEdit2012.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2012.TabIndex = 28
        Me.btnDirEdit2012.Text = "変更"
        '
        'txtDir2012
        '
        Me.txtDir2012.Location = New System.Drawing.Point(82, 212)
        Me.txtDir2012.Name = "txtDir2012"
        Me.txtDir2012.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2012.TabIndex = 27
        '
        'Label31
        '
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.ForeColor = System.Drawing.Color.Blue
        Me.Label31.Location = New System.Drawing.Point(26, 215)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(56, 16)
        Me.Label31.TabIndex = 26
        Me.Label31.Text = "Xam2012"
        '
        'chkUpdate2012
        '
        Me.chkUpdate2012.AutoSize = True
        Me.chkUpdate2012.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2012.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2012.Location = New System.Drawing.Point(435, 213)
        Me.chkUpdate2012.Name = "chkUpdate2012"
        Me.chkUpdate2012.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2012.TabIndex = 29
        Me.chkUpdate2012.Text = " "
        Me.chkUpdate2012.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label29.ForeColor = System.Drawing.Color.Green
        Me.Label29.Location = New System.Drawing.Point(97, 95)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(351, 16)
        Me.Label29.TabIndex = 5
        Me.Label29.Text = "※過年度のWebアップデートを行う場合はチェックを入れてください。↓"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkUpdate2000
        '
        Me.chkUpdate2000.AutoSize = True
        Me.chkUpdate2000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2000.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2000.Location = New System.Drawing.Point(435, 453)
        Me.chkUpdate2000.Name = "chkUpdate2000"
        Me.chkUpdate2000.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2000.TabIndex = 77
        Me.chkUpdate2000.Text = " "
        Me.chkUpdate2000.UseVisualStyleBackColor = True
        Me.chkUpdate2000.Visible = False
        '
        'chkUpdate2001
        '
        Me.chkUpdate2001.AutoSize = True
        Me.chkUpdate2001.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2001.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2001.Location = New System.Drawing.Point(435, 433)
        Me.chkUpdate2001.Name = "chkUpdate2001"
        Me.chkUpdate2001.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2001.TabIndex = 73
        Me.chkUpdate2001.Text = " "
        Me.chkUpdate2001.UseVisualStyleBackColor = True
        Me.chkUpdate2001.Visible = False
        '
        'chkUpdate2002
        '
        Me.chkUpdate2002.AutoSize = True
        Me.chkUpdate2002.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2002.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2002.Location = New System.Drawing.Point(435, 413)
        Me.chkUpdate2002.Name = "chkUpdate2002"
        Me.chkUpdate2002.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2002.TabIndex = 69
        Me.chkUpdate2002.Text = " "
        Me.chkUpdate2002.UseVisualStyleBackColor = True
        Me.chkUpdate2002.Visible = False
        '
        'chkUpdate2003
        '
        Me.chkUpdate2003.AutoSize = True
        Me.chkUpdate2003.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2003.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2003.Location = New System.Drawing.Point(435, 393)
        Me.chkUpdate2003.Name = "chkUpdate2003"
        Me.chkUpdate2003.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2003.TabIndex = 65
        Me.chkUpdate2003.Text = " "
        Me.chkUpdate2003.UseVisualStyleBackColor = True
        Me.chkUpdate2003.Visible = False
        '
        'chkUpdate2004
        '
        Me.chkUpdate2004.AutoSize = True
        Me.chkUpdate2004.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2004.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2004.Location = New System.Drawing.Point(435, 373)
        Me.chkUpdate2004.Name = "chkUpdate2004"
        Me.chkUpdate2004.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2004.TabIndex = 61
        Me.chkUpdate2004.Text = " "
        Me.chkUpdate2004.UseVisualStyleBackColor = True
        '
        'chkUpdate2005
        '
        Me.chkUpdate2005.AutoSize = True
        Me.chkUpdate2005.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2005.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2005.Location = New System.Drawing.Point(435, 353)
        Me.chkUpdate2005.Name = "chkUpdate2005"
        Me.chkUpdate2005.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2005.TabIndex = 57
        Me.chkUpdate2005.Text = " "
        Me.chkUpdate2005.UseVisualStyleBackColor = True
        '
        'chkUpdate2006
        '
        Me.chkUpdate2006.AutoSize = True
        Me.chkUpdate2006.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2006.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2006.Location = New System.Drawing.Point(435, 333)
        Me.chkUpdate2006.Name = "chkUpdate2006"
        Me.chkUpdate2006.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2006.TabIndex = 53
        Me.chkUpdate2006.Text = " "
        Me.chkUpdate2006.UseVisualStyleBackColor = True
        '
        'chkUpdate2007
        '
        Me.chkUpdate2007.AutoSize = True
        Me.chkUpdate2007.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2007.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2007.Location = New System.Drawing.Point(435, 313)
        Me.chkUpdate2007.Name = "chkUpdate2007"
        Me.chkUpdate2007.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2007.TabIndex = 49
        Me.chkUpdate2007.Text = " "
        Me.chkUpdate2007.UseVisualStyleBackColor = True
        '
        'chkUpdate2008
        '
        Me.chkUpdate2008.AutoSize = True
        Me.chkUpdate2008.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2008.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2008.Location = New System.Drawing.Point(435, 293)
        Me.chkUpdate2008.Name = "chkUpdate2008"
        Me.chkUpdate2008.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2008.TabIndex = 45
        Me.chkUpdate2008.Text = " "
        Me.chkUpdate2008.UseVisualStyleBackColor = True
        '
        'chkUpdate2009
        '
        Me.chkUpdate2009.AutoSize = True
        Me.chkUpdate2009.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2009.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2009.Location = New System.Drawing.Point(435, 273)
        Me.chkUpdate2009.Name = "chkUpdate2009"
        Me.chkUpdate2009.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2009.TabIndex = 41
        Me.chkUpdate2009.Text = " "
        Me.chkUpdate2009.UseVisualStyleBackColor = True
        '
        'chkUpdate2010
        '
        Me.chkUpdate2010.AutoSize = True
        Me.chkUpdate2010.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2010.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2010.Location = New System.Drawing.Point(435, 253)
        Me.chkUpdate2010.Name = "chkUpdate2010"
        Me.chkUpdate2010.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2010.TabIndex = 37
        Me.chkUpdate2010.Text = " "
        Me.chkUpdate2010.UseVisualStyleBackColor = True
        '
        'btnDirEdit2011
        '
        Me.btnDirEdit2011.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2011.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2011.Location = New System.Drawing.Point(376, 231)
        Me.btnDirEdit2011.Name = "btnDirEdit2011"
        Me.btnDirEdit2011.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2011.TabIndex = 32
        Me.btnDirEdit2011.Text = "変更"
        '
        'txtDir2011
        '
        Me.txtDir2011.Location = New System.Drawing.Point(82, 232)
        Me.txtDir2011.Name = "txtDir2011"
        Me.txtDir2011.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2011.TabIndex = 31
        '
        'Label28
        '
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.ForeColor = System.Drawing.Color.Blue
        Me.Label28.Location = New System.Drawing.Point(26, 235)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(56, 16)
        Me.Label28.TabIndex = 30
        Me.Label28.Text = "Xam2011"
        '
        'btnDirEdit2010
        '
        Me.btnDirEdit2010.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2010.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2010.Location = New System.Drawing.Point(376, 251)
        Me.btnDirEdit2010.Name = "btnDirEdit2010"
        Me.btnDirEdit2010.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2010.TabIndex = 36
        Me.btnDirEdit2010.Text = "変更"
        '
        'txtDir2010
        '
        Me.txtDir2010.Location = New System.Drawing.Point(82, 252)
        Me.txtDir2010.Name = "txtDir2010"
        Me.txtDir2010.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2010.TabIndex = 35
        '
        'Label23
        '
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Location = New System.Drawing.Point(26, 255)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 16)
        Me.Label23.TabIndex = 34
        Me.Label23.Text = "Xam2010"
        '
        'btnDirEdit2009
        '
        Me.btnDirEdit2009.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2009.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2009.Location = New System.Drawing.Point(376, 271)
        Me.btnDirEdit2009.Name = "btnDirEdit2009"
        Me.btnDirEdit2009.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2009.TabIndex = 40
        Me.btnDirEdit2009.Text = "変更"
        '
        'txtDir2009
        '
        Me.txtDir2009.Location = New System.Drawing.Point(82, 272)
        Me.txtDir2009.Name = "txtDir2009"
        Me.txtDir2009.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2009.TabIndex = 39
        '
        'Label22
        '
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(26, 275)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 38
        Me.Label22.Text = "Xam2009"
        '
        'btnDirEdit2008
        '
        Me.btnDirEdit2008.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2008.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2008.Location = New System.Drawing.Point(376, 291)
        Me.btnDirEdit2008.Name = "btnDirEdit2008"
        Me.btnDirEdit2008.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2008.TabIndex = 44
        Me.btnDirEdit2008.Text = "変更"
        '
        'txtDir2008
        '
        Me.txtDir2008.Location = New System.Drawing.Point(82, 292)
        Me.txtDir2008.Name = "txtDir2008"
        Me.txtDir2008.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2008.TabIndex = 43
        '
        'Label21
        '
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.ForeColor = System.Drawing.Color.Blue
        Me.Label21.Location = New System.Drawing.Point(26, 295)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 16)
        Me.Label21.TabIndex = 42
        Me.Label21.Text = "Xam2008"
        '
        'btnDirEdit2007
        '
        Me.btnDirEdit2007.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2007.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2007.Location = New System.Drawing.Point(376, 311)
        Me.btnDirEdit2007.Name = "btnDirEdit2007"
        Me.btnDirEdit2007.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2007.TabIndex = 48
        Me.btnDirEdit2007.Text = "変更"
        '
        'txtDir2007
        '
        Me.txtDir2007.Location = New System.Drawing.Point(82, 312)
        Me.txtDir2007.Name = "txtDir2007"
        Me.txtDir2007.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2007.TabIndex = 47
        '
        'Label19
        '
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Location = New System.Drawing.Point(26, 315)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 16)
        Me.Label19.TabIndex = 46
        Me.Label19.Text = "Xam2007"
        '
        'btnDirEdit2006
        '
        Me.btnDirEdit2006.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2006.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2006.Location = New System.Drawing.Point(376, 331)
        Me.btnDirEdit2006.Name = "btnDirEdit2006"
        Me.btnDirEdit2006.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2006.TabIndex = 52
        Me.btnDirEdit2006.Text = "変更"
        '
        'Label18
        '
        Me.Label18.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Location = New System.Drawing.Point(26, 335)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 16)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Xam2006"
        '
        'txtDir2006
        '
        Me.txtDir2006.Location = New System.Drawing.Point(82, 332)
        Me.txtDir2006.Name = "txtDir2006"
        Me.txtDir2006.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2006.TabIndex = 51
        '
        'btnDirEdit2005
        '
        Me.btnDirEdit2005.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2005.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2005.Location = New System.Drawing.Point(376, 351)
        Me.btnDirEdit2005.Name = "btnDirEdit2005"
        Me.btnDirEdit2005.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2005.TabIndex = 56
        Me.btnDirEdit2005.Text = "変更"
        '
        'txtDir2005
        '
        Me.txtDir2005.Location = New System.Drawing.Point(82, 352)
        Me.txtDir2005.Name = "txtDir2005"
        Me.txtDir2005.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2005.TabIndex = 55
        '
        'Label17
        '
        Me.Label17.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Location = New System.Drawing.Point(26, 355)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(56, 16)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "Xam2005"
        '
        'btnDirEdit2000
        '
        Me.btnDirEdit2000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2000.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2000.Location = New System.Drawing.Point(376, 451)
        Me.btnDirEdit2000.Name = "btnDirEdit2000"
        Me.btnDirEdit2000.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2000.TabIndex = 76
        Me.btnDirEdit2000.Text = "変更"
        '
        'txtDir2000
        '
        Me.txtDir2000.Location = New System.Drawing.Point(82, 452)
        Me.txtDir2000.Name = "txtDir2000"
        Me.txtDir2000.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2000.TabIndex = 75
        '
        'Label16
        '
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.ForeColor = System.Drawing.Color.Blue
        Me.Label16.Location = New System.Drawing.Point(26, 455)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(56, 16)
        Me.Label16.TabIndex = 74
        Me.Label16.Text = "Xam2000"
        '
        'btnDirEdit2001
        '
        Me.btnDirEdit2001.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2001.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2001.Location = New System.Drawing.Point(376, 431)
        Me.btnDirEdit2001.Name = "btnDirEdit2001"
        Me.btnDirEdit2001.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2001.TabIndex = 72
        Me.btnDirEdit2001.Text = "変更"
        '
        'txtDir2001
        '
        Me.txtDir2001.Location = New System.Drawing.Point(82, 432)
        Me.txtDir2001.Name = "txtDir2001"
        Me.txtDir2001.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2001.TabIndex = 71
        '
        'Label9
        '
        Me.Label9.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Location = New System.Drawing.Point(26, 435)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "Xam2001"
        '
        'btnDirEdit2002
        '
        Me.btnDirEdit2002.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2002.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2002.Location = New System.Drawing.Point(376, 411)
        Me.btnDirEdit2002.Name = "btnDirEdit2002"
        Me.btnDirEdit2002.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2002.TabIndex = 68
        Me.btnDirEdit2002.Text = "変更"
        '
        'txtDir2002
        '
        Me.txtDir2002.Location = New System.Drawing.Point(82, 412)
        Me.txtDir2002.Name = "txtDir2002"
        Me.txtDir2002.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2002.TabIndex = 67
        '
        'Label8
        '
        Me.Label8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(26, 415)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 66
        Me.Label8.Text = "Xam2002"
        '
        'btnDirEdit2003
        '
        Me.btnDirEdit2003.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2003.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2003.Location = New System.Drawing.Point(376, 391)
        Me.btnDirEdit2003.Name = "btnDirEdit2003"
        Me.btnDirEdit2003.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2003.TabIndex = 64
        Me.btnDirEdit2003.Text = "変更"
        '
        'txtDir2003
        '
        Me.txtDir2003.Location = New System.Drawing.Point(82, 392)
        Me.txtDir2003.Name = "txtDir2003"
        Me.txtDir2003.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2003.TabIndex = 63
        '
        'Label7
        '
        Me.Label7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(26, 395)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 16)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "Xam2003"
        '
        'btnDirEdit2004
        '
        Me.btnDirEdit2004.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDirEdit2004.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDirEdit2004.Location = New System.Drawing.Point(376, 371)
        Me.btnDirEdit2004.Name = "btnDirEdit2004"
        Me.btnDirEdit2004.Size = New System.Drawing.Size(48, 20)
        Me.btnDirEdit2004.TabIndex = 60
        Me.btnDirEdit2004.Text = "変更"
        '
        'txtDir2004
        '
        Me.txtDir2004.Location = New System.Drawing.Point(82, 372)
        Me.txtDir2004.Name = "txtDir2004"
        Me.txtDir2004.Size = New System.Drawing.Size(288, 19)
        Me.txtDir2004.TabIndex = 59
        '
        'Label6
        '
        Me.Label6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(26, 375)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 16)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Xam2004"
        '
        'Label5
        '
        Me.Label5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label5.Location = New System.Drawing.Point(24, 79)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(400, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "※むやみに設定変更を行うとﾃﾞｰﾀ参照ができなくなりますのでご注意ください。"
        '
        'Label4
        '
        Me.Label4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label4.Location = New System.Drawing.Point(24, 63)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(400, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "※手動コピー&設定も可能です。詳細はPDFﾏﾆｭｱﾙや操作方法をご覧ください。"
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(40, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(344, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "・Xam2017以外のﾃﾞｰﾀも同時にﾃｽﾄ作成、編集が可能になります。"
        '
        'Label2
        '
        Me.Label2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label2.Location = New System.Drawing.Point(40, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(360, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "・CD-ROMを必要としません。問題データの書き換えも可能になります。"
        '
        'Label1
        '
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(24, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(376, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "[問題ﾃﾞｰﾀのインストール]を実行すると次のようなご利用が可能になります。"
        '
        'chkUpdate2011
        '
        Me.chkUpdate2011.AutoSize = True
        Me.chkUpdate2011.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdate2011.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdate2011.Location = New System.Drawing.Point(435, 233)
        Me.chkUpdate2011.Name = "chkUpdate2011"
        Me.chkUpdate2011.Size = New System.Drawing.Size(34, 17)
        Me.chkUpdate2011.TabIndex = 33
        Me.chkUpdate2011.Text = " "
        Me.chkUpdate2011.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(466, 474)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ﾜｰﾌﾟﾛ･ﾃｽﾄ作成"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnAddTemplate)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.lboxSelectFormat)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(232, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(192, 288)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "用紙サイズ・用紙方向"
        '
        'btnAddTemplate
        '
        Me.btnAddTemplate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAddTemplate.Location = New System.Drawing.Point(26, 196)
        Me.btnAddTemplate.Name = "btnAddTemplate"
        Me.btnAddTemplate.Size = New System.Drawing.Size(142, 23)
        Me.btnAddTemplate.TabIndex = 2
        Me.btnAddTemplate.Text = "ﾃﾝﾌﾟﾚｰﾄ追加"
        Me.btnAddTemplate.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(11, 229)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(174, 48)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "リスト内にドラッグ＆ドロップするだけで簡単にオリジナルのテストテンプレートが追加で" & _
    "きます。"
        '
        'lboxSelectFormat
        '
        Me.lboxSelectFormat.AllowDrop = True
        Me.lboxSelectFormat.ContextMenuStrip = Me.ContextMenuStripPaperFormat
        Me.lboxSelectFormat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lboxSelectFormat.ItemHeight = 12
        Me.lboxSelectFormat.Items.AddRange(New Object() {"A4横段組.dot", "A4縦.dot", "A4縦段組.dot", "B4横.dot", "B4横段組.dot", "B4縦.dot", "B4縦段組.dot", "B5横.dot", "B5縦.dot"})
        Me.lboxSelectFormat.Location = New System.Drawing.Point(24, 36)
        Me.lboxSelectFormat.Name = "lboxSelectFormat"
        Me.lboxSelectFormat.Size = New System.Drawing.Size(144, 148)
        Me.lboxSelectFormat.TabIndex = 1
        '
        'ContextMenuStripPaperFormat
        '
        Me.ContextMenuStripPaperFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemDelete})
        Me.ContextMenuStripPaperFormat.Name = "ContextMenuStripPaperFormat"
        Me.ContextMenuStripPaperFormat.Size = New System.Drawing.Size(233, 26)
        '
        'ToolStripMenuItemDelete
        '
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        Me.ToolStripMenuItemDelete.Size = New System.Drawing.Size(232, 22)
        Me.ToolStripMenuItemDelete.Text = "このテンプレートを削除する"
        '
        'Label10
        '
        Me.Label10.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(24, 20)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "ﾃｽﾄﾃﾝﾌﾟﾚｰﾄ"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkHistory)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(24, 208)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(176, 56)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "ヒストリー設定"
        '
        'chkHistory
        '
        Me.chkHistory.Checked = True
        Me.chkHistory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHistory.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHistory.Location = New System.Drawing.Point(16, 24)
        Me.chkHistory.Name = "chkHistory"
        Me.chkHistory.Size = New System.Drawing.Size(112, 16)
        Me.chkHistory.TabIndex = 0
        Me.chkHistory.Text = "ヒストリーに記録"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rdoManual)
        Me.GroupBox2.Controls.Add(Me.rdoAuto)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(24, 112)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 80)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "テスト作成オプション"
        '
        'rdoManual
        '
        Me.rdoManual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoManual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoManual.Location = New System.Drawing.Point(16, 48)
        Me.rdoManual.Name = "rdoManual"
        Me.rdoManual.Size = New System.Drawing.Size(144, 16)
        Me.rdoManual.TabIndex = 1
        Me.rdoManual.Text = "１問ずつ問い合わせ"
        '
        'rdoAuto
        '
        Me.rdoAuto.Checked = True
        Me.rdoAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoAuto.Location = New System.Drawing.Point(16, 24)
        Me.rdoAuto.Name = "rdoAuto"
        Me.rdoAuto.Size = New System.Drawing.Size(144, 16)
        Me.rdoAuto.TabIndex = 0
        Me.rdoAuto.TabStop = True
        Me.rdoAuto.Text = "自動作成(標準)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdoIchitaro)
        Me.GroupBox1.Controls.Add(Me.rdoWord)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(176, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "使用するワープロソフト"
        '
        'rdoIchitaro
        '
        Me.rdoIchitaro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoIchitaro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoIchitaro.Location = New System.Drawing.Point(16, 48)
        Me.rdoIchitaro.Name = "rdoIchitaro"
        Me.rdoIchitaro.Size = New System.Drawing.Size(144, 16)
        Me.rdoIchitaro.TabIndex = 1
        Me.rdoIchitaro.Text = "一太郎 10以上"
        '
        'rdoWord
        '
        Me.rdoWord.Checked = True
        Me.rdoWord.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoWord.Location = New System.Drawing.Point(16, 24)
        Me.rdoWord.Name = "rdoWord"
        Me.rdoWord.Size = New System.Drawing.Size(144, 16)
        Me.rdoWord.TabIndex = 0
        Me.rdoWord.TabStop = True
        Me.rdoWord.Text = "MS-Word 97以上"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        Me.TabPage3.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(466, 474)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "ﾃｽﾄ作成詳細"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.chkOPutBikou)
        Me.GroupBox6.Controls.Add(Me.chkOPutBunrui)
        Me.GroupBox6.Controls.Add(Me.chkOPutJoken)
        Me.GroupBox6.Controls.Add(Me.chkOPutMemo)
        Me.GroupBox6.Controls.Add(Me.chkOPutNittei)
        Me.GroupBox6.Controls.Add(Me.chkOPutNendo)
        Me.GroupBox6.Controls.Add(Me.chkOPutFileNo)
        Me.GroupBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox6.Location = New System.Drawing.Point(240, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(208, 240)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "解答用紙への出力情報"
        '
        'Label12
        '
        Me.Label12.Enabled = False
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.ForeColor = System.Drawing.Color.Green
        Me.Label12.Location = New System.Drawing.Point(16, 208)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(176, 16)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "次の問題選択から有効になります。"
        Me.Label12.Visible = False
        '
        'chkOPutBikou
        '
        Me.chkOPutBikou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutBikou.Enabled = False
        Me.chkOPutBikou.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutBikou.Location = New System.Drawing.Point(16, 176)
        Me.chkOPutBikou.Name = "chkOPutBikou"
        Me.chkOPutBikou.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutBikou.TabIndex = 6
        Me.chkOPutBikou.Text = "備考"
        Me.chkOPutBikou.Visible = False
        '
        'chkOPutBunrui
        '
        Me.chkOPutBunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutBunrui.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutBunrui.Location = New System.Drawing.Point(16, 152)
        Me.chkOPutBunrui.Name = "chkOPutBunrui"
        Me.chkOPutBunrui.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutBunrui.TabIndex = 5
        Me.chkOPutBunrui.Text = "分類１～８"
        '
        'chkOPutJoken
        '
        Me.chkOPutJoken.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutJoken.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutJoken.Location = New System.Drawing.Point(16, 128)
        Me.chkOPutJoken.Name = "chkOPutJoken"
        Me.chkOPutJoken.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutJoken.TabIndex = 4
        Me.chkOPutJoken.Text = "検索条件"
        '
        'chkOPutMemo
        '
        Me.chkOPutMemo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutMemo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutMemo.Location = New System.Drawing.Point(16, 104)
        Me.chkOPutMemo.Name = "chkOPutMemo"
        Me.chkOPutMemo.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutMemo.TabIndex = 3
        Me.chkOPutMemo.Text = "メモ"
        '
        'chkOPutNittei
        '
        Me.chkOPutNittei.Checked = True
        Me.chkOPutNittei.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOPutNittei.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutNittei.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutNittei.Location = New System.Drawing.Point(16, 80)
        Me.chkOPutNittei.Name = "chkOPutNittei"
        Me.chkOPutNittei.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutNittei.TabIndex = 2
        Me.chkOPutNittei.Text = "日程・学部・学科"
        '
        'chkOPutNendo
        '
        Me.chkOPutNendo.Checked = True
        Me.chkOPutNendo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOPutNendo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutNendo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutNendo.Location = New System.Drawing.Point(16, 56)
        Me.chkOPutNendo.Name = "chkOPutNendo"
        Me.chkOPutNendo.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutNendo.TabIndex = 1
        Me.chkOPutNendo.Text = "年度"
        '
        'chkOPutFileNo
        '
        Me.chkOPutFileNo.Checked = True
        Me.chkOPutFileNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOPutFileNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkOPutFileNo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOPutFileNo.Location = New System.Drawing.Point(16, 32)
        Me.chkOPutFileNo.Name = "chkOPutFileNo"
        Me.chkOPutFileNo.Size = New System.Drawing.Size(136, 16)
        Me.chkOPutFileNo.TabIndex = 0
        Me.chkOPutFileNo.Text = "FileNo"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rchJunjoSample)
        Me.GroupBox5.Controls.Add(Me.picKaitouOnly)
        Me.GroupBox5.Controls.Add(Me.picMondaiOnly)
        Me.GroupBox5.Controls.Add(Me.picBetubetu)
        Me.GroupBox5.Controls.Add(Me.picKougo)
        Me.GroupBox5.Controls.Add(Me.rdoKaitouOnly)
        Me.GroupBox5.Controls.Add(Me.rdoMondaiOnly)
        Me.GroupBox5.Controls.Add(Me.rdoBetubetu)
        Me.GroupBox5.Controls.Add(Me.rdoKougo)
        Me.GroupBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox5.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(216, 240)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "問題・解答の順序"
        '
        'rchJunjoSample
        '
        Me.rchJunjoSample.BackColor = System.Drawing.SystemColors.Window
        Me.rchJunjoSample.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rchJunjoSample.Cursor = System.Windows.Forms.Cursors.Default
        Me.rchJunjoSample.Location = New System.Drawing.Point(120, 56)
        Me.rchJunjoSample.Name = "rchJunjoSample"
        Me.rchJunjoSample.ReadOnly = True
        Me.rchJunjoSample.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rchJunjoSample.Size = New System.Drawing.Size(80, 148)
        Me.rchJunjoSample.TabIndex = 4
        Me.rchJunjoSample.Text = ""
        '
        'picKaitouOnly
        '
        Me.picKaitouOnly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKaitouOnly.Image = CType(resources.GetObject("picKaitouOnly.Image"), System.Drawing.Image)
        Me.picKaitouOnly.Location = New System.Drawing.Point(40, 192)
        Me.picKaitouOnly.Name = "picKaitouOnly"
        Me.picKaitouOnly.Size = New System.Drawing.Size(33, 33)
        Me.picKaitouOnly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picKaitouOnly.TabIndex = 7
        Me.picKaitouOnly.TabStop = False
        '
        'picMondaiOnly
        '
        Me.picMondaiOnly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMondaiOnly.Image = CType(resources.GetObject("picMondaiOnly.Image"), System.Drawing.Image)
        Me.picMondaiOnly.Location = New System.Drawing.Point(40, 144)
        Me.picMondaiOnly.Name = "picMondaiOnly"
        Me.picMondaiOnly.Size = New System.Drawing.Size(33, 33)
        Me.picMondaiOnly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picMondaiOnly.TabIndex = 6
        Me.picMondaiOnly.TabStop = False
        '
        'picBetubetu
        '
        Me.picBetubetu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picBetubetu.Image = CType(resources.GetObject("picBetubetu.Image"), System.Drawing.Image)
        Me.picBetubetu.Location = New System.Drawing.Point(40, 88)
        Me.picBetubetu.Name = "picBetubetu"
        Me.picBetubetu.Size = New System.Drawing.Size(62, 41)
        Me.picBetubetu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picBetubetu.TabIndex = 5
        Me.picBetubetu.TabStop = False
        '
        'picKougo
        '
        Me.picKougo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picKougo.Image = CType(resources.GetObject("picKougo.Image"), System.Drawing.Image)
        Me.picKougo.Location = New System.Drawing.Point(40, 32)
        Me.picKougo.Name = "picKougo"
        Me.picKougo.Size = New System.Drawing.Size(62, 41)
        Me.picKougo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picKougo.TabIndex = 4
        Me.picKougo.TabStop = False
        '
        'rdoKaitouOnly
        '
        Me.rdoKaitouOnly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoKaitouOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoKaitouOnly.Location = New System.Drawing.Point(16, 200)
        Me.rdoKaitouOnly.Name = "rdoKaitouOnly"
        Me.rdoKaitouOnly.Size = New System.Drawing.Size(32, 16)
        Me.rdoKaitouOnly.TabIndex = 3
        '
        'rdoMondaiOnly
        '
        Me.rdoMondaiOnly.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoMondaiOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoMondaiOnly.Location = New System.Drawing.Point(16, 152)
        Me.rdoMondaiOnly.Name = "rdoMondaiOnly"
        Me.rdoMondaiOnly.Size = New System.Drawing.Size(32, 16)
        Me.rdoMondaiOnly.TabIndex = 2
        '
        'rdoBetubetu
        '
        Me.rdoBetubetu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoBetubetu.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoBetubetu.Location = New System.Drawing.Point(16, 96)
        Me.rdoBetubetu.Name = "rdoBetubetu"
        Me.rdoBetubetu.Size = New System.Drawing.Size(32, 16)
        Me.rdoBetubetu.TabIndex = 1
        '
        'rdoKougo
        '
        Me.rdoKougo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoKougo.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoKougo.Location = New System.Drawing.Point(16, 40)
        Me.rdoKougo.Name = "rdoKougo"
        Me.rdoKougo.Size = New System.Drawing.Size(32, 16)
        Me.rdoKougo.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox12)
        Me.TabPage4.Controls.Add(Me.lblMaxSelect)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.GroupBox8)
        Me.TabPage4.Controls.Add(Me.Label13)
        Me.TabPage4.Controls.Add(Me.GroupBox7)
        Me.TabPage4.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(466, 474)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "検索"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.rdoNewBunrui)
        Me.GroupBox12.Controls.Add(Me.rdoOldBunrui)
        Me.GroupBox12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox12.Location = New System.Drawing.Point(242, 16)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(165, 80)
        Me.GroupBox12.TabIndex = 1
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "問題内容の検索"
        '
        'rdoNewBunrui
        '
        Me.rdoNewBunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoNewBunrui.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoNewBunrui.Location = New System.Drawing.Point(19, 48)
        Me.rdoNewBunrui.Name = "rdoNewBunrui"
        Me.rdoNewBunrui.Size = New System.Drawing.Size(116, 16)
        Me.rdoNewBunrui.TabIndex = 1
        Me.rdoNewBunrui.Text = "新課程による分類"
        '
        'rdoOldBunrui
        '
        Me.rdoOldBunrui.Checked = True
        Me.rdoOldBunrui.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoOldBunrui.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoOldBunrui.Location = New System.Drawing.Point(19, 24)
        Me.rdoOldBunrui.Name = "rdoOldBunrui"
        Me.rdoOldBunrui.Size = New System.Drawing.Size(116, 16)
        Me.rdoOldBunrui.TabIndex = 0
        Me.rdoOldBunrui.TabStop = True
        Me.rdoOldBunrui.Text = "旧課程による分類"
        '
        'lblMaxSelect
        '
        Me.lblMaxSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblMaxSelect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMaxSelect.Location = New System.Drawing.Point(232, 202)
        Me.lblMaxSelect.Name = "lblMaxSelect"
        Me.lblMaxSelect.Size = New System.Drawing.Size(216, 40)
        Me.lblMaxSelect.TabIndex = 4
        Me.lblMaxSelect.Text = "検索対象とする年度は少ないほうが検索が早くなります。"
        '
        'Label15
        '
        Me.Label15.Enabled = False
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.ForeColor = System.Drawing.Color.Green
        Me.Label15.Location = New System.Drawing.Point(240, 388)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(208, 40)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "ここでの設定は次回プログラムを起動したときから有効となります。"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(232, 155)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(216, 40)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "また，検索対象とする問題内容も新課程か旧課程を選択できます。"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rdoPreDspOFF)
        Me.GroupBox8.Controls.Add(Me.rdoPreDspON)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox8.Location = New System.Drawing.Point(24, 388)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(192, 71)
        Me.GroupBox8.TabIndex = 5
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "問題簡易表示 , 全文検索"
        '
        'rdoPreDspOFF
        '
        Me.rdoPreDspOFF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoPreDspOFF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPreDspOFF.Location = New System.Drawing.Point(20, 46)
        Me.rdoPreDspOFF.Name = "rdoPreDspOFF"
        Me.rdoPreDspOFF.Size = New System.Drawing.Size(116, 16)
        Me.rdoPreDspOFF.TabIndex = 1
        Me.rdoPreDspOFF.Text = "無効"
        '
        'rdoPreDspON
        '
        Me.rdoPreDspON.Checked = True
        Me.rdoPreDspON.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoPreDspON.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoPreDspON.Location = New System.Drawing.Point(20, 22)
        Me.rdoPreDspON.Name = "rdoPreDspON"
        Me.rdoPreDspON.Size = New System.Drawing.Size(116, 16)
        Me.rdoPreDspON.TabIndex = 0
        Me.rdoPreDspON.TabStop = True
        Me.rdoPreDspON.Text = "有効(標準)"
        '
        'Label13
        '
        Me.Label13.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(232, 108)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(216, 40)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "起動時に検索リストに表示される年度を指定できます。"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.chk2017)
        Me.GroupBox7.Controls.Add(Me.chk2016)
        Me.GroupBox7.Controls.Add(Me.chk2015)
        Me.GroupBox7.Controls.Add(Me.chk2014)
        Me.GroupBox7.Controls.Add(Me.chk2013)
        Me.GroupBox7.Controls.Add(Me.chk2012)
        Me.GroupBox7.Controls.Add(Me.chk2011)
        Me.GroupBox7.Controls.Add(Me.chk2010)
        Me.GroupBox7.Controls.Add(Me.chk2009)
        Me.GroupBox7.Controls.Add(Me.chk2008)
        Me.GroupBox7.Controls.Add(Me.chk2007)
        Me.GroupBox7.Controls.Add(Me.chk2006)
        Me.GroupBox7.Controls.Add(Me.chk2005)
        Me.GroupBox7.Controls.Add(Me.chk2000)
        Me.GroupBox7.Controls.Add(Me.chk2001)
        Me.GroupBox7.Controls.Add(Me.chk2002)
        Me.GroupBox7.Controls.Add(Me.chk2003)
        Me.GroupBox7.Controls.Add(Me.chk2004)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Location = New System.Drawing.Point(24, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(192, 360)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "対象とする年度"
        '
        'chk2017
        '
        Me.chk2017.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2017.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2017.Location = New System.Drawing.Point(20, 27)
        Me.chk2017.Name = "chk2017"
        Me.chk2017.Size = New System.Drawing.Size(152, 16)
        Me.chk2017.TabIndex = 0
        Me.chk2017.Text = "2017年度(平成29年度)"
        '
        'chk2016
        '
        Me.chk2016.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2016.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2016.Location = New System.Drawing.Point(20, 45)
        Me.chk2016.Name = "chk2016"
        Me.chk2016.Size = New System.Drawing.Size(152, 16)
        Me.chk2016.TabIndex = 1
        Me.chk2016.Text = "2016年度(平成28年度)"
        '
        'chk2015
        '
        Me.chk2015.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2015.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2015.Location = New System.Drawing.Point(20, 63)
        Me.chk2015.Name = "chk2015"
        Me.chk2015.Size = New System.Drawing.Size(152, 16)
        Me.chk2015.TabIndex = 2
        Me.chk2015.Text = "2015年度(平成27年度)"
        '
        'chk2014
        '
        Me.chk2014.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2014.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2014.Location = New System.Drawing.Point(20, 81)
        Me.chk2014.Name = "chk2014"
        Me.chk2014.Size = New System.Drawing.Size(152, 16)
        Me.chk2014.TabIndex = 3
        Me.chk2014.Text = "2014年度(平成26年度)"
        '
        'chk2013
        '
        Me.chk2013.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2013.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2013.Location = New System.Drawing.Point(20, 99)
        Me.chk2013.Name = "chk2013"
        Me.chk2013.Size = New System.Drawing.Size(152, 16)
        Me.chk2013.TabIndex = 4
        Me.chk2013.Text = "2013年度(平成25年度)"
        '
        'chk2012
        '
        Me.chk2012.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2012.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2012.Location = New System.Drawing.Point(20, 117)
        Me.chk2012.Name = "chk2012"
        Me.chk2012.Size = New System.Drawing.Size(152, 16)
        Me.chk2012.TabIndex = 5
        Me.chk2012.Text = "2012年度(平成24年度)"
        '
        'chk2011
        '
        Me.chk2011.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2011.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2011.Location = New System.Drawing.Point(20, 135)
        Me.chk2011.Name = "chk2011"
        Me.chk2011.Size = New System.Drawing.Size(152, 16)
        Me.chk2011.TabIndex = 6
        Me.chk2011.Text = "2011年度(平成23年度)"
        '
        'chk2010
        '
        Me.chk2010.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2010.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2010.Location = New System.Drawing.Point(20, 153)
        Me.chk2010.Name = "chk2010"
        Me.chk2010.Size = New System.Drawing.Size(152, 16)
        Me.chk2010.TabIndex = 7
        Me.chk2010.Text = "2010年度(平成22年度)"
        '
        'chk2009
        '
        Me.chk2009.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2009.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2009.Location = New System.Drawing.Point(20, 171)
        Me.chk2009.Name = "chk2009"
        Me.chk2009.Size = New System.Drawing.Size(152, 16)
        Me.chk2009.TabIndex = 8
        Me.chk2009.Text = "2009年度(平成21年度)"
        '
        'chk2008
        '
        Me.chk2008.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2008.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2008.Location = New System.Drawing.Point(20, 189)
        Me.chk2008.Name = "chk2008"
        Me.chk2008.Size = New System.Drawing.Size(152, 16)
        Me.chk2008.TabIndex = 9
        Me.chk2008.Text = "2008年度(平成20年度)"
        '
        'chk2007
        '
        Me.chk2007.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2007.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2007.Location = New System.Drawing.Point(20, 207)
        Me.chk2007.Name = "chk2007"
        Me.chk2007.Size = New System.Drawing.Size(152, 16)
        Me.chk2007.TabIndex = 10
        Me.chk2007.Text = "2007年度(平成19年度)"
        '
        'chk2006
        '
        Me.chk2006.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2006.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2006.Location = New System.Drawing.Point(20, 225)
        Me.chk2006.Name = "chk2006"
        Me.chk2006.Size = New System.Drawing.Size(152, 16)
        Me.chk2006.TabIndex = 11
        Me.chk2006.Text = "2006年度(平成18年度)"
        '
        'chk2005
        '
        Me.chk2005.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2005.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2005.Location = New System.Drawing.Point(20, 243)
        Me.chk2005.Name = "chk2005"
        Me.chk2005.Size = New System.Drawing.Size(152, 16)
        Me.chk2005.TabIndex = 12
        Me.chk2005.Text = "2005年度(平成17年度)"
        '
        'chk2000
        '
        Me.chk2000.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2000.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2000.Location = New System.Drawing.Point(20, 333)
        Me.chk2000.Name = "chk2000"
        Me.chk2000.Size = New System.Drawing.Size(152, 16)
        Me.chk2000.TabIndex = 17
        Me.chk2000.Text = "2000年度(平成12年度)"
        '
        'chk2001
        '
        Me.chk2001.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2001.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2001.Location = New System.Drawing.Point(20, 315)
        Me.chk2001.Name = "chk2001"
        Me.chk2001.Size = New System.Drawing.Size(152, 16)
        Me.chk2001.TabIndex = 16
        Me.chk2001.Text = "2001年度(平成13年度)"
        '
        'chk2002
        '
        Me.chk2002.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2002.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2002.Location = New System.Drawing.Point(20, 297)
        Me.chk2002.Name = "chk2002"
        Me.chk2002.Size = New System.Drawing.Size(152, 16)
        Me.chk2002.TabIndex = 15
        Me.chk2002.Text = "2002年度(平成14年度)"
        '
        'chk2003
        '
        Me.chk2003.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2003.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2003.Location = New System.Drawing.Point(20, 279)
        Me.chk2003.Name = "chk2003"
        Me.chk2003.Size = New System.Drawing.Size(152, 16)
        Me.chk2003.TabIndex = 14
        Me.chk2003.Text = "2003年度(平成15年度)"
        '
        'chk2004
        '
        Me.chk2004.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chk2004.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chk2004.Location = New System.Drawing.Point(20, 261)
        Me.chk2004.Name = "chk2004"
        Me.chk2004.Size = New System.Drawing.Size(152, 16)
        Me.chk2004.TabIndex = 13
        Me.chk2004.Text = "2004年度(平成16年度)"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label30)
        Me.TabPage5.Controls.Add(Me.GroupBox11)
        Me.TabPage5.Controls.Add(Me.gboxProxy)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.GroupBox10)
        Me.TabPage5.Controls.Add(Me.GroupBox9)
        Me.TabPage5.Cursor = System.Windows.Forms.Cursors.Default
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(466, 474)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Webアップデート"
        '
        'Label30
        '
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.ForeColor = System.Drawing.Color.Green
        Me.Label30.Location = New System.Drawing.Point(95, 406)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(345, 16)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "過年度のアップデート設定は［データフォルダ］タブで行うことができます。"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label27)
        Me.GroupBox11.Controls.Add(Me.Label26)
        Me.GroupBox11.Controls.Add(Me.rdoTargetNotAll)
        Me.GroupBox11.Controls.Add(Me.rdoTargetAll)
        Me.GroupBox11.Location = New System.Drawing.Point(13, 142)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(130, 176)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "アップデート対象"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(32, 38)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 36)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "プログラム、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データベース、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "問題データ"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(32, 119)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(83, 24)
        Me.Label26.TabIndex = 3
        Me.Label26.Text = "プログラム、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "データベースのみ"
        '
        'rdoTargetNotAll
        '
        Me.rdoTargetNotAll.AutoSize = True
        Me.rdoTargetNotAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoTargetNotAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTargetNotAll.Location = New System.Drawing.Point(16, 98)
        Me.rdoTargetNotAll.Name = "rdoTargetNotAll"
        Me.rdoTargetNotAll.Size = New System.Drawing.Size(53, 17)
        Me.rdoTargetNotAll.TabIndex = 2
        Me.rdoTargetNotAll.Text = "一部"
        Me.rdoTargetNotAll.UseVisualStyleBackColor = True
        '
        'rdoTargetAll
        '
        Me.rdoTargetAll.AutoSize = True
        Me.rdoTargetAll.Checked = True
        Me.rdoTargetAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoTargetAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoTargetAll.Location = New System.Drawing.Point(16, 17)
        Me.rdoTargetAll.Name = "rdoTargetAll"
        Me.rdoTargetAll.Size = New System.Drawing.Size(53, 17)
        Me.rdoTargetAll.TabIndex = 0
        Me.rdoTargetAll.TabStop = True
        Me.rdoTargetAll.Text = "完全"
        Me.rdoTargetAll.UseVisualStyleBackColor = True
        '
        'gboxProxy
        '
        Me.gboxProxy.Controls.Add(Me.nudProxyPort)
        Me.gboxProxy.Controls.Add(Me.Label25)
        Me.gboxProxy.Controls.Add(Me.Label24)
        Me.gboxProxy.Controls.Add(Me.txtProxyURL)
        Me.gboxProxy.Controls.Add(Me.chkUseProxy)
        Me.gboxProxy.Location = New System.Drawing.Point(13, 324)
        Me.gboxProxy.Name = "gboxProxy"
        Me.gboxProxy.Size = New System.Drawing.Size(440, 68)
        Me.gboxProxy.TabIndex = 3
        Me.gboxProxy.TabStop = False
        Me.gboxProxy.Text = "プロキシサーバー設定"
        '
        'nudProxyPort
        '
        Me.nudProxyPort.Location = New System.Drawing.Point(375, 40)
        Me.nudProxyPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudProxyPort.Name = "nudProxyPort"
        Me.nudProxyPort.Size = New System.Drawing.Size(54, 19)
        Me.nudProxyPort.TabIndex = 4
        Me.nudProxyPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudProxyPort.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label25.Location = New System.Drawing.Point(334, 43)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 12)
        Me.Label25.TabIndex = 3
        Me.Label25.Text = "ポート："
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label24.Location = New System.Drawing.Point(14, 43)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(47, 12)
        Me.Label24.TabIndex = 1
        Me.Label24.Text = "アドレス："
        '
        'txtProxyURL
        '
        Me.txtProxyURL.Location = New System.Drawing.Point(64, 40)
        Me.txtProxyURL.MaxLength = 256
        Me.txtProxyURL.Name = "txtProxyURL"
        Me.txtProxyURL.Size = New System.Drawing.Size(260, 19)
        Me.txtProxyURL.TabIndex = 2
        '
        'chkUseProxy
        '
        Me.chkUseProxy.AutoSize = True
        Me.chkUseProxy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUseProxy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseProxy.Location = New System.Drawing.Point(16, 18)
        Me.chkUseProxy.Name = "chkUseProxy"
        Me.chkUseProxy.Size = New System.Drawing.Size(160, 17)
        Me.chkUseProxy.TabIndex = 0
        Me.chkUseProxy.Text = "プロキシサーバーを使用する"
        Me.chkUseProxy.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.ForeColor = System.Drawing.Color.Green
        Me.Label20.Location = New System.Drawing.Point(95, 424)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(345, 16)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "ここでの設定は次回プログラムを起動したときから有効となります。"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Panel2)
        Me.GroupBox10.Controls.Add(Me.rdoUpdateFileManual)
        Me.GroupBox10.Controls.Add(Me.rdoUpdateFileParts)
        Me.GroupBox10.Controls.Add(Me.rdoUpdateFileAll)
        Me.GroupBox10.Location = New System.Drawing.Point(149, 142)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(304, 176)
        Me.GroupBox10.TabIndex = 2
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "対象とする問題ファイル"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkUpdateFileTXT0)
        Me.Panel2.Controls.Add(Me.chkUpdateFileTXT)
        Me.Panel2.Controls.Add(Me.chkUpdateFilePDF)
        Me.Panel2.Controls.Add(Me.chkUpdateFileIchitaro)
        Me.Panel2.Controls.Add(Me.chkUpdateFileWord)
        Me.Panel2.Location = New System.Drawing.Point(32, 57)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(259, 92)
        Me.Panel2.TabIndex = 2
        '
        'chkUpdateFileTXT0
        '
        Me.chkUpdateFileTXT0.Checked = True
        Me.chkUpdateFileTXT0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateFileTXT0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdateFileTXT0.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdateFileTXT0.Location = New System.Drawing.Point(8, 70)
        Me.chkUpdateFileTXT0.Name = "chkUpdateFileTXT0"
        Me.chkUpdateFileTXT0.Size = New System.Drawing.Size(208, 16)
        Me.chkUpdateFileTXT0.TabIndex = 4
        Me.chkUpdateFileTXT0.Text = "TXT0    全問表示用テキストファイル"
        '
        'chkUpdateFileTXT
        '
        Me.chkUpdateFileTXT.Checked = True
        Me.chkUpdateFileTXT.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateFileTXT.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdateFileTXT.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdateFileTXT.Location = New System.Drawing.Point(8, 54)
        Me.chkUpdateFileTXT.Name = "chkUpdateFileTXT"
        Me.chkUpdateFileTXT.Size = New System.Drawing.Size(224, 16)
        Me.chkUpdateFileTXT.TabIndex = 3
        Me.chkUpdateFileTXT.Text = "TXT      問題プレビュー用テキストファイル"
        '
        'chkUpdateFilePDF
        '
        Me.chkUpdateFilePDF.Checked = True
        Me.chkUpdateFilePDF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateFilePDF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdateFilePDF.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdateFilePDF.Location = New System.Drawing.Point(8, 38)
        Me.chkUpdateFilePDF.Name = "chkUpdateFilePDF"
        Me.chkUpdateFilePDF.Size = New System.Drawing.Size(184, 16)
        Me.chkUpdateFilePDF.TabIndex = 2
        Me.chkUpdateFilePDF.Text = "PDF      問題原稿画像ファイル"
        '
        'chkUpdateFileIchitaro
        '
        Me.chkUpdateFileIchitaro.Checked = True
        Me.chkUpdateFileIchitaro.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateFileIchitaro.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdateFileIchitaro.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdateFileIchitaro.Location = New System.Drawing.Point(8, 22)
        Me.chkUpdateFileIchitaro.Name = "chkUpdateFileIchitaro"
        Me.chkUpdateFileIchitaro.Size = New System.Drawing.Size(160, 16)
        Me.chkUpdateFileIchitaro.TabIndex = 1
        Me.chkUpdateFileIchitaro.Text = "Ichitaro  一太郎ファイル"
        '
        'chkUpdateFileWord
        '
        Me.chkUpdateFileWord.Checked = True
        Me.chkUpdateFileWord.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUpdateFileWord.Cursor = System.Windows.Forms.Cursors.Hand
        Me.chkUpdateFileWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUpdateFileWord.Location = New System.Drawing.Point(8, 6)
        Me.chkUpdateFileWord.Name = "chkUpdateFileWord"
        Me.chkUpdateFileWord.Size = New System.Drawing.Size(160, 16)
        Me.chkUpdateFileWord.TabIndex = 0
        Me.chkUpdateFileWord.Text = "Word     MS-Wordファイル"
        '
        'rdoUpdateFileManual
        '
        Me.rdoUpdateFileManual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateFileManual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateFileManual.Location = New System.Drawing.Point(16, 153)
        Me.rdoUpdateFileManual.Name = "rdoUpdateFileManual"
        Me.rdoUpdateFileManual.Size = New System.Drawing.Size(72, 16)
        Me.rdoUpdateFileManual.TabIndex = 3
        Me.rdoUpdateFileManual.Text = "手動"
        '
        'rdoUpdateFileParts
        '
        Me.rdoUpdateFileParts.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateFileParts.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateFileParts.Location = New System.Drawing.Point(16, 41)
        Me.rdoUpdateFileParts.Name = "rdoUpdateFileParts"
        Me.rdoUpdateFileParts.Size = New System.Drawing.Size(72, 16)
        Me.rdoUpdateFileParts.TabIndex = 1
        Me.rdoUpdateFileParts.Text = "一部"
        '
        'rdoUpdateFileAll
        '
        Me.rdoUpdateFileAll.Checked = True
        Me.rdoUpdateFileAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateFileAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateFileAll.Location = New System.Drawing.Point(16, 19)
        Me.rdoUpdateFileAll.Name = "rdoUpdateFileAll"
        Me.rdoUpdateFileAll.Size = New System.Drawing.Size(88, 16)
        Me.rdoUpdateFileAll.TabIndex = 0
        Me.rdoUpdateFileAll.TabStop = True
        Me.rdoUpdateFileAll.Text = "全て（推奨）"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Panel1)
        Me.GroupBox9.Controls.Add(Me.rdoUpdateManual)
        Me.GroupBox9.Controls.Add(Me.rdoUpdateAuto)
        Me.GroupBox9.Location = New System.Drawing.Point(13, 16)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(440, 120)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "更新確認の方法"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.rdoUpdateMonth)
        Me.Panel1.Controls.Add(Me.rdoUpdateWeek)
        Me.Panel1.Controls.Add(Me.rdoUpdateDay)
        Me.Panel1.Location = New System.Drawing.Point(32, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(184, 60)
        Me.Panel1.TabIndex = 1
        '
        'rdoUpdateMonth
        '
        Me.rdoUpdateMonth.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateMonth.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateMonth.Location = New System.Drawing.Point(8, 38)
        Me.rdoUpdateMonth.Name = "rdoUpdateMonth"
        Me.rdoUpdateMonth.Size = New System.Drawing.Size(80, 16)
        Me.rdoUpdateMonth.TabIndex = 2
        Me.rdoUpdateMonth.Text = "1ヶ月に1度"
        '
        'rdoUpdateWeek
        '
        Me.rdoUpdateWeek.Checked = True
        Me.rdoUpdateWeek.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateWeek.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateWeek.Location = New System.Drawing.Point(8, 22)
        Me.rdoUpdateWeek.Name = "rdoUpdateWeek"
        Me.rdoUpdateWeek.Size = New System.Drawing.Size(80, 16)
        Me.rdoUpdateWeek.TabIndex = 1
        Me.rdoUpdateWeek.TabStop = True
        Me.rdoUpdateWeek.Text = "1週間に1度"
        '
        'rdoUpdateDay
        '
        Me.rdoUpdateDay.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateDay.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateDay.Location = New System.Drawing.Point(8, 6)
        Me.rdoUpdateDay.Name = "rdoUpdateDay"
        Me.rdoUpdateDay.Size = New System.Drawing.Size(80, 16)
        Me.rdoUpdateDay.TabIndex = 0
        Me.rdoUpdateDay.Text = "毎日"
        '
        'rdoUpdateManual
        '
        Me.rdoUpdateManual.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateManual.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateManual.Location = New System.Drawing.Point(16, 97)
        Me.rdoUpdateManual.Name = "rdoUpdateManual"
        Me.rdoUpdateManual.Size = New System.Drawing.Size(176, 16)
        Me.rdoUpdateManual.TabIndex = 2
        Me.rdoUpdateManual.Text = "アップデートの確認を手動で行う"
        '
        'rdoUpdateAuto
        '
        Me.rdoUpdateAuto.Checked = True
        Me.rdoUpdateAuto.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rdoUpdateAuto.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.rdoUpdateAuto.Location = New System.Drawing.Point(16, 17)
        Me.rdoUpdateAuto.Name = "rdoUpdateAuto"
        Me.rdoUpdateAuto.Size = New System.Drawing.Size(320, 16)
        Me.rdoUpdateAuto.TabIndex = 0
        Me.rdoUpdateAuto.TabStop = True
        Me.rdoUpdateAuto.Text = "起動時にアップデートの確認をし、更新がある場合は通知する"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(292, 506)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(72, 24)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'btnCan
        '
        Me.btnCan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCan.Location = New System.Drawing.Point(380, 506)
        Me.btnCan.Name = "btnCan"
        Me.btnCan.Size = New System.Drawing.Size(72, 24)
        Me.btnCan.TabIndex = 2
        Me.btnCan.Text = "ｷｬﾝｾﾙ"
        '
        'frmOption
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(474, 543)
        Me.Controls.Add(Me.btnCan)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOption"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "オプション"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ContextMenuStripPaperFormat.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.picKaitouOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMondaiOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBetubetu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picKougo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.gboxProxy.ResumeLayout(False)
        Me.gboxProxy.PerformLayout()
        CType(Me.nudProxyPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
