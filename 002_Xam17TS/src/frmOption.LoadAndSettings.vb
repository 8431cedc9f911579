' Ties the options form's folder, year, output, update, proxy and template controls into a
' SET_OPTION bundle, fills them through SetOption at load, and then locks controls by year and by
' user level. setObject is the one place that fills the bundle: DspReg pairs it with SetOption and
' PutReg pairs it with WriteRegistry, so reading and writing both cover the same set of controls.
' The other handlers keep the form consistent while it is open. Year checkboxes raise the shared
' pb_bChangeConfigFlag, radio buttons enable or disable dependent groups, folder buttons go
' through one FolderBrowserDialog, and the template list copies dropped template files into
' subfolders of strctMySubject.sInitTempDir before rebuilding itself. Change flags set by events
' during loading are cleared afterwards, so changes made while loading don't count.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class frmOption
    Inherits System.Windows.Forms.Form

#Region "frmOption_Load 画面起動時の処理"
    ''' <summary>
    ''' Load runs in this order: DspReg fills the controls, the change flags are reset, the
    ''' 2000–2005 year controls are locked, user-level restrictions are applied, and layout tweaks
    ''' come last. Each later step overrides what DspReg put in the controls, so a stored 2000–2005
    ''' year is always forced unchecked on screen.
    ''' </summary>
    Private Sub frmOption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DspReg()
        ' DspReg may set year checkboxes, and their CheckedChanged handlers raise
        ' pb_bChangeConfigFlag, so both flags are reset after loading rather than before.
        pb_bChangeConfigFlag = False
        pb_bChangeConfigFlag2 = False
        ' Snapshot of pb_sBunruiMode as of form load, taken after DspReg has run.
        pv_sBunruiModeBefore = pb_sBunruiMode

        '---2005年度は画面上から削除されました。
        '   18年度から戻り出題形式のみ変更可能です。
        txtDir2005.Enabled = False
        ' The 2000–2005 folder fields and browse buttons are disabled for every user, whatever
        ' sUserLevelWindows holds.
        btnDirEdit2005.Enabled = False
        txtDir2004.Enabled = False
        btnDirEdit2004.Enabled = False
        txtDir2003.Enabled = False
        btnDirEdit2003.Enabled = False
        txtDir2002.Enabled = False
        btnDirEdit2002.Enabled = False
        txtDir2001.Enabled = False
        btnDirEdit2001.Enabled = False
        txtDir2000.Enabled = False
        btnDirEdit2000.Enabled = False
        ' The two oldest update checkboxes are unchecked as well as disabled, so the form shows
        ' them unchecked whatever DspReg loaded.
        chkUpdate2005.Checked = False
        chkUpdate2005.Enabled = False
        chkUpdate2004.Checked = False
        chkUpdate2004.Enabled = False
        ' Setting Checked here can fire chk2005_CheckedChanged, which sets pb_bChangeConfigFlag, so
        ' the flags are cleared again below.
        chk2005.Checked = False
        chk2005.Enabled = False
        chk2004.Checked = False
        chk2004.Enabled = False
        chk2003.Checked = False
        chk2003.Enabled = False
        chk2002.Checked = False
        chk2002.Enabled = False
        chk2001.Checked = False
        chk2001.Enabled = False
        chk2000.Checked = False
        chk2000.Enabled = False
        pb_bChangeConfigFlag = False
        pb_bChangeConfigFlag2 = False

        ' LCase makes the level test case-insensitive, so "Normal" and "NORMAL" also match. A
        ' normal user can see every folder path but cannot edit any, cannot change update years
        ' and cannot touch gboxProxy. The same check recurs in TabControl1_SelectedIndexChanged
        ' and in both rdoTarget handlers, so a new level value affects all of them.
        If LCase(strctMySubject.sUserLevelWindows) = "normal" Then
            txtDir2017.Enabled = False
            txtDir2016.Enabled = False
            txtDir2015.Enabled = False
            txtDir2014.Enabled = False
            txtDir2013.Enabled = False
            txtDir2012.Enabled = False
            txtDir2011.Enabled = False
            txtDir2010.Enabled = False
            txtDir2009.Enabled = False
            txtDir2008.Enabled = False
            txtDir2007.Enabled = False
            txtDir2006.Enabled = False
            txtDir2005.Enabled = False
            txtDir2004.Enabled = False
            txtDir2003.Enabled = False
            txtDir2002.Enabled = False
            txtDir2001.Enabled = False
            txtDir2000.Enabled = False
            btnDirEdit2017.Enabled = False
            btnDirEdit2016.Enabled = False
            btnDirEdit2015.Enabled = False
            btnDirEdit2014.Enabled = False
            btnDirEdit2013.Enabled = False
            btnDirEdit2012.Enabled = False
            btnDirEdit2011.Enabled = False
            btnDirEdit2010.Enabled = False
            btnDirEdit2009.Enabled = False
            btnDirEdit2008.Enabled = False
            btnDirEdit2007.Enabled = False
            btnDirEdit2006.Enabled = False
            btnDirEdit2005.Enabled = False
            btnDirEdit2004.Enabled = False
            btnDirEdit2003.Enabled = False
            btnDirEdit2002.Enabled = False
            btnDirEdit2001.Enabled = False
            btnDirEdit2000.Enabled = False

            chkUpdate2016.Enabled = False
            chkUpdate2015.Enabled = False
            chkUpdate2014.Enabled = False
            chkUpdate2013.Enabled = False
            chkUpdate2012.Enabled = False
            chkUpdate2011.Enabled = False
            chkUpdate2010.Enabled = False
            chkUpdate2009.Enabled = False
            chkUpdate2008.Enabled = False
            chkUpdate2007.Enabled = False
            chkUpdate2006.Enabled = False
            chkUpdate2005.Enabled = False
            chkUpdate2004.Enabled = False

            gboxProxy.Enabled = False
        Else
            ' Only users whose level is not "normal" get SetShieldIconButton applied to the OK
            ' button, which receives the button's window handle.
            SetShieldIconButton(btnOK.Handle)
        End If

        'グループボックス１１　コメントは個人練習の場合は非表示にする。
        GroupBox12.Visible = False
        ' With GroupBox12 hidden, the two labels get fixed Top values of 32 and 79, in pixels
        ' within their container.
        Label13.Top = 32
        Label14.Top = 79
        ' The hint says that searching fewer years makes the search faster.
        Label14.Text = "検索対象とする年度は少ないほうが検索が早くなります。"

        lblMaxSelect.Visible = False

        'IchitaroAPIとWordProcessAPIが使用できない場合は、レイアウト関係項目を表示しない。
        '無効となっている項目をグループエリアごと無効--18.5.27(sun)
        If rdoWord.Enabled = False And rdoIchitaro.Enabled = False Then
            ' This runs only when both editor radio buttons are disabled. If either is enabled,
            ' for example rdoWord enabled and rdoIchitaro not, GroupBox1 stays usable.
            GroupBox1.Enabled = False
        End If
    End Sub
