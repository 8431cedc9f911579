Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCan As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents btnDirEdit2000 As System.Windows.Forms.Button
    Friend WithEvents txtDir2000 As System.Windows.Forms.TextBox
    Friend WithEvents btnDirEdit2001 As System.Windows.Forms.Button
    Friend WithEvents txtDir2001 As System.Windows.Forms.TextBox
    Friend WithEvents btnDirEdit2002 As System.Windows.Forms.Button
    Friend WithEvents txtDir2002 As System.Windows.Forms.TextBox
    Friend WithEvents btnDirEdit2003 As System.Windows.Forms.Button
    Friend WithEvents txtDir2003 As System.Windows.Forms.TextBox
    Friend WithEvents btnDirEdit2004 As System.Windows.Forms.Button
    Friend WithEvents txtDir2004 As System.Windows.Forms.TextBox
    Friend WithEvents lboxSelectFormat As System.Windows.Forms.ListBox
    Friend WithEvents chkHistory As System.Windows.Forms.CheckBox
    Friend WithEvents rdoManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rdoIchitaro As System.Windows.Forms.RadioButton
    Friend WithEvents rdoWord As System.Windows.Forms.RadioButton
    Friend WithEvents chkOPutBikou As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPutBunrui As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPutJoken As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPutMemo As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPutNittei As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPutNendo As System.Windows.Forms.CheckBox
    Friend WithEvents chkOPutFileNo As System.Windows.Forms.CheckBox
    Friend WithEvents rdoKaitouOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMondaiOnly As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBetubetu As System.Windows.Forms.RadioButton
    Friend WithEvents rdoKougo As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPreDspOFF As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPreDspON As System.Windows.Forms.RadioButton
    Friend WithEvents chk2001 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2002 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2003 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2004 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2000 As System.Windows.Forms.CheckBox
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnDirEdit2005 As System.Windows.Forms.Button
    Friend WithEvents txtDir2005 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chk2005 As System.Windows.Forms.CheckBox
    Friend WithEvents picKougo As System.Windows.Forms.PictureBox
    Friend WithEvents picBetubetu As System.Windows.Forms.PictureBox
    Friend WithEvents picMondaiOnly As System.Windows.Forms.PictureBox
    Friend WithEvents picKaitouOnly As System.Windows.Forms.PictureBox
    Friend WithEvents rchJunjoSample As System.Windows.Forms.RichTextBox
    Friend WithEvents txtDir2006 As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents btnDirEdit2006 As System.Windows.Forms.Button
    Friend WithEvents chk2006 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents rdoUpdateAuto As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUpdateManual As System.Windows.Forms.RadioButton
    Friend WithEvents rdoUpdateWeek As System.Windows.Forms.RadioButton
#End Region

End Class
