' Runs the updater's whole startup from the form's Load event. It reads the last command-line
' argument for a silent flag and a bracketed eight-character update code, and holds a named mutex
' so only one copy runs. It also refuses to start while two other named mutexes are held by other
' processes. After the admin-level check it prepares the work folder and the grid, applies the
' proxy, and shows a splash through BackgroundWorker1 while InitTable gathers the available
' updates year by year. In silent mode it then either closes or auto-clicks download, and every
' exit path sets bFinished before calling Close.
Imports System.Net
Imports System.ComponentModel
Imports System.IO
Imports System.Threading

Partial Public Class frmWebUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sentinel result: when InitTable returns exactly this text, Load sets pv_bSkipRecord and
    ''' closes without showing any message.
    ''' </summary>
    Private Const pv_csRequestSkip As String = "__RequestSKIP__" '2019.11.21
    ''' <summary>
    ''' Sentinel compared with the result of Get_NewestDataUpdateMDB in InitTable; on a match, the
    ''' rest of that year's fetch steps are skipped.
    ''' </summary>
    Private Const pv_csGetRecordSkip As String = "__GetRecordSKIP__" '2019.11.21

    ''' <summary>
    ''' Newest year handled. InitTable's year loop starts here, only this year gets the program-only
    ''' download, and the test-mode prompt quotes it.
    ''' </summary>
    Private Const pv_clNendo As Integer = 2017 '年度　2018.08.15
    ''' <summary>
    ''' Name of the table the grid style maps to; the style SetDataGrid builds applies only to a
    ''' bound table of this name.
    ''' </summary>
    Private Const pv_csDT_WebUpdate As String = "WebUpdate"
    '----エラーメッセージ

    '----MsgBoxのタイトル用

    Private Sub frmWebUpdate_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Element 0 is the executable path, so only later elements are real arguments.
        Dim s() As String = Environment.GetCommandLineArgs
        Dim j, k As Integer

        'フォント比較
        Dim ifc As New System.Drawing.Text.InstalledFontCollection
        ' Uses the first font name if it is installed, otherwise the second, keeping the grid's
        ' current size either way.
        Dim familys() As System.Drawing.FontFamily = ifc.Families

        If familys.Any(Function(f) f.Name = "MS UI Gothic") Then
            dgWebUpdate.Font = New Font("MS UI Gothic", dgWebUpdate.Font.Size) '2019年度から
        Else
            dgWebUpdate.Font = New Font("Yu Gothic UI", dgWebUpdate.Font.Size) '2018年度まで
        End If

        Application.EnableVisualStyles() '2015.12.05
        Application.DoEvents()

        ' These flags are reset on every load; pv_bSilentMode is not reset here and is only ever
        ' set to True by the argument check below.
        pb_bAutoUpdate = False
        pv_bBootRebuildDB = False
        pv_bProgramUpdate = False
        pv_bIsTestMode = False

        Try
            '-----コマンドラインでサイレントモードで起動時、アップデートファイルの年月日を指定できる
            pv_sUpdateFile = ""
            ' An upper bound above 0 means at least one argument follows the executable path; only
            ' the last argument is examined.
            If 0 < s.GetUpperBound(0) Then 'パスが指定されているときのみ実行
                ' Lower-casing both the argument and the search text makes the "silent" match
                ' case-insensitive.
                If (0 < InStr(LCase(" " & s(UBound(s))), "silent")) Then
                    pv_bSilentMode = True
                End If
                ' Both brackets must appear somewhere in the argument, though their order is not
                ' checked.
                If (0 < InStr(LCase(" " & s(UBound(s))), "[")) And (0 < InStr(LCase(" " & s(UBound(s))), "]")) Then
                    Try
                        ' InStr gives the 1-based position of "[", which as a 0-based index points
                        ' just past it. For "abc[12345678]", "[" is at 4, so Substring(4, 8)
                        ' yields "12345678". Too few characters makes Substring throw, and the
                        ' empty Catch leaves the value unchanged.
                        pv_sUpdateFile = s(UBound(s)).Substring(InStr(LCase(s(UBound(s))), "["), 8)
                    Catch ex As Exception

                    End Try
                End If
                ' Pads with zeros and cuts to exactly eight characters. For example, "123" becomes
                ' "12300000".
                pv_sUpdateFile = Strings.Left(pv_sUpdateFile & "00000000", 8)
            End If

            '-------WEBUPDATEの起動は１つのみ  2016.3.31
            objMutex = New System.Threading.Mutex(False, "Global\WebUpdate") '2016.3.31
            ' A zero timeout makes WaitOne return immediately. If another process owns the mutex,
            ' this copy exits; the mutex is never released in this file, so it is held for the
            ' process's lifetime.
            If objMutex.WaitOne(0, False) = False Then 'すでにWebUpdateが起動しているとき
                Application.Exit()
                End
            End If

            ' A startup form is shown while the mutex probes and the account check run; it is
            ' closed on every path out of those checks.
            Dim frmSt As New frmStartup
            frmSt.Show()
            Application.DoEvents()

            '-------Xam2017の起動中は実行不能とする
            objMutex_S = New System.Threading.Mutex(False, "Global\Xam2017T") '2019.10.16

            ' Waits up to 10 seconds for the other program's mutex. If it is acquired, it is
            ' released and closed at once, so it serves only as a probe that the program is not
            ' running.
            If objMutex_S.WaitOne(10000, False) = False Then 'Xam2017が起動しているとき
                frmSt.Close()
                If pv_bSilentMode = False Then
                    MessageBox.Show("Xam2017のプログラムが起動していますので、アップデートできません。" & vbNewLine _
                                     & "終了してから再度実行してください。", pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Application.Exit()
                End
            Else
                objMutex_S.ReleaseMutex()
            End If
            objMutex_S.Close()

            '-------データベース再構築の起動中は実行不能とする  'データベース再構築.exeが起動している場合実行不能とする
            objMutex_S = New System.Threading.Mutex(False, "Global\Xam2017RebuildDB2.exe")
            ' Same probe for the database-rebuild program's mutex: a 10-second wait, then
            ' immediate release.
            If objMutex_S.WaitOne(10000, False) = False Then 'RebuildDB2が起動しているとき
                frmSt.Close()
                If pv_bSilentMode = False Then
                    MessageBox.Show("データベース再構築プログラムが起動していますので、アップデートできません。" & vbNewLine _
                                    & "終了してから再度実行してください。", pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Application.Exit()
                End
            Else
                objMutex_S.ReleaseMutex()
            End If
            objMutex_S.Close()

            '---------------------------

            Dim strVer As String
            strVer = Me.ProductVersion
            j = strVer.IndexOf(".")
            j = strVer.IndexOf(".", j + 1)
            strVer = strVer.Substring(0, j)
            Me.Text = Me.Text & " Ver" & strVer

            ' All buttons stay disabled until InitTable finishes; the error paths later re-enable
            ' only Close (and History inside InitTable).
            btnDownLoad.Enabled = False
            btnStop.Enabled = False
            btnHistory.Enabled = False
            btnClose.Enabled = False

            Me.Cursor = Cursors.WaitCursor

            ' Set_SubjectCode must run first, because the account level checked below is read from
            ' strctMySubject.
            Set_SubjectCode() '2022.02.02 ライセンス確認前に、管理者権限の確認があるため、IDを取得する
            '2021.12.26------------------アカウント制御 ここから
            If strctMySubject.sUserLevelWindows Is Nothing Then
                ' Blocks the UI thread in 100 ms steps until IsBusyBackgroundWorker2 turns False;
                ' the worker is started only when no account level is loaded yet.
                IsBusyBackgroundWorker2 = True
                BackgroundWorker2.RunWorkerAsync()
                Do
                    Thread.Sleep(100)
                Loop While IsBusyBackgroundWorker2
            End If
            '2021.12.26------------------アカウント制御 ここまで
            frmSt.Close()
            ' The comparison is case-insensitive; any level other than "admin" ends the program
            ' without a message.
            If strctMySubject.sUserLevelWindows.ToLower() <> "admin" Then 'adminユーザーでないとアップデートできない
                Application.Exit()
                End
            End If

            ' SetPath must run before the cleanup loop below, because it builds pv_sWorkDir.
            SetPath() 'フルパス付加

            ' Splits the product version into its first two numeric parts. For "12.3.4", k=2 gives
            ' version 12, and j=4 gives Substring(3, 1) = "3" as the release.
            k = strctMySubject.sProductVersion.IndexOf(".")
            pv_iProductVersion = CInt(strctMySubject.sProductVersion.Substring(0, k))
            j = strctMySubject.sProductVersion.IndexOf(".", k + 1)
            pv_iProductRelease = CInt(strctMySubject.sProductVersion.Substring(k + 1, j - k - 1))

            ' In silent mode the form stays hidden, so the dialogs below are suppressed, except
            ' where noted.
            If pv_bSilentMode = False Then
                Me.Show()
            Else '2020.03.22
                Me.Hide()
            End If

            Call DelFocus()


            'NEWver Recovary用のファイルがある場合は削除する
            Dim TimerNEV As New Stopwatch
            ' Deletes every .exe in the work folder. Each file gets its own 20-second stopwatch,
            ' and a successful Delete call is followed by a one-second pause before File.Exists is
            ' checked again.
            For Each fn As String In Directory.GetFiles(pv_sWorkDir, "*.exe") 'RebuildDB.exe　が存在したとき削除を試みる
                TimerNEV.Reset()
                TimerNEV.Start()
                Do
                    Try
                        File.Delete(fn)
                        System.Threading.Thread.Sleep(1000)
                    Catch ex As Exception

                    End Try
                    ' On timeout a message is shown even in silent mode, and Exit Try leaves the
                    ' outer Try, so the rest of Load is skipped.
                    If 20000 < TimerNEV.ElapsedMilliseconds Then '20秒たっても削除できない場合は終了する
                        TimerNEV.Stop()
                        MessageBox.Show("削除対象のファイルを削除できませんでした。", "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        bFinished = True
                        Me.Close()
                        Exit Try
                    End If
                Loop While File.Exists(fn)
                TimerNEV.Stop()
            Next

            '-----年度別のアップデートの可否チェック
            If SetYear_Of_Enabled() = False Then
                Me.Cursor = Cursors.Default
                If pv_bSilentMode = False Then
                    MessageBox.Show("問題データがハードディスクにコピーされていませんので、アップデートできません。", pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                bFinished = True
                Me.Close()
                Exit Sub
            End If

            ' The grid style has to be in place before InitTable binds any data to the grid.
            SetDataGrid() 'データグリッドのヘッダー等を設定

            ' An unfinished registration stops the update only when pb_nWebUpdateInfo is 0; any
            ' other value continues.
            If IsUserRegistDone() = False Then
                If pb_nWebUpdateInfo = 0 Then 'Web&Mail
                    Me.Cursor = Cursors.Default
                    If pv_bSilentMode = False Then
                        MessageBox.Show(pv_csMsg_03, pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    bFinished = True
                    Me.Close()
                    Exit Sub
                End If
            End If

            ' The information message is shown with a normal cursor, and the wait cursor is
            ' restored afterwards.
            Me.Cursor = Cursors.Default
            If pv_bSilentMode = False Then
                MessageBox.Show(pv_csMsg_01, pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Me.Cursor = Cursors.WaitCursor

            '---------------------------

            '----プロキシサーバーを使用のとき、下記のコードを挿入する
            If pb_bUseProxy = True Then
                Try
                    Dim prox As WebProxy = New WebProxy("http://" & pb_sProxyURL & ":" & pb_sProxyPort)
                    WebRequest.DefaultWebProxy = prox
                    webClient.Proxy = prox
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    If pv_bSilentMode = False Then
                        MessageBox.Show("プロキシサーバーが正しく指定されていません。", pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                    btnClose.Enabled = True '終了ボタンを使用可
                    ' Silent mode closes the form. Interactive mode returns with only the Close
                    ' button enabled, leaving the form open.
                    If pv_bSilentMode = True Then
                        bFinished = True
                        Me.Close()
                        Exit Sub
                    End If
                    Exit Sub
                End Try
            End If
            '-------テスト環境の場合
            If Replace(strctMySubject.sSerialKey, "-", "") = Replace("XXXX-XXXX-XXXX-XXXX", "-", "") Then 'テスト環境はシリアルNO.固定とする
                If pv_bSilentMode = False Then '通常モードの場合
                    If System.Windows.Forms.DialogResult.Yes = MessageBox.Show("　テスト環境を使用しますか？" & vbNewLine _
                     & vbNewLine & "（テスト環境は" & pv_clNendo & "年度分のアップデートのみ適用されます）", "テスト環境使用の確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then
                        pv_bIsTestMode = True
                        Me.Text &= "（テスト環境）"
                    End If
                End If

            End If

            ' Starts the splash worker, then pumps messages until the worker has published
            ' pv_frmSplash. Calling InitTable earlier would run it without the splash.
            BackgroundWorker1.RunWorkerAsync(CInt(0)) 'スプラッシュフォーム表示用　引数:0:バナーなし　1:プロキシサーバーから取得したバナー　2:パソコンに蓄積されたバナー
            Thread.Sleep(100)
            Do
                Application.DoEvents()
            Loop While pv_frmSplash Is Nothing 'frmの初期化もれになる

            Dim sAnser As String

            sAnser = InitTable() 'テーブルの取得とSQL文の作成

            ' Requests cancellation, then pumps messages until pv_frmSplash is cleared, so the
            ' splash is gone before any result dialog appears.
            BackgroundWorker1.CancelAsync() 'スプラッシュフォームを消す
            Thread.Sleep(100)
            Do 'スプラッシュフォームが消えるのを待つ場所
                Application.DoEvents()
            Loop While pv_frmSplash Is Nothing = False


            ' A non-empty result is either the skip sentinel or an error text to report.
            If sAnser <> "" Then
                Me.Cursor = Cursors.Default
                If pv_csRequestSkip = sAnser Then 'Trueのときスキップを要求していることを意味している
                    pv_bSkipRecord = True
                    bFinished = True
                    Me.Close()
                    Exit Sub
                End If
                ' The website-error message is shown even in silent mode; other errors are shown
                ' only interactively.
                If MSG_ERRUPDATEWEBSITE = sAnser Or pv_bSilentMode = False Then
                    MessageBox.Show(sAnser, pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                btnClose.Enabled = True '終了ボタンを使用可
                If pv_bSilentMode = True Then
                    bFinished = True
                    Me.Close()
                    Exit Sub
                End If
                Exit Sub
            Else
                btnDownLoad.Enabled = True
                btnStop.Enabled = True
                btnClose.Enabled = True
                btnHistory.Enabled = True

                ' Download stays enabled only when updates were counted and the grid's bound table
                ' has at least one row. Stop starts disabled in every branch.
                If pv_iWebUpdateNum > 0 Then
                    If 0 = GetMaxRow(dgWebUpdate) Then
                        btnDownLoad.Enabled = False
                        btnStop.Enabled = False
                        dgWebUpdate.Enabled = False
                        If pv_bSilentMode = False Then
                            MessageBox.Show("現在、ダウンロードできるファイルはありません", pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    Else
                        btnDownLoad.Enabled = True
                        btnStop.Enabled = False
                    End If
                Else
                    btnDownLoad.Enabled = False
                    btnStop.Enabled = False
                    dgWebUpdate.Enabled = False
                    If pv_bSilentMode = False Then
                        MessageBox.Show("現在、ダウンロードできるファイルはありません", pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
                'WebUpdateデータを消去する
                Call DellWebUpdateDB()
                ' The progress bar is reset after the local update data has been cleared.
                ProgressBar1.Value = 0
                Me.Cursor = Cursors.Default

                ' Silent mode with nothing to download ends here. Otherwise the alert form is
                ' created, but it is shown only in silent mode, so an interactive user just keeps
                ' the open form.
                If btnDownLoad.Enabled = False And pv_bSilentMode = True Then
                    bFinished = True
                    Me.Close()
                    Exit Sub
                Else
                    Dim frmch As Form = New frmUpdateAlert
                    '-------------その場合、確認ダイアログを表示する
                    If pv_bSilentMode = True Then 'アップデート確認
                        frmch.ShowDialog()
                        ' When the user opts out of further alerts, mode 3 is recorded, and any
                        ' failure while recording is ignored.
                        If pb_bNoAlert = True Then
                            Try
                                Call RecordWebUpdateMode(3) '2020.08.30 次回の起動時にアップデートはしない。
                            Catch ex As Exception

                            End Try

                        End If
                        If pb_bAutoUpdate = True Then '自動アップデート
                            ' Auto-update runs only when the update code's first three characters
                            ' are neither "001" nor "223". For either of those codes, nothing
                            ' further happens and Load ends with the form still hidden.
                            If "001" <> pv_sUpdateFile.Substring(0, 3) And "223" <> pv_sUpdateFile.Substring(0, 3) Then
                                dgWebUpdate.Visible = False ''2019.08.06
                                With Me
                                    .MaximizeBox = False
                                    .MinimizeBox = False
                                    .FormBorderStyle = FormBorderStyle.FixedDialog
                                    ' Shrinks the form to a single progress row. For example, bar
                                    ' width 400, button width 100 and bar height 20 give a width
                                    ' of 400+100+40 = 540.
                                    .Width = ProgressBar1.Width + btnDownLoad.Width + (ProgressBar1.Height * 2)
                                    .Height = btnDownLoad.Height * 3
                                    ' Centres the form on the primary screen. For example, screen
                                    ' width 1920 and form width 540 give x = 960-270 = 690.
                                    .Location = New Point((Screen.PrimaryScreen.Bounds.Size.Width / 2) - (.Width / 2), (Screen.PrimaryScreen.Bounds.Size.Height / 2) - (.Height / 2))
                                End With
                                PanelCtrl.BorderStyle = BorderStyle.None
                                lblMessage.Dock = DockStyle.Fill
                                lblMessage.Visible = True
                                btnHistory.Visible = False
                                btnDownLoad.Visible = True
                                btnStop.Visible = False
                                btnClose.Visible = False

                                Me.Show()
                                ' PerformClick runs the download handler synchronously before
                                ' bFinished is set and the form closes.
                                btnDownLoad.PerformClick()
                                bFinished = True 'bAutoUpdate変数はbFinish = True の後に変更があった場合
                                Me.Close()
                                Exit Sub
                            End If

                        Else
                            bFinished = True
                            Me.Close()
                            Exit Sub
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any unhandled failure during startup shows the error number and text, and leaves
            ' only the Close button usable.
            MsgBox(Err.Number & ":" & Err.Description)
            btnDownLoad.Enabled = False
            btnStop.Enabled = False
            btnClose.Enabled = True
            btnHistory.Enabled = False
        End Try

    End Sub

    Private Sub SetPath()
        Try

            ' Both paths are prefixed with the database folder and a separator from
            ' IsAppendSeparator. pv_sLogFillName is rewritten in place, so calling SetPath a
            ' second time would prefix it twice.
            pv_sLogFillName = strctMySubject.sDatabaseDir & IsAppendSeparator(strctMySubject.sDatabaseDir) & pv_sLogFillName
            ' The work folder is created when missing; a failure is only reported, and Load then
            ' continues.
            pv_sWorkDir = strctMySubject.sDatabaseDir & IsAppendSeparator(strctMySubject.sDatabaseDir) & "Update\"
            If Directory.Exists(pv_sWorkDir) = False Then
                Directory.CreateDirectory(pv_sWorkDir)
            End If

        Catch ex As Exception
            MsgBox(Err.Number & ":" & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Collects update information for each enabled year, from the newest down. It returns "" on
    ''' success, or a message or sentinel that Load acts on. Exceptions, including the one thrown
    ''' for a log failure, come back as their message text.
    ''' </summary>
    Private Function InitTable() As String
        Dim bProgramUPExist As Boolean
        Dim sAnswer As String
        Try
            ' Clears the update array and count so the per-year fetches start from empty.
            strctWebUpdate = Nothing
            pv_iWebUpdateNum = 0
            ' InitTable runs on the UI thread from Load, so Invoke executes RequestSkipON
            ' synchronously. It is switched off again before each year's record load, and back on
            ' after each enabled year.
            Me.Invoke(New RequestSkipONDelegate(AddressOf RequestSkipON)) '2019.11.21

            '----------------------------------------------------------------------------------------------------

            Dim bEnabled As Boolean
            '現在ボタンが使える状態
            For i As Integer = pv_clNendo To 2004 Step -1 'Webページ上に公開されている年度分を調べる
                ' Maps each year to its enabled flag in pv_strctEnabled; any year without a flag
                ' there is treated as disabled and skipped.
                Select Case i
                    Case 2017
                        bEnabled = pv_strctEnabled.b2017
                    Case 2016
                        bEnabled = pv_strctEnabled.b2016
                    Case 2015
                        bEnabled = pv_strctEnabled.b2015
                    Case 2014
                        bEnabled = pv_strctEnabled.b2014
                    Case 2013
                        bEnabled = pv_strctEnabled.b2013
                    Case 2012
                        bEnabled = pv_strctEnabled.b2012
                    Case 2011
                        bEnabled = pv_strctEnabled.b2011
                    Case 2010
                        bEnabled = pv_strctEnabled.b2010
                    Case 2009
                        bEnabled = pv_strctEnabled.b2009
                    Case 2008
                        bEnabled = pv_strctEnabled.b2008
                    Case 2007
                        bEnabled = pv_strctEnabled.b2007
                    Case 2006
                        bEnabled = pv_strctEnabled.b2006
                    Case 2005
                        bEnabled = False
                    Case 2004
                        bEnabled = False
                    Case Else
                        bEnabled = False
                End Select
                If bEnabled Then
                    'Updateファイルの名前取得 (NEWXam2014Recover.Exe)の取得と必要に応じダウンロード
                    sAnswer = Get_UpdateMdb(i)
                    If sAnswer <> "" Then
                        btnClose.Enabled = True '終了ボタンを使用可
                        btnHistory.Enabled = True
                        Return sAnswer
                    End If
                    ' Only silent mode fetches the newest data file. In interactive mode sAnswer
                    ' is still "" from Get_UpdateMdb at this point.
                    If pv_bSilentMode = True Then
                        sAnswer = Get_NewestDataUpdateMDB() 'WebUpdate用のエッセンスコピーとデータベース再構築（インストール時にファイルがない場合）が必要か否か
                        '2020.01.10----------------サイレントで直近のアップデートファイルをダウンロードだけすればよい
                    End If

                    Me.Invoke(New RequestSkipOFFDelegate(AddressOf RequestSkipOFF))
                    If sAnswer <> pv_csGetRecordSkip Then '真のとき、設定レコードのロードをスキップする 'WebUpdateで使用するテーブルファイル（Access）を取得する
                        '以下の式が成り立つとき、本体のアップデートが必要
                        'ProgramUpdateのため、ProgramUpdateがアップデート情報にあった場合、ファイルをダウンロードする
                        If sAnswer <> "" Then
                            btnClose.Enabled = True '終了ボタンを使用可
                            btnHistory.Enabled = True
                            Return sAnswer
                        End If

                        ' Only the newest year, pv_clNendo, gets the program-only download. For
                        ' older years sAnswer is forced to "" so they take the without-program
                        ' download below.
                        If i = pv_clNendo Then
                            '対象年度すべてのUpdateファイルをダウンロードする（但し、プログラム更新分のみ）
                            sAnswer = Get_AllDataUpdateMDBonlyProgram(i) 'プログラムのみ最新をダウンロードする  向こう１０年度分プログラムファイルをダウンロードする　2019.12.16

                            Select Case sAnswer
                                Case ""
                                Case "OK"
                                    ' A log fetch failure leaves the Select with sAnswer still
                                    ' "OK", so the without-program download for this year is
                                    ' skipped.
                                    If "" <> Get_AllDataLogMDB(0) Then Exit Select

                                    If pv_iWebUpdateNum > 0 Then
                                        Call SetFlg_ForUpdate() 'Flg Update
                                        Call SetFlg_ForAdd() 'Flg　Add
                                        Call SetUnLoad() 'Flg Delete
                                        '------年度別EnableをUpdateする  この関数を必要とする
                                        For iCount As Integer = 0 To UBound(strctWebUpdate)
                                            ' The priority test runs for every entry flagged on
                                            ' entry to this iteration, even when Load_or_UnLoad
                                            ' has just cleared its flag.
                                            If strctWebUpdate(iCount).bFlg = True Then
                                                If Load_or_UnLoad(strctWebUpdate(iCount).iXamYear, strctWebUpdate(iCount).iID) = False Then
                                                    strctWebUpdate(iCount).bFlg = False
                                                End If
                                                ' A flagged entry with priority 1 to 4 counts as a
                                                ' program update. The search stops at the first one,
                                                ' and the year loop then ends with sAnswer "OK".
                                                If 1 <= strctWebUpdate(iCount).iPriority And strctWebUpdate(iCount).iPriority <= 4 Then
                                                    bProgramUPExist = True
                                                    sAnswer = "EXIST"
                                                    Exit For '2019.04.04
                                                End If
                                            End If
                                        Next
                                        ' With no program update found, the count is zeroed so the
                                        ' grid stays empty, and sAnswer becomes "" so the year
                                        ' continues to the without-program download.
                                        If sAnswer = "OK" Then
                                            pv_iWebUpdateNum = 0 '//2019.09.13 DataGridを表示しないよう
                                            sAnswer = ""
                                        End If
                                        If sAnswer = "EXIST" Then
                                            sAnswer = "OK"
                                        End If
                                    End If
                                Case Else
                                    btnClose.Enabled = True '終了ボタンを使用可
                                    btnHistory.Enabled = True
                                    Return sAnswer
                            End Select
                        Else
                            sAnswer = "" 'この場合、Updateファイルはダウンロードしない。
                        End If

                        If bProgramUPExist = True Then Exit For '2018.08.03

                        If "" = sAnswer Then '2019.10.02
                            sAnswer = Get_AllDataUpdateMDBwithoutProgram(i)
                            '2020.01.10
                            If sAnswer <> "" Then
                                btnClose.Enabled = True '終了ボタンを使用可
                                btnHistory.Enabled = True
                                Return sAnswer
                            End If
                        End If
                    End If
                    ' RequestSkipON is switched back on here because the OFF call earlier in this
                    ' iteration cleared it.
                    Me.Invoke(New RequestSkipONDelegate(AddressOf RequestSkipON)) '2019.11.21　１周目でRequestが解除されている
                End If
            Next

            Me.Invoke(New RequestSkipOFFDelegate(AddressOf RequestSkipOFF))

            ' This overwrites whatever the year loop left in sAnswer, so the function's result
            ' depends on the log fetch from here on. A failure is thrown and then returned as its
            ' message by the Catch.
            sAnswer = Get_AllDataLogMDB(0) 'ErrorLogファイル用
            If sAnswer <> "" Then
                btnClose.Enabled = True '終了ボタンを使用可
                Throw New Exception(sAnswer) '2019.10.25
            End If

            ' The flags are recomputed over the collected entries before the grid shows them.
            If pv_iWebUpdateNum > 0 Then 'Webからダウンロード可能なプログラムがあるとき
                'Updateの状態　0:Update必要　1:Update不要

                Call SetFlg_ForUpdate() 'Flg Update
                Call SetFlg_ForAdd() 'Flg　Add

                Call DspEnableUpdateData()
            End If

            InitTable = sAnswer

        Catch ex As Exception

            sAnswer = ex.Message
            InitTable = sAnswer

        End Try

    End Function


    Private Sub SetDataGrid()
        '-----列の幅、ヘッダーの文字をセットする
        Dim iArray() As Integer = {45, 35, 40, 40, 120, 200, 0, 0, 70, 0, 0, 0}

        dgWebUpdate.CaptionVisible = False
        dgWebUpdate.RowHeadersVisible = False
        dgWebUpdate.RowHeaderWidth = 20
        Dim dts_Tbl2 As New DataGridTableStyle
        dts_Tbl2.MappingName = pv_csDT_WebUpdate
        dts_Tbl2.SelectionBackColor = Color.LightGray '2018.08.11
        dts_Tbl2.SelectionForeColor = Color.Black

        dts_Tbl2.AllowSorting = False
        dgWebUpdate.TableStyles.Add(dts_Tbl2)

        ' One style per mapping name, with the name used both as the binding and as the header.
        ' Column 1 is a check-box column, and every column is read-only.
        Dim DbcolStyle_Tbl2(UBound(pv_sTbl1MappingName, 1)) As DataGridColumnStyle
        For i As Integer = 0 To UBound(pv_sTbl1MappingName, 1)
            If i = 1 Then 'Check用
                DbcolStyle_Tbl2(i) = New DataGridBoolColumn
                DbcolStyle_Tbl2(i).ReadOnly = True
            Else
                DbcolStyle_Tbl2(i) = New DataGridTextBoxColumn
                DbcolStyle_Tbl2(i).ReadOnly = True
            End If

            ' Columns 0 and 3 are centred, column 2 is right-aligned, and the rest keep the
            ' default alignment.
            If i = 0 Or i = 3 Then '行番号
                DbcolStyle_Tbl2(i).Alignment = HorizontalAlignment.Center
            ElseIf i = 2 Then
                DbcolStyle_Tbl2(i).Alignment = HorizontalAlignment.Right
            End If

            DbcolStyle_Tbl2(i).MappingName = pv_sTbl1MappingName(i)
            DbcolStyle_Tbl2(i).HeaderText = pv_sTbl1MappingName(i)
            DbcolStyle_Tbl2(i).Width = iArray(i)
            DbcolStyle_Tbl2(i).NullText = " "
            dts_Tbl2.GridColumnStyles.Add(DbcolStyle_Tbl2(i))

        Next

    End Sub


    ''' <summary>
    ''' bFinished is set before Close here, as on every other closing path in this form.
    ''' </summary>
    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        bFinished = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes bFlg into column 1, the check column, of every row in the grid's bound table. The
    ''' DataSet and table lookups sit outside the Try, so a failure there is not caught here.
    ''' </summary>
    Private Sub SetAllCheck(ByVal bFlg As Boolean)
        Dim ds As DataSet
        Dim dt As DataTable
        Dim i, j As Integer

        ds = dgWebUpdate.DataSource
        dt = ds.Tables(dgWebUpdate.DataMember)

        Try
            j = GetMaxRow(dgWebUpdate)
            For i = 0 To j - 1
                'Rowの数だけ実施
                dt.Rows(i)(1) = bFlg
            Next
        Catch ex As Exception
            MsgBox(Err.Number & ":" & Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the row count of the table named by DataMember in the grid's DataSet. Only the Count
    ''' read is guarded, and a failure there shows a message and returns 0.
    ''' </summary>
    Private Function GetMaxRow(ByRef DataGrid As DataGridExLib.clsDataGridEx) As Integer
        Dim ds As DataSet
        Dim dt As DataTable
        ds = DataGrid.DataSource
        dt = ds.Tables(DataGrid.DataMember)

        Try
            GetMaxRow = dt.Rows.Count
        Catch ex As Exception
            MessageBox.Show("(GetMaxRow)エラー番号：" & Err.Number & vbNewLine & Err.Description, pb_csMsgTitle_01)
        End Try
    End Function

End Class