#End Region

#Region "DspReg レジストリ読込み処理"
    ''' <summary>
    ''' Builds a fresh SET_OPTION, points its fields at this form's controls through setObject, and
    ''' passes it to SetOption. The fields hold references to the live controls, not copies of their
    ''' values, so anything SetOption sets through them appears on the form directly.
    ''' </summary>
    Private Sub DspReg()
        Dim MyConfig As New SET_OPTION
        setObject(MyConfig)
        SetOption(MyConfig)
    End Sub
#End Region

#Region "PutReg レジストリ書込み処理"
    ''' <summary>
    ''' Mirror of DspReg. The same setObject call gathers the controls and WriteRegistry receives
    ''' them, so a control added to setObject is covered by both reading and writing. setObject has
    ''' to run first, because only after that call do the bundle's fields point at this form's
    ''' controls.
    ''' </summary>
    Private Sub PutReg()
        Dim MyConfig As New SET_OPTION

        setObject(MyConfig)

        '設定内容をレジストリに書き込む
        WriteRegistry(MyConfig)
    End Sub
#End Region

#Region "setObject クラス変数にデータセット"
    ''' <summary>
    ''' Copies references, not values, so every assigned field points at a control of this form and
    ''' the bundle only means something while those controls exist. Adding a setting means adding
    ''' the control and a line here; a field left unassigned keeps whatever the new SET_OPTION held.
    ''' The ranges are 2000–2017 for folder fields and year checkboxes and 2004–2016 for update
    ''' checkboxes.
    ''' </summary>
    Private Sub setObject(ByRef strctObject As SET_OPTION)
        strctObject.txtDir2017 = Me.txtDir2017
        strctObject.txtDir2016 = Me.txtDir2016
        strctObject.txtDir2015 = Me.txtDir2015
        strctObject.txtDir2014 = Me.txtDir2014
        strctObject.txtDir2013 = Me.txtDir2013

        strctObject.txtDir2012 = Me.txtDir2012
        strctObject.txtDir2011 = Me.txtDir2011
        strctObject.txtDir2010 = Me.txtDir2010
        strctObject.txtDir2009 = Me.txtDir2009
        strctObject.txtDir2008 = Me.txtDir2008

        strctObject.txtDir2007 = Me.txtDir2007
        strctObject.txtDir2006 = Me.txtDir2006
        strctObject.txtDir2005 = Me.txtDir2005
        strctObject.txtDir2004 = Me.txtDir2004

        strctObject.txtDir2003 = Me.txtDir2003
        strctObject.txtDir2002 = Me.txtDir2002
        strctObject.txtDir2001 = Me.txtDir2001
        strctObject.txtDir2000 = Me.txtDir2000

        strctObject.chkUpdate2016 = Me.chkUpdate2016
        strctObject.chkUpdate2015 = Me.chkUpdate2015
        strctObject.chkUpdate2014 = Me.chkUpdate2014
        strctObject.chkUpdate2013 = Me.chkUpdate2013
        strctObject.chkUpdate2012 = Me.chkUpdate2012
        strctObject.chkUpdate2011 = Me.chkUpdate2011
        strctObject.chkUpdate2010 = Me.chkUpdate2010
        strctObject.chkUpdate2009 = Me.chkUpdate2009
        strctObject.chkUpdate2008 = Me.chkUpdate2008
        strctObject.chkUpdate2007 = Me.chkUpdate2007
        strctObject.chkUpdate2006 = Me.chkUpdate2006
        strctObject.chkUpdate2005 = Me.chkUpdate2005
        strctObject.chkUpdate2004 = Me.chkUpdate2004

        strctObject.rdoWord = Me.rdoWord
        strctObject.rdoIchitaro = Me.rdoIchitaro
        strctObject.rdoAuto = Me.rdoAuto
        strctObject.rdoManual = Me.rdoManual
        strctObject.lboxSelectFormat = Me.lboxSelectFormat

        strctObject.rdoKougo = Me.rdoKougo
        strctObject.rdoBetubetu = Me.rdoBetubetu
        strctObject.rdoMondaiOnly = Me.rdoMondaiOnly
        strctObject.rdoKaitouOnly = Me.rdoKaitouOnly
        strctObject.chkHistory = Me.chkHistory
        strctObject.chkOPutFileNo = Me.chkOPutFileNo
        strctObject.chkOPutNendo = Me.chkOPutNendo
        strctObject.chkOPutNittei = Me.chkOPutNittei
        strctObject.chkOPutMemo = Me.chkOPutMemo
        strctObject.chkOPutJoken = Me.chkOPutJoken
        strctObject.chkOPutBunrui = Me.chkOPutBunrui
        strctObject.chkOPutBikou = Me.chkOPutBikou

        strctObject.chk2017 = Me.chk2017
        strctObject.chk2016 = Me.chk2016
        strctObject.chk2015 = Me.chk2015
        strctObject.chk2014 = Me.chk2014
        strctObject.chk2013 = Me.chk2013
        strctObject.chk2012 = Me.chk2012
        strctObject.chk2011 = Me.chk2011
        strctObject.chk2010 = Me.chk2010
        strctObject.chk2009 = Me.chk2009
        strctObject.chk2008 = Me.chk2008
        strctObject.chk2007 = Me.chk2007
        strctObject.chk2006 = Me.chk2006
        strctObject.chk2005 = Me.chk2005
        strctObject.chk2004 = Me.chk2004
        strctObject.chk2003 = Me.chk2003
        strctObject.chk2002 = Me.chk2002
        strctObject.chk2001 = Me.chk2001
        strctObject.chk2000 = Me.chk2000


        strctObject.rdoPreDspON = Me.rdoPreDspON
        strctObject.rdoPreDspOFF = Me.rdoPreDspOFF

        strctObject.rdoUpdateAuto = Me.rdoUpdateAuto
        strctObject.rdoUpdateDay = Me.rdoUpdateDay
        strctObject.rdoUpdateWeek = Me.rdoUpdateWeek
        strctObject.rdoUpdateMonth = Me.rdoUpdateMonth
        strctObject.rdoUpdateManual = Me.rdoUpdateManual
        strctObject.rdoTargetAll = Me.rdoTargetAll
        strctObject.rdoTargetNotAll = Me.rdoTargetNotAll
        strctObject.rdoUpdateFileAll = Me.rdoUpdateFileAll
        strctObject.rdoUpdateFileParts = Me.rdoUpdateFileParts
        strctObject.rdoUpdateFileManual = Me.rdoUpdateFileManual
        strctObject.chkUpdateFileWord = Me.chkUpdateFileWord
        strctObject.chkUpdateFileIchitaro = Me.chkUpdateFileIchitaro
        strctObject.chkUpdateFilePDF = Me.chkUpdateFilePDF
        strctObject.chkUpdateFileTXT = Me.chkUpdateFileTXT
        strctObject.chkUpdateFileTXT0 = Me.chkUpdateFileTXT0

        ' These lines omit Me but refer to the same form members. The last two radio buttons are
        ' stored under field names ending in Mode, unlike their control names.
        strctObject.chkUseProxy = chkUseProxy
        strctObject.txtProxyURL = txtProxyURL
        strctObject.nudProxyPort = nudProxyPort

        strctObject.rdoOldBunruiMode = rdoOldBunrui
        strctObject.rdoNewBunruiMode = rdoNewBunrui
    End Sub
