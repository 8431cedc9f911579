' Handles the main form's life cycle: choosing and migrating the index database file, startup,
' first activation, saving edited text on close, and resizing. Load sets fonts, waits for the data
' media, reports unreadable years, calls SetDBFileName when no index path is set yet, builds the
' grids and the search and history trees, runs the first search, then shows the window and raises
' Activated itself. The first Activated run does one-time setup (setup dialog, rebuild check,
' copies, startup form, web update), and every run sets the year check boxes from strctMySubject.
' FormClosing writes the preview text of the current row into both the user and master databases,
' and Resize lays out the preview area and search tree. State is shared through form fields such
' as pb_sIndexFilePath, pv_frmStartUp and pv_iActiveGrid.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Imports DataGridExLib
Imports RichTextBoxExLib
Imports SearchTreeLib

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Management


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " インデックスＤＢファイルセット "
    ''' <summary>
    ''' For one year value, looks up a database folder in the machine registry under the subject's
    ''' English name and sets pb_sOldIndexFilePath to the IndexTbl_T.mdb there. This happens only
    ''' when sUserLevel is admin in any letter case and the file exists; every other outcome,
    ''' including any exception, leaves "". The version and program-name fields change only when the
    ''' file is found, so after a miss they keep whatever the caller set.
    ''' </summary>
    Private Sub SetDBFileNameSub(ByVal nNendo As Integer)

        Try
            If strctMySubject.sUserLevel.ToLower = "admin" Then
                'アドミニストレータが操作
                Dim strDatabaseDir2 As String
                strDatabaseDir2 = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\JC_EDU\XAM" & nNendo & "\" & strctMySubject.sSubjectNameEN, "DatabaseDir", "")
                pb_sOldIndexFilePath = strDatabaseDir2 & IsAppendSeparator(strDatabaseDir2) & "IndexTbl_T.mdb"
                ' The empty exception only jumps to the outer Catch, which turns a missing file
                ' into the same "" result as a missing registry entry.
                If Not System.IO.File.Exists(pb_sOldIndexFilePath) Then
                    Throw New Exception("")
                End If
                Dim sTmpOldIndexFileVersion As String
                sTmpOldIndexFileVersion = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\JC_EDU\XAM" & nNendo & "\" & strctMySubject.sSubjectNameEN & "\INFO", "ProductVersion", "")
                Try
                    ' The ProductVersion text is cut to at most four characters: "2.5" gives
                    ' "2.5", while "12.345" formats to "12.35" and is cut to "12.3". An empty or
                    ' non-numeric value makes CDbl throw and leaves "".
                    pb_sOldIndexFileVersion = Microsoft.VisualBasic.Left(Format(CDbl(sTmpOldIndexFileVersion), "0.0#"), 4)
                Catch ex As Exception
                    pb_sOldIndexFileVersion = ""
                End Try
                pb_sOldProgramName = "Xam" & nNendo
            Else
                pb_sOldIndexFilePath = ""
            End If
        Catch ex As Exception
            pb_sOldIndexFilePath = ""
        End Try
    End Sub
    ''' <summary>
    ''' Resolves pb_sIndexFilePath, the lowest-numbered replacement file and any older-year file
    ''' from the registry. When a replacement exists, it shows frmSucceedDB and renames the
    ''' replacement over IndexTbl_T.mdb. Any failure, including a missing index file with no
    ''' replacement, shows a critical message and ends the process, so callers never go on without
    ''' an index file.
    ''' </summary>
    Private Sub SetDBFileName()

        Dim strSuffix As String
        Dim nNumber As Integer
        strSuffix = IsAppendSeparator(strctMySubject.sDatabaseDir)

        pb_sIndexFilePath = strctMySubject.sDatabaseDir & strSuffix & "IndexTbl_T.mdb"
        ' Dir treats each ? as any one character, so this pattern matches names such as
        ' IndexTbl_T_v237.mdb; it is only probed here, never opened.
        pb_sNewIndexFilePath = strctMySubject.sDatabaseDir & strSuffix & "IndexTbl_T_v2??.mdb" '宣言のみ

        If "" <> Dir(pb_sNewIndexFilePath, FileAttribute.Normal) Then
            ' Scans upward and stops at the lowest existing number: 237 formats through "_v###" to
            ' IndexTbl_T_v237.mdb. If the wildcard matched a name with non-digits and no number
            ' from 200 to 299 exists, the loop ends holding the _v299 name.
            For nNumber = 200 To 299
                pb_sNewIndexFilePath = strctMySubject.sDatabaseDir & strSuffix & "IndexTbl_T" & Format(nNumber, "_v###") & ".mdb"
                Try
                    If System.IO.File.Exists(pb_sNewIndexFilePath) Then Exit For
                Catch ex As Exception
                End Try
            Next nNumber
        Else
            ' With no match the default _v200 name is kept, and the File.Exists checks below then
            ' find it missing.
            pb_sNewIndexFilePath = strctMySubject.sDatabaseDir & strSuffix & "IndexTbl_T_v200.mdb"
        End If

        ' These defaults stand unless SetDBFileNameSub finds a file. The loop counts the year down
        ' and stops at the first hit, so the newest registered year wins. For a non-admin user
        ' every call returns "" and the whole range is tried.
        pb_sOldIndexFileVersion = ""
        pb_sOldProgramName = "Xam2017"
        For nNumber = 2016 To 2004 Step -1
            SetDBFileNameSub(nNumber)
            If pb_sOldIndexFilePath <> "" Then Exit For
        Next nNumber

        Try

            If pb_sOldIndexFilePath = "" Then

                ' Both outer branches end the same way when the replacement exists: the current
                ' file is deleted and the replacement takes its name. Kill errors are ignored, but
                ' if the old file survives, Rename fails because the target exists, and the outer
                ' Catch ends the program.
                If System.IO.File.Exists(pb_sNewIndexFilePath) Then '新DBあり
                    ' A file longer than 1 byte counts as holding data. FileInfo.Length throws if
                    ' pb_sIndexFilePath is absent, and that too lands in the outer Catch.
                    If 1 < (New System.IO.FileInfo(pb_sIndexFilePath)).Length Then '旧データありなら移行日付だけ記録する
                        pb_sOldIndexFilePath = pb_sIndexFilePath
                        ' frmSucceedDB runs modally while both files still exist under their own
                        ' names, before the delete and rename.
                        Dim f As New frmSucceedDB(False)
                        f.ShowDialog()
                    End If
                    '旧データなしなら新DBへリネーム
                    Try
                        Kill(pb_sIndexFilePath)
                    Catch ex As Exception
                    End Try

                    Rename(pb_sNewIndexFilePath, pb_sIndexFilePath) '旧をリネームして新DBにする

                Else '新DBがない
                    ' Without a replacement, the existing index file is used as it is; its absence
                    ' is the one case here that raises the message on purpose.
                    If Not System.IO.File.Exists(pb_sIndexFilePath) Then
                        Throw New Exception("データベースファイル「" & pb_sIndexFilePath & "」が見つかりません。")
                    End If
                End If
            Else

                If System.IO.File.Exists(pb_sNewIndexFilePath) Then '新DBあり
                    ' When the current file holds data, it replaces the registry hit as the old
                    ' path. An empty current file keeps the registry path and passes True to
                    ' frmSucceedDB instead.
                    If 1 < (New System.IO.FileInfo(pb_sIndexFilePath)).Length Then '旧データありなら移行
                        pb_sOldProgramName = "Xam2017"
                        pb_sOldIndexFilePath = pb_sIndexFilePath
                        Dim f As New frmSucceedDB(False)
                        f.ShowDialog()
                    Else '旧データなしなら移行日付だけ記録する
                        Dim f As New frmSucceedDB(True)
                        f.ShowDialog()
                    End If
                    '新DBへリネーム
                    Try
                        Kill(pb_sIndexFilePath)
                    Catch ex As Exception
                    End Try

                    Rename(pb_sNewIndexFilePath, pb_sIndexFilePath) '旧をリネームして新DBにする

                Else '新DBがない
                    If Not System.IO.File.Exists(pb_sIndexFilePath) Then
                        Throw New Exception("データベースファイル「" & pb_sIndexFilePath & "」が見つかりません。")
                    End If
                End If
            End If
        Catch ex As Exception
            ' End after Application.Exit stops the process at once, so no code after a call to
            ' SetDBFileName runs.
            MsgBox("データベースファイルが見つからないか、アクセスできません。", MsgBoxStyle.Critical, "エラー")
            System.Windows.Forms.Application.Exit()
            End
        End Try
    End Sub
