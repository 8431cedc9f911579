Partial Class frmOption
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chk2015 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdate2017 As System.Windows.Forms.CheckBox
    Friend WithEvents btnDirEdit2017 As System.Windows.Forms.Button
    Friend WithEvents txtDir2017 As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chk2016 As System.Windows.Forms.CheckBox
    Friend WithEvents chkUpdate2016 As System.Windows.Forms.CheckBox
    Friend WithEvents btnDirEdit2016 As System.Windows.Forms.Button
    Friend WithEvents txtDir2016 As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents chk2017 As System.Windows.Forms.CheckBox
    Friend WithEvents chk2009 As System.Windows.Forms.CheckBox
End Class