#End Region

#Region "btnDirEdit_Click ディレクトリ選択ボタンリスト"
    ''' <summary>
    ''' All eighteen browse handlers share this shape: pass the field's current text and the year to
    ''' OpenCommonDialog, and write back only a non-empty result. Cancel and dialog errors both
    ''' return "", so the field keeps its old path. For example, clicking the 2017 button and
    ''' cancelling leaves txtDir2017 unchanged.
    ''' </summary>
    Private Sub btnDirEdit2017_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2017.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2017.Text, 2017)
        If sDirName <> "" Then
            txtDir2017.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2016_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2016.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2016.Text, 2016)
        If sDirName <> "" Then
            txtDir2016.Text = sDirName
        End If
    End Sub


    Private Sub btnDirEdit2015_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2015.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2015.Text, 2015)
        If sDirName <> "" Then
            txtDir2015.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2014_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2014.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2014.Text, 2014)
        If sDirName <> "" Then
            txtDir2014.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2013_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2013.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2013.Text, 2013)
        If sDirName <> "" Then
            txtDir2013.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2012_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2012.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2012.Text, 2012)
        If sDirName <> "" Then
            txtDir2012.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2011_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2011.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2011.Text, 2011)
        If sDirName <> "" Then
            txtDir2011.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2010_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2010.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2010.Text, 2010)
        If sDirName <> "" Then
            txtDir2010.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2009_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2009.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2009.Text, 2009)
        If sDirName <> "" Then
            txtDir2009.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2008_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2008.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2008.Text, 2008)
        If sDirName <> "" Then
            txtDir2008.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2007_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2007.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2007.Text, 2007)
        If sDirName <> "" Then
            txtDir2007.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2006_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2006.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2006.Text, 2006)
        If sDirName <> "" Then
            txtDir2006.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2005_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2005.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2005.Text, 2005)
        If sDirName <> "" Then
            txtDir2005.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2004_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2004.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2004.Text, 2004)
        If sDirName <> "" Then
            txtDir2004.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2003_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2003.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2003.Text, 2003)
        If sDirName <> "" Then
            txtDir2003.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2002_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2002.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2002.Text, 2002)
        If sDirName <> "" Then
            txtDir2002.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2001_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2001.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2001.Text, 2001)
        If sDirName <> "" Then
            txtDir2001.Text = sDirName
        End If
    End Sub

    Private Sub btnDirEdit2000_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDirEdit2000.Click
        Dim sDirName As String
        sDirName = OpenCommonDialog(txtDir2000.Text, 2000)
        If sDirName <> "" Then
            txtDir2000.Text = sDirName
        End If
    End Sub