#End Region

#Region " フォームロード "

    ''' <summary>アプリの初期起動時に必要な処理を行う</summary>
    ''' <param name="sender">通知を受けるオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set when some year's data can't be reached, so that the options dialog opens once the
        ' main window is up.
        Dim bStartOptionDlg As Boolean = False

        Dim sEmptyRef As String = ""
        ' MS UI Gothic is used when installed, otherwise Yu Gothic UI; only the two grids change
        ' font.
        Dim fonts As System.Drawing.Text.InstalledFontCollection = New System.Drawing.Text.InstalledFontCollection()
        Dim fontArray As System.Drawing.FontFamily() = fonts.Families

        'フォントを漢字表示欄以外はMSゴシック体で描画する環境	Windows7未満
        If fontArray.Any(Function(font) font.Name = "MS UI Gothic") Then
            dgResult.Font = New System.Drawing.Font("MS UI Gothic", dgResult.Font.Size)
            dgWel.Font = New System.Drawing.Font("MS UI Gothic", dgWel.Font.Size)
        Else
            'フォントを漢字表示欄以外はﾖﾒｲﾘUIゴシックで描画する。	Windows8-
            dgResult.Font = New System.Drawing.Font("Yu Gothic UI", dgResult.Font.Size)
            dgWel.Font = New System.Drawing.Font("Yu Gothic UI", dgWel.Font.Size)
        End If

        Try
            '関係する DVD-ROM を参照する
            If "" <> Trim(strctMySubject.sDataDir(strctMySubject.sDataDir.GetUpperBound(0))) Then

                ' The startup form is closed before the modal dialog appears; the first Activated
                ' run creates and shows a new one.
                If (pv_frmStartUp Is Nothing) = False Then
                    pv_frmStartUp.Close()
                    pv_frmStartUp = Nothing
                End If

                If Microsoft.VisualBasic.Left(strctMySubject.sDataDir(strctMySubject.sDataDir.GetUpperBound(0)), 1) = Microsoft.VisualBasic.Left(strctMySubject.sSourceDir, 1) Then
                    '
                    While Not System.IO.Directory.Exists(strctMySubject.sDataDir(strctMySubject.sDataDir.GetUpperBound(0)))
                        'フォームを開く
                        Dim f As New frmDataRef()
                        With f
                            .pb_sCDROM = "Xam2017" & strctMySubject.sSubjectNameJP
                            .ShowDialog(Me)
                            Select Case .pb_sResult
                                Case 2
                                    Exit While
                                Case 3
                                    Me.Close()
                                    End
                            End Select
                            ' Dir with FileAttribute.Volume returns the label of the root drive,
                            ' and a label shorter than eight characters never matches.
                            Dim volume As String = Dir(System.IO.Directory.GetDirectoryRoot(strctMySubject.sDataDir(strctMySubject.sDataDir.GetUpperBound(0))), FileAttribute.Volume)
                            If 8 <= volume.Length Then
                                If Microsoft.VisualBasic.Left(volume, 8) = "XAM17T_S" Then
                                    Exit While
                                End If
                            End If
                        End With
                    End While
                End If
            End If
            ' Each year whose flag is set adds one indented line, so the message lists every
            ' unreadable year at once, newest first.
            If pb_bRefNone2017 Then
                sEmptyRef = sEmptyRef & "　2017年度" & vbCrLf
            End If
            If pb_bRefNone2016 Then
                sEmptyRef = sEmptyRef & "　2016年度" & vbCrLf
            End If
            If pb_bRefNone2015 Then
                sEmptyRef = sEmptyRef & "　2015年度" & vbCrLf
            End If
            If pb_bRefNone2014 Then
                sEmptyRef = sEmptyRef & "　2014年度" & vbCrLf
            End If
            If pb_bRefNone2013 Then
                sEmptyRef = sEmptyRef & "　2013年度" & vbCrLf
            End If
            If pb_bRefNone2012 Then
                sEmptyRef = sEmptyRef & "　2012年度" & vbCrLf
            End If
            If pb_bRefNone2011 Then
                sEmptyRef = sEmptyRef & "　2011年度" & vbCrLf
            End If
            If pb_bRefNone2010 Then
                sEmptyRef = sEmptyRef & "　2010年度" & vbCrLf
            End If
            If pb_bRefNone2009 Then
                sEmptyRef = sEmptyRef & "　2009年度" & vbCrLf
            End If
            If pb_bRefNone2008 Then
                sEmptyRef = sEmptyRef & "　2008年度" & vbCrLf
            End If
            If pb_bRefNone2007 Then
                sEmptyRef = sEmptyRef & "　2007年度" & vbCrLf
            End If
            If pb_bRefNone2006 Then
                sEmptyRef = sEmptyRef & "　2006年度" & vbCrLf
            End If
            If pb_bRefNone2005 Then
                sEmptyRef = sEmptyRef & "　2005年度" & vbCrLf
            End If
            If pb_bRefNone2004 Then
                sEmptyRef = sEmptyRef & "　2004年度" & vbCrLf
            End If
            If pb_bRefNone2003 Then
                sEmptyRef = sEmptyRef & "　2003年度" & vbCrLf
            End If
            If pb_bRefNone2002 Then
                sEmptyRef = sEmptyRef & "　2002年度" & vbCrLf
            End If
            If pb_bRefNone2001 Then
                sEmptyRef = sEmptyRef & "　2001年度" & vbCrLf
            End If
            If pb_bRefNone2000 Then
                sEmptyRef = sEmptyRef & "　2000年度" & vbCrLf
            End If
            If "" <> sEmptyRef Then
                MsgBox("次の年度の問題データを参照できません。" & vbCrLf & sEmptyRef & vbCrLf & _
                        "「ツール」→「オプション」→「データフォルダ」から該当年度のデータの参照先を確認し再設定してください。", _
                         MsgBoxStyle.Exclamation, "エラー")
                bStartOptionDlg = True
            End If

            'インデックスファイルが初期化されていない場合、
            'フォーム表示前に初回更新処理を通す
            If IsNothing(pb_sIndexFilePath) Then
                ' Runs only if no earlier step assigned pb_sIndexFilePath, and it may end the
                ' process.
                SetDBFileName()
            End If

            '検索結果表示欄のDOCK値をかきかえる
            PanelLeftBtm.Dock = DockStyle.Fill

            lblCopyright.Text = "Copyright(C)1995-2017 OBVATO Educational Institute. Inc."
            lblCopyright2.Text = lblCopyright.Text

            PanelRight.Visible = True ''★★★初期化終了後常に表示		
            MenuEPreView.Checked = True ''★★★初期化終了後常に表示	
            MenuESearchCommand.Checked = True

            ' These four tools depend on sUserLevelWindows, whereas the user-key menu below
            ' depends on sUserLevel.
            MenuTInstData.Enabled = strctMySubject.sUserLevelWindows.ToLower = "admin"
            MenuTWebUpdate.Enabled = strctMySubject.sUserLevelWindows.ToLower = "admin"
            MenuTRebuildDB.Enabled = strctMySubject.sUserLevelWindows.ToLower = "admin"
            MenuTCaclssdr.Enabled = strctMySubject.sUserLevelWindows.ToLower = "admin"
            MenuHSystemInfo.Enabled = True '常に利用可
            Me.Text = "Xam2017 " & strctMySubject.sSubjectNameJP

            '２０１４年度初版は自由文検索欄を非表示にする
            TabCtrBunrui.Visible = False

            'グリッドのカラムマッピングテーブルをセットする
            'ここはバージョンアップの厄介なところである。カラムに順序を与える
            'テーブルをここに作る
            pb_sMappingNameTbl1 = New String() {"ﾁｪｯｸ", "新着", "編集", "解答", "年度", "校種", "県名", "大学", "学部学科", _
                                                "日程", "大問", "分類１", "分類２", "分類３", "分類４", "分類５", _
                                                "分類６", "分類７", "分類８", "難易度", "解答方式", "メモ", "問題ｺｰﾄﾞ", "CommonNo", "NyushiInfo", "FileID", "検索条件"}
            'カラムマッピングテーブルの配置に影響されないカラムを指すための
            'インデックスを定数定義
            pv_iColumnFileID = pv_ciColumnFileID
            pv_iColumnKensakuJoken = pv_ciColumnKensakuJoken

            'プレビューコントロールを非表示
            btnPreviewControl.ImageIndex = 0
            btnHistoryControl.ImageIndex = 0

            btnSizeKaniHyouji.BackgroundImage = imgSizeKaniHyouji.Images(0)
            btnLockKaniHyouji.BackgroundImage = imgLockText.Images(0)
            btnLockBikou.BackgroundImage = imgLockText.Images(0)
            btnLockMemo.BackgroundImage = imgLockText.Images(0)

            rtxtKaniHyouji.LanguageOption = RichTextBoxLanguageOptions.UIFonts

            'グリッドのカラムをセットする
            SetDataGrid1()
            SetDataGrid2()

            'サーチツリーのセットアップ
            InitSearchTree()
            pv_iSearchTreeBaseHeight = PanelSearchTreeBase.Height

            rdoHidukeJun.Checked = True


            Dim sHensyu As String
            ' Each check returns a message text that is empty when there is nothing to report, and
            ' each non-empty one is shown on its own.
            sHensyu = Set_Hensyu_Exist_String()
            If sHensyu <> "" Then
                MessageBox.Show(sHensyu)
            End If
            Dim sKaitou As String
            sKaitou = Set_Kaitou_Exist_String()
            If sKaitou <> "" Then
                MessageBox.Show(sKaitou)
            End If

            InitSQL()

            Dim iRecCount As Integer
            iRecCount = GetRecords(dgResult)
            ' Lets pending window messages run between filling dgResult and ShowRecords.
            System.Windows.Forms.Application.DoEvents()

            ShowRecords()

            ' An empty result only warns, and loading carries on.
            If iRecCount = 0 Then

                If (pv_frmStartUp Is Nothing) = False Then
                    pv_frmStartUp.Close()
                    pv_frmStartUp = Nothing
                End If

                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            ' The value -1 is in force only while AddSQLhistory runs; it is 0 by the time
            ' SetHistoryTree builds the tree.
            pb_iSearchTreeIndex = -1
            AddSQLhistory()
            pb_iSearchTreeIndex = 0
            SetHistoryTree()
            tvHistory.Scrollable = True
            ' ExpandAll followed by CollapseAll leaves every history node collapsed.
            tvHistory.ExpandAll()
            tvHistory.CollapseAll()


            'また、キートップワードのデフォルト値をセットする
            SetKeitouWord()
            'JCセレクト項目で使用するデータをセットする
            JKInitDaigaku50List()
            JKInitTiikiList()
            SetDaibunruiWord()


            'オフライン参照のため見れない学年を使用不能にする
            SetPreViewEnable()

            'ユーザーの選択した科目を検索条件にセットする
            SetKamokuSentaku()

            'ツールチップを表示するところにセットする。
            SetToolTips()

            MenuFOpenIchitaro.Enabled = False


            lboxJKNewMondai.DrawMode = DrawMode.OwnerDrawFixed

            rdoJKKamoku1.Checked = True

            lboxJKSakuin.DrawMode = DrawMode.OwnerDrawFixed

            '音声ガイドドキュメント＆コントロール
            btnListenSound.Visible = False
            MenuEOpenSound.Enabled = False

            '合致入力機能はオフ
            rtxtKaniHyouji.AgreementWord = False

            '2005～2000版は使用不能
            chkJKNendo2005.Enabled = False
            ' These boxes are disabled here, but the Activated handler raised by the OnActivated
            ' call below sets every year box from the subject's flags, so those flags decide their
            ' final state.
            chkJKNendo2004.Enabled = False
            chkJKNendo2003.Enabled = False
            chkJKNendo2002.Enabled = False
            chkJKNendo2001.Enabled = False
            chkJKNendo2000.Enabled = False

            '管理者以外は使用不能
            If strctMySubject.sUserLevel.ToLower <> "admin" Then
                MenuHUserKey.Enabled = False
            End If

            Me.Visible = True
            ' Windows raises Activated inside the line above, so its first-time work (initial
            ' setup, startup form, web update) runs before Load goes on; Mono raises it later or,
            ' with no window manager, never. Raising it here keeps that order (a later call only
            ' sets the year check boxes).
            OnActivated(EventArgs.Empty)
            ' Closes the startup form shown by the first Activated run. The Nothing check covers
            ' runs where Activated returned before creating it.
            If (pv_frmStartUp Is Nothing) = False Then
                pv_frmStartUp.Close()
                pv_frmStartUp = Nothing
            End If

            Me.Activate()
            Me.ActiveControl = dgResult
            MenuEMaxMin.PerformClick()

            '最大化等を後での実行
            System.Windows.Forms.Application.DoEvents()

            If bStartOptionDlg Then
                ' The options dialog opens only after the window is shown and pending messages are
                ' processed.
                MenuTOption.PerformClick()
            End If

            'インストールから１か月経過したらユーザー登録を促すフォームを表示する
            If strctMySubject.bEnableRegDialog Then
                ' DateAdd clamps to the month end, so an install on the last day of a long month
                ' falls due on the last day of a shorter next month. The check repeats at each
                ' launch until IsUserRegistDone returns True.
                If DateAdd(DateInterval.Month, 1, strctMySubject.dtInstallDate) <= Now Then
                    If IsUserRegistDone() = False Then
                        'フォームをモーダルで開く
                        Dim f3 As New frmToDoRegist()
                        f3.ShowDialog()
                        If f3.IsRegistNow Then
                            MenuHUserKey.PerformClick()
                        End If
                    End If
                End If
            End If
            If strctMySubject.bEnableNendoDialog Then
                ' Shown at every launch while bEnableNendoDialog is set.
                Dim f As New frmSearchNendo
                f.ShowDialog()
                If f.IsConfigNow Then
                    MenuTOption.PerformClick()
                End If
            End If

        Catch ex As Exception
            ' Any failure skips the rest of Load. In a VB Catch, Err holds the caught exception's
            ' number and text.
            MessageBox.Show("(frmMain_Load)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

#End Region

#Region " フォームActivate "

    ''' <summary>フォームアクティブ化処理</summary>
    ''' <param name="sender">通知を受けるオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>初回のみインストール時の初期設定画面を表示する</remarks>
    Private Sub frmMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A Static local keeps its value across calls for this form. It is cleared before any
        ' dialog opens, so activations raised while the first-time dialogs close skip this block.
        Static bFirstTimeLoaded As Boolean = True
        Try
            If bFirstTimeLoaded Then
                'メインフォームを保留する
                Me.Visible = False '一旦フォームを閉じないと初回起動時にフォーカスが初期化設定ダイアログに移行しない
                bFirstTimeLoaded = False

                Dim sUpdateLogPath As String
                ' The setup dialog opens only when sInitWpApp is empty.
                If strctMySubject.sInitWpApp = "" Or False Then
                    Dim f As New frmInitSetUp(True)
                    f.ShowDialog()
                    System.Windows.Forms.Application.DoEvents()
                    f = Nothing
                End If

                '再構築チェック
                sUpdateLogPath = strctMySubject.sDatabaseDir & IsAppendSeparator(strctMySubject.sDatabaseDir) & "Update\" & "___$$$BootRebuild$$$___" & ".$$$"
                ' The marker file in the Update subfolder triggers a rebuild and returns at once.
                ' This skips the copies, startup form, web update and year boxes for this
                ' activation, and later activations never retry the first-time block.
                If My.Computer.FileSystem.FileExists(sUpdateLogPath) Then
                    MenuTRebuildDB.PerformClick()
                    Exit Sub
                End If
                CopyMDB_UpdateLog(100, True)
                CopyMDB_MasterToUser(True)
                ' Load closes the startup form before its dialogs (no data, no DVD): make it anew.
                If pv_frmStartUp Is Nothing Then pv_frmStartUp = New frmStartUp
                pv_frmStartUp.Show()
                System.Windows.Forms.Application.DoEvents()
                ' Filled only when still Nothing, from membership of the administrators group.
                If strctMySubject.sUserLevelWindows Is Nothing Then
                    strctMySubject.sUserLevelWindows = CStr(IIf(IsAdministratorsMember(), "admin", "normal"))
                End If

                If strctMySubject.sUserLevelWindows.ToLower = "admin" Then
                    ' Prepending a space keeps the text a string even when Tag is Nothing. The
                    ' auto update is skipped when Tag contains "noupdate" in any letter case, and
                    ' a True result returns before the year boxes are set.
                    If 0 >= InStr(LCase(" " & Tag), "noupdate") Then
                        If AutoWebUpdate() Then
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Runs on every activation, not only the first, so the year boxes keep following the
            ' strctMySubject flags.
            chkJKNendo2017.Enabled = strctMySubject.b2017
            chkJKNendo2016.Enabled = strctMySubject.b2016
            chkJKNendo2015.Enabled = strctMySubject.b2015
            chkJKNendo2014.Enabled = strctMySubject.b2014
            chkJKNendo2013.Enabled = strctMySubject.b2013
            chkJKNendo2012.Enabled = strctMySubject.b2012
            chkJKNendo2011.Enabled = strctMySubject.b2011
            chkJKNendo2010.Enabled = strctMySubject.b2010
            chkJKNendo2009.Enabled = strctMySubject.b2009
            chkJKNendo2008.Enabled = strctMySubject.b2008
            chkJKNendo2007.Enabled = strctMySubject.b2007
            chkJKNendo2006.Enabled = strctMySubject.b2006
            chkJKNendo2005.Enabled = strctMySubject.b2005
            chkJKNendo2004.Enabled = strctMySubject.b2004
            chkJKNendo2003.Enabled = strctMySubject.b2003
            chkJKNendo2002.Enabled = strctMySubject.b2002
            chkJKNendo2001.Enabled = strctMySubject.b2001
            chkJKNendo2000.Enabled = strctMySubject.b2000

        Catch ex As Exception
            MessageBox.Show("frmMain:frmMain_Activated：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " フォームClosed "

    'ウィンドウが完全に消滅する時にも後処理を実行
    Private Sub frmMain_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

    End Sub

#End Region

#Region " フォームClosing "
    ''' <summary>キーワードテキストを保存する</summary>
    ''' <param name="sender">通知を受けるオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub frmMain_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Set before any early return, so it is True however the handler ends.
        pb_bClosingForm = True

        Dim iTmpNum As Integer
        Dim oc As OleDb.OleDbCommand
        Dim oSqlcon As New OleDb.OleDbConnection
        ' Nothing is saved while the preview text is read-only. Closing is never cancelled here,
        ' even when saving fails.
        If rtxtKaniHyouji.ReadOnly Then Exit Sub
        Try
            ' pv_iActiveGrid picks the grid whose current row names the record: 0 is dgResult and
            ' 1 is dgWel. Any other value saves nothing.
            Select Case pv_iActiveGrid
                Case 0
                    'カレントセルの取得
                    iTmpNum = dgResult.CurrentCell.RowNumber
                Case 1
                    iTmpNum = dgWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select
            Dim sText As String
            sText = Trim(rtxtKaniHyouji.Text)
            ' Blank or whitespace-only text is stored as one space, never as an empty string.
            If sText = "" Then sText = " "
            Dim nDaimonNo As String = ""
            Dim sSQL As String

            sSQL = "UPDATE MainIndex SET ExamText=? "

            Select Case pv_iActiveGrid
                Case 0
                    ' Column 22 matches the 問題ｺｰﾄﾞ position in pb_sMappingNameTbl1; its text is
                    ' matched against DaimonNo.
                    nDaimonNo = GetStringFromDataGrid(dgResult, iTmpNum, 22)
                    sSQL = sSQL & "WHERE DaimonNo=?"
                Case 1
                    nDaimonNo = GetStringFromDataGrid(dgWel, iTmpNum, 22)
                    sSQL = sSQL & "WHERE DaimonNo=?"
            End Select

            ' The same UPDATE runs first against the database from CreateDBConnStr, then against
            ' the one from CreateMasterDBConnStr. If the first fails, the Catch skips the second,
            ' and the error is dropped silently.
            oSqlcon.ConnectionString = CreateDBConnStr()
            oSqlcon.Open()
            oc = New OleDb.OleDbCommand(sSQL, oSqlcon)
            ' OleDb binds ? markers by position, not by name, so ExamText must be added before
            ' DaimonNo.
            oc.Parameters.AddWithValue("@ExamText", sText)
            oc.Parameters.AddWithValue("@DaimonNo", nDaimonNo)
            oc.ExecuteNonQuery()
            oSqlcon.Close()

            oSqlcon.ConnectionString = CreateMasterDBConnStr()
            oSqlcon.Open()
            oc = New OleDb.OleDbCommand(sSQL, oSqlcon)
            oc.Parameters.AddWithValue("@ExamText", sText)
            oc.Parameters.AddWithValue("@DaimonNo", nDaimonNo)
            oc.ExecuteNonQuery()
            oSqlcon.Close()
        Catch ex As Exception
        Finally
            ' The connection is disposed on every path that enters the Try, failures included.
            oSqlcon.Dispose()
        End Try
    End Sub
#End Region

#Region " フォームResized "
    ''' <summary>
    ''' Counts the rows of the table named by DataMember in the DataSet bound to the grid. It
    ''' returns 0 when DataSource is not a DataSet, the table is missing, or anything else throws.
    ''' DataTable.Rows.Count also includes rows marked deleted but not yet accepted.
    ''' </summary>
    Public Function GetRecordsCount(ByRef grdData As clsDataGridEx) As Integer
        Try
            GetRecordsCount = 0
            Dim ds1 As DataSet = CType(grdData.DataSource, DataSet)
            Dim dt1 As DataTable = ds1.Tables(grdData.DataMember)

            GetRecordsCount = dt1.Rows.Count

        Catch ex As Exception
        End Try

    End Function
    ''' <summary>フォームサイズ変更時のリペイント制御</summary>
    ''' <param name="sender">通知を受けるオブジェクト</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks>SuspendLayoutを呼び出してからLayout処理を行う</remarks>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout is suspended so that the size changes below apply together at ResumeLayout.
        Me.SuspendLayout()
        ResizePreviewArea()
        ResizeSearchTree()
        ' With Option Strict Off, / yields a Double and the assignment rounds half to even. A
        ' height of 601 and a button of 40 give 280.5, which is stored as 280.
        btnPreviewControl.Top = (Me.Size.Height - btnPreviewControl.Height) / 2
        Me.ResumeLayout()
    End Sub
    ''' <summary>プレビュー関連コントロールのサイズを変更する</summary>
    ''' <remarks></remarks>
    Private Sub ResizePreviewArea()
        If TabCtrPreview.Visible Then
            ' The preview tab takes two thirds of the panel, and the text box gets the rest minus
            ' its top offset and 1.5 times its left margin. For example, with a panel of 300, Top
            ' 10 and Left 8, the tab is 200 and the text box is 300-(10+200+12)=78.
            TabCtrPreview.Height = PanelRightBtm.Height * 2 / 3
            rtxtKaniHyouji.Height = PanelRightBtm.Height - (rtxtKaniHyouji.Top + TabCtrPreview.Height + rtxtKaniHyouji.Left * 1.5)
        Else
            ' Without the preview, the same panel gives the text box 300-(10+8)=282.
            rtxtKaniHyouji.Height = PanelRightBtm.Height - (rtxtKaniHyouji.Top + rtxtKaniHyouji.Left)
        End If
    End Sub

#End Region

End Class