#End Region

#Region "OpenCommonDialog ディレクトリ一覧表示処理"
    ''' <summary>
    ''' Shows the shared FolderBrowserDialog1 starting at sCurrentDir and returns the chosen path.
    ''' It returns "" when the user doesn't press OK or when an exception occurs. The component is
    ''' reused across all year buttons, so Description and SelectedPath are reassigned on every call
    ''' and nothing carries over from the previous year; for iYear 2015 the description embeds 2015.
    ''' </summary>
    Private Function OpenCommonDialog(ByVal sCurrentDir As String, ByVal iYear As Integer) As String
        Dim sDirName As String = ""
        Dim ret As DialogResult

        Try
            With FolderBrowserDialog1
                .Description = "Xam" & iYear & "データフォルダ（TestDoc_T）を指定してください。"
                .ShowNewFolderButton = True
                'カレントのディレクトリ名をデフォルトで指定
                .SelectedPath = sCurrentDir

                ' The full component name here refers to the same object as the With target.
                ret = FolderBrowserDialog1.ShowDialog()

                ' Any other result, such as Cancel, leaves sDirName at its initial "".
                If (ret = DialogResult.OK) Then
                    sDirName = .SelectedPath
                End If
            End With
        Catch ex As Exception
            ' Err.Number and Err.Description are filled from the caught exception. After the
            ' message the function falls through and returns the empty sDirName.
            MsgBox("(OpenCommonDialog)エラー：" & Err.Number & vbCrLf & Err.Description)
        End Try

        Return sDirName
    End Function
#End Region

#Region "rdoWord_Click フォーマット選択リストセット処理"
    ''' <summary>
    ''' Clicking rdoWord rebuilds lboxSelectFormat through SetPaperSizeList with "Word", and the
    ''' rdoIchitaro handler does the same with "Ichitaro". Only Click is handled, so setting Checked
    ''' from code does not refill the list.
    ''' </summary>
    Private Sub rdoWord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoWord.Click
        SetPaperSizeList(lboxSelectFormat, "Word")
    End Sub
#End Region

#Region "rdoIchitaro_Click フォーマット選択リストセット処理"
    Private Sub rdoIchitaro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoIchitaro.Click
        SetPaperSizeList(lboxSelectFormat, "Ichitaro")
    End Sub
#End Region

#Region "IsOverSelect 出力可能ファイル数を超えているかどうかチェック"
    Private Function IsOverSelect() As Boolean
        Dim ret As Boolean = False

        Return ret
    End Function
#End Region

#Region "chkxxxx_CheckedChanged 検索年度のチェックボックス＆処理"
    ''' <summary>
    ''' Every year checkbox handler only raises pb_bChangeConfigFlag. It fires on changes made by
    ''' code as well as by clicks, in either direction, which is why frmOption_Load resets the flag
    ''' after loading. Checking and then unchecking the same year still leaves the flag True.
    ''' </summary>
    Private Sub chk2017_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2017.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2016_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2016.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2015_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2015.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2014_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2014.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2013_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2013.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2012_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2012.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2011_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2011.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2010_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2010.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2009_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2009.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2008_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2008.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2007_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2007.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2006_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2006.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2005_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2005.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2004_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2004.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2003_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2003.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2002_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2002.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2001_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2001.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
    Private Sub chk2000_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2000.CheckedChanged
        pb_bChangeConfigFlag = True   '更新フラグをセット
    End Sub
#End Region

#Region "picXXXX_Click 各ラジオボタンサイドのpicBox押下時処理（各ラジオボタンを押下したことと同一）"
    ''' <summary>
    ''' Each picture box forwards to its radio button through PerformClick. When the button is
    ''' enabled, that raises its Click and checks it, so its CheckedChanged handler and
    ''' ViewOutputLayout run as if the button itself had been clicked.
    ''' </summary>
    Private Sub picKougo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKougo.Click
        rdoKougo.PerformClick()
    End Sub

    Private Sub picBetubetu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBetubetu.Click
        rdoBetubetu.PerformClick()
    End Sub

    Private Sub picMondaiOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMondaiOnly.Click
        rdoMondaiOnly.PerformClick()
    End Sub

    Private Sub picKaitouOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKaitouOnly.Click
        rdoKaitouOnly.PerformClick()
    End Sub

#End Region

#Region "rdoXXXXXX_CheckedChanged 複合タブ内の出力レイアウト選択ラジオボタン＆レイアウト表示"
    ''' <summary>
    ''' The number passed to ViewOutputLayout identifies the button: 1 for rdoKougo, 2 for
    ''' rdoBetubetu, 3 for rdoMondaiOnly and 4 for rdoKaitouOnly. CheckedChanged is raised on the
    ''' button losing its check as well as on the one gaining it, so moving from rdoKougo to
    ''' rdoBetubetu calls ViewOutputLayout with 1 and with 2.
    ''' </summary>
    Private Sub rdoKougo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKougo.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 1)
    End Sub

    Private Sub rdoBetubetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBetubetu.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 2)
    End Sub

    Private Sub rdoMondaiOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMondaiOnly.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 3)
    End Sub

    Private Sub rdoKaitouOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKaitouOnly.CheckedChanged
        Call ViewOutputLayout(rchJunjoSample, 4)
    End Sub

#End Region

#Region "rdoXXXXXX_CheckedChanged オンライン更新関連（設定）"
    '   更新方法　自動更新／手動
    '   自動設定時のダウンロード更新間隔
    '   ダウンロードファイルの選択
    Private Sub rdoUpdateAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateAuto.CheckedChanged
        ' This handler and the rdoUpdateManual one run on any change of their button, in either
        ' direction, without reading Checked. The Auto handler enables the day, week and month
        ' interval options, and the Manual one disables them.
        rdoUpdateDay.Enabled = True
        rdoUpdateWeek.Enabled = True
        rdoUpdateMonth.Enabled = True
    End Sub

    Private Sub rdoUpdateManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateManual.CheckedChanged
        rdoUpdateDay.Enabled = False
        rdoUpdateWeek.Enabled = False
        rdoUpdateMonth.Enabled = False
    End Sub

    ''' <summary>
    ''' The five file-type checkboxes are editable only under rdoUpdateFileParts. rdoUpdateFileAll
    ''' and rdoUpdateFileManual disable them and leave their Checked values as they are. Like the
    ''' handlers above, these also run when their button loses its check.
    ''' </summary>
    Private Sub rdoUpdateFileAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateFileAll.CheckedChanged
        chkUpdateFileWord.Enabled = False
        chkUpdateFileIchitaro.Enabled = False
        chkUpdateFilePDF.Enabled = False
        chkUpdateFileTXT.Enabled = False
        chkUpdateFileTXT0.Enabled = False
    End Sub

    Private Sub rdoUpdateFileParts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateFileParts.CheckedChanged
        chkUpdateFileWord.Enabled = True
        chkUpdateFileIchitaro.Enabled = True
        chkUpdateFilePDF.Enabled = True
        chkUpdateFileTXT.Enabled = True
        chkUpdateFileTXT0.Enabled = True
    End Sub

    Private Sub rdoUpdateFileManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateFileManual.CheckedChanged
        chkUpdateFileWord.Enabled = False
        chkUpdateFileIchitaro.Enabled = False
        chkUpdateFilePDF.Enabled = False
        chkUpdateFileTXT.Enabled = False
        chkUpdateFileTXT0.Enabled = False
    End Sub
#End Region

#Region "イベントハンドラ TabControl1_SelectedIndexChanged   ４番目のタブクリック時の処理"
    ''' <summary>
    ''' Index 4 is the fifth tab, counting from 0. For a normal user, GroupBox9 through GroupBox11
    ''' and gboxProxy are disabled each time that tab is shown. For other users, an unfinished
    ''' registration shows a key-registration message and calls WriteRegistInfo with an empty
    ''' string. The tab stays selected in every case.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 4 Then
            If LCase(strctMySubject.sUserLevelWindows) = "normal" Then
                GroupBox9.Enabled = False
                GroupBox10.Enabled = False
                GroupBox11.Enabled = False
                gboxProxy.Enabled = False
            Else
                If IsUserRegistDone() = False Then
                    MessageBox.Show("キー登録が必要です。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    WriteRegistInfo("")
                    Exit Sub
                End If
            End If
        End If
    End Sub
#End Region

#Region "イベントハンドラ rdoXXXXXX_CheckedChanged  オンライン更新処理　ファイル限定（対象ファイルの種類）"
    ''' <summary>
    ''' Normal users return early, so these handlers cannot re-enable GroupBox10 after
    ''' TabControl1_SelectedIndexChanged has disabled it. Otherwise rdoTargetAll enables GroupBox10
    ''' and rdoTargetNotAll disables it, each running on any change of its button.
    ''' </summary>
    Private Sub rdoTargetAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTargetAll.CheckedChanged
        If LCase(strctMySubject.sUserLevelWindows) = "normal" Then
            Exit Sub
        End If

        GroupBox10.Enabled = True
    End Sub

    Private Sub rdoTargetNotAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoTargetNotAll.CheckedChanged
        If LCase(strctMySubject.sUserLevelWindows) = "normal" Then
            Exit Sub
        End If

        GroupBox10.Enabled = False
    End Sub

#End Region

#Region "DraDrop/DragEnter（ドロップ時のイベント）とMouseEnter/MouseLeaveイベント"
    ''' <summary>
    ''' Copies each dropped template into a subfolder of strctMySubject.sInitTempDir: "\word\" for
    ''' .dot/.dotx with rdoWord checked, "\ICHITARO\" for .jtt/.jttc with rdoIchitaro checked. It
    ''' then rebuilds lboxSelectFormat and reselects sDefTemplate. Files are handled in order, and
    ''' the handler returns at the first path that no longer exists or has another extension;
    ''' earlier files are already copied and the list is not rebuilt. For example, dropping a.dotx
    ''' then b.txt with rdoWord checked copies a.dotx and returns at b.txt. DragEnter applies the
    ''' same tests, so such a set is normally refused before this runs.
    ''' </summary>
    Private Sub lboxSelectFormat_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lboxSelectFormat.DragDrop
        Console.WriteLine("lboxSelectFormat.DragDrop")
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' With Option Strict Off, the Object returned by GetData converts implicitly to a
            ' String array. FileDrop data holds full paths.
            Dim strDrop() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim strFileName As String
            Dim i As Integer
            For Each strFileName In strDrop
                If System.IO.File.Exists(strFileName) = False Then
                    Exit Sub
                End If

                ' Extensions are compared exactly as GetExtension returns them. Under the default
                ' Option Compare Binary, ".DOTX" falls to Case Else and ends the handler.
                Select Case System.IO.Path.GetExtension(strFileName)
                    Case ".dot", ".dotx"
                        ' A .dot/.dotx file dropped while rdoIchitaro is checked, or a .jtt/.jttc
                        ' file while rdoWord is checked, is skipped without copying, and the loop
                        ' moves on to the next file.
                        If rdoWord.Checked Then
                            '---------------------------
                            'ファイルのコピー
                            '---------------------------
                            Try
                                ' AllDialogs shows the shell's progress and confirmation or error
                                ' dialogs. UICancelOption.DoNothing makes a cancelled copy return
                                ' without throwing. Any other exception is caught and discarded,
                                ' and the list is still rebuilt afterwards.
                                My.Computer.FileSystem.CopyFile(strFileName, _
                                                    strctMySubject.sInitTempDir & "\word\" & System.IO.Path.GetFileName(strFileName), _
                                                    FileIO.UIOption.AllDialogs, _
                                                    FileIO.UICancelOption.DoNothing)
                            Catch ex As Exception
                            End Try


                        End If
                    Case ".jtt", ".jttc"
                        If rdoIchitaro.Checked Then
                            Try
                                '---------------------------
                                'ファイルのコピー
                                '---------------------------
                                My.Computer.FileSystem.CopyFile(strFileName, _
                                                    strctMySubject.sInitTempDir & "\ICHITARO\" & System.IO.Path.GetFileName(strFileName), _
                                                    FileIO.UIOption.AllDialogs, _
                                                    FileIO.UICancelOption.DoNothing)
                            Catch ex As Exception
                            End Try
                        End If
                    Case Else
                        Exit Sub
                End Select

            Next

            ' The list is rebuilt once, for whichever editor radio is checked now, not once per
            ' file.
            If rdoWord.Checked Then
                SetPaperSizeList(lboxSelectFormat, "Word")
            Else
                SetPaperSizeList(lboxSelectFormat, "Ichitaro")
            End If

            With lboxSelectFormat
                ' Selection falls back to the first item, then moves to the entry equal to
                ' sDefTemplate if there is one. With items "A4" and "B5" and sDefTemplate "B5",
                ' the loop stops at i = 1. The comparison with .Items(i) is late-bound under
                ' Option Strict Off.
                .SelectedIndex = 0
                If Not IsNothing(strctMySubject.sDefTemplate) Then
                    For i = 0 To .Items.Count - 1
                        If strctMySubject.sDefTemplate = .Items(i) Then
                            .SelectedIndex = i
                            Exit For
                        End If
                    Next
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Sets Effect to Copy only when every dropped path exists and has an extension that matches
    ''' the checked editor radio; a single failing file makes the whole set None. An empty FileDrop
    ''' array skips the loop and is accepted as Copy. Data without FileDrop leaves Effect unchanged.
    ''' </summary>
    Private Sub lboxSelectFormat_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lboxSelectFormat.DragEnter
        Console.WriteLine("lboxSelectFormat.DragEnter")
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim strDrop() As String = e.Data.GetData(DataFormats.FileDrop)
            Dim strFileName As String
            For Each strFileName In strDrop
                If System.IO.File.Exists(strFileName) = False Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If

                Select Case System.IO.Path.GetExtension(strFileName)
                    Case ".dot", ".dotx"
                        If rdoWord.Checked = False Then
                            e.Effect = DragDropEffects.None
                            Exit Sub
                        End If
                    Case ".jtt", ".jttc"
                        If rdoIchitaro.Checked = False Then
                            e.Effect = DragDropEffects.None
                            Exit Sub
                        End If
                    Case Else
                        e.Effect = DragDropEffects.None
                        Exit Sub
                End Select
            Next
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    ''' <summary>
    ''' Entering or leaving the list resets mouseTipsPoint to Point.Empty. Leaving also turns
    ''' ToolTipPaperFormat.Active off and back on, which hides any tooltip shown at that moment
    ''' while keeping the tooltip working afterwards.
    ''' </summary>
    Private Sub lboxSelectFormat_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxSelectFormat.MouseEnter
        Console.WriteLine("lboxSelectFormat.MouseEnter")
        mouseTipsPoint = Point.Empty
    End Sub

    Private Sub lboxSelectFormat_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxSelectFormat.MouseLeave
        Console.WriteLine("lboxSelectFormat.MouseLeave")
        With ToolTipPaperFormat
            .Active = False
            .Active = True
        End With
        mouseTipsPoint = Point.Empty
    End Sub
#End Region

End Class
