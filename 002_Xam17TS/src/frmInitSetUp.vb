''' <summary>
''' Runs the first-time settings wizard as a sequence of panels numbered 0 to 6, with pv_iPanelNum
''' as the only state that decides which panel is shown and how the Back and Forward buttons behave.
''' Load pre-fills the controls, then moves to panel 1. Forward validates the current panel before
''' it advances. On the last panel it gathers the controls into a SET_OPTION structure, writes it
''' out, and allows the close that the Closing handler otherwise cancels. When the form is built
''' with the uninstall flag, FormClosed then offers administrators an uninstall of an earlier
''' installed program and deletes its registry key through a helper executable.
''' </summary>
Public Class frmInitSetUp
    '閉じる
    Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Int32) As IntPtr
    Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Int32, ByVal wFlags As Int32) As Int32
    ''' <summary>
    ''' Command ID of the Close item in the window's system menu; it is used with MF_BYCOMMAND so
    ''' RemoveMenu matches by ID rather than by position.
    ''' </summary>
    Private Shared SC_CLOSE As Integer = &HF060
    Private Shared MF_BYCOMMAND As Integer = 0

    ''' <summary>
    ''' Stays False until Finish is pressed on panel 6; until then the Closing handler cancels every
    ''' close attempt, including Alt+F4.
    ''' </summary>
    Private bFinished As Boolean = False    'フォームの終了をCancelをせずに閉じる時に使用
    ''' <summary>
    ''' Index of the visible panel, 0 to 6; PanelControl reads it and the navigation handlers change
    ''' it.
    ''' </summary>
    Private pv_iPanelNum As Integer = 0

    ''' <summary>
    ''' Set only by the constructor; when True, FormClosed runs the uninstall prompt.
    ''' </summary>
    Private pv_bIsAlertUninstall As Boolean

    Public Sub New(Optional ByVal bIsAlertUninstall As Boolean = False)
        MyBase.New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        'フォームの「閉じる」ボタンを無効にする
        Dim hSysMenus As IntPtr = GetSystemMenu(Handle, 0)
        Dim iAns As Int32 = RemoveMenu(hSysMenus, SC_CLOSE, MF_BYCOMMAND)

        pv_bIsAlertUninstall = bIsAlertUninstall
    End Sub

    Private Sub frmInitSetUp_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Combined with the removed Close menu item, this makes the Finish branch of
        ' btnForward_Click the only way the form closes.
        If bFinished Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    Private Sub frmInitSetUp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'アンインストールを促す
        If pv_bIsAlertUninstall Then
            ' Load normally sets this value already; the Nothing check covers the case where Load
            ' never reached that line.
            If strctMySubject.sUserLevelWindows Is Nothing Then
                strctMySubject.sUserLevelWindows = CStr(IIf(IsAdministratorsMember, "admin", "normal"))
            End If
            If strctMySubject.sUserLevelWindows.ToLower = "admin" Then
                Try
                    Dim sKeyName As String = "Xam2016"
                    ' The program name is the key name followed by a subject suffix; it must match
                    ' the DisplayName in the Uninstall registry entry exactly, or
                    ' GetUninstallCommand returns "".
                    Dim sProgramName As String = sKeyName & IIf(True, "地学・総合", strctMySubject.sSubjectNameJP)
                    Dim sUninstallCmd As String = GetUninstallCommand(sProgramName)
                    If sUninstallCmd <> "" Then
                        Dim ans As DialogResult = MessageBox.Show("ここで " & sProgramName & " をアンインストールしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If ans = DialogResult.Yes Then
                            Try
                                With New Process
                                    'アンインストール
                                    .StartInfo.FileName = sUninstallCmd.Substring(0, sUninstallCmd.IndexOf("/") - 1)
                                    .StartInfo.Arguments = "/qn " & sUninstallCmd.Substring(sUninstallCmd.IndexOf("/"))
                                    ' Every platform except XP gets the RunAs verb so the process
                                    ' is started elevated.
                                    If pb_enumWindowsPlatformID <> WindowsPlatformID.WINDOWS_XP Then
                                        .StartInfo.Verb = "RunAs"
                                    End If
                                    .Start()
                                    ' Waits for the uninstall to finish, so the key deletion below
                                    ' cannot start before it ends.
                                    .WaitForExit()
                                    .Close()
                                End With

                                With New Process
                                    Dim iExitCode As Integer = -1
                                    Try
                                        'キー削除
                                        .StartInfo.FileName = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "XamRegTool.exe"
                                        ' Deletes the per-subject key under the key name, for
                                        ' example "del Xam2016\" plus the English subject name.
                                        .StartInfo.Arguments = "del " & sKeyName & "\" & strctMySubject.sSubjectNameEN
                                        If pb_enumWindowsPlatformID <> WindowsPlatformID.WINDOWS_XP Then
                                            .StartInfo.Verb = "RunAs"
                                        End If
                                        .Start()
                                        .WaitForExit()
                                        iExitCode = .ExitCode

                                        .Close()
                                    Catch ex As System.Exception
                                        ' Error number 5 closes the process object quietly; any
                                        ' other error is shown and Exit Sub skips the rest of the
                                        ' handler.
                                        If Err.Number = 5 Then 'ユーザーがサインインしている状態でユーザー権限でアンインストール→アクセス拒否
                                            .Close()
                                        Else
                                            MessageBox.Show("frmSucceedDB_FormClosed：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit Sub
                                        End If
                                    End Try
                                End With
                            Catch ex As System.Exception
                                MessageBox.Show(sProgramName & " をアンインストールできませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End Try
                        End If
                    Else
                        ' This test is always true inside the Else branch; it handles the case
                        ' where no matching Uninstall entry exists.
                        If sUninstallCmd = "" Then
                            Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\LANRILOR\" & sKeyName & "\Earth")
                                If key Is Nothing Then
                                    ' When the key is absent there is nothing to delete, so the
                                    ' handler leaves the Try; the Using block still disposes the
                                    ' key first.
                                    Exit Try
                                End If
                                With New Process
                                    Dim iExitCode As Integer = -1
                                    Try
                                        'キー削除
                                        .StartInfo.FileName = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "XamRegTool.exe"
                                        ' Same helper executable and elevation as above, but this
                                        ' deletes the fixed "Earth" subkey instead of the
                                        ' subject's key.
                                        .StartInfo.Arguments = "del " & sKeyName & "\Earth"
                                        If pb_enumWindowsPlatformID <> WindowsPlatformID.WINDOWS_XP Then
                                            .StartInfo.Verb = "RunAs"
                                        End If
                                        .Start()
                                        .WaitForExit()
                                        iExitCode = .ExitCode

                                        .Close()
                                    Catch ex As System.Exception
                                        If Err.Number = 5 Then 'ユーザーがサインインしている状態でユーザー権限でアンインストール→アクセス拒否
                                            .Close()
                                        Else
                                            MessageBox.Show("frmInitSetUp_FormClosed：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                            Exit Sub
                                        End If
                                    End Try
                                End With
                            End Using
                        End If
                    End If
                Catch ex As System.Exception
                    '例外処理はおこなわない
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans every subkey of HKLM Uninstall and returns the UninstallString of the first entry
    ''' whose Publisher equals a fixed string and whose DisplayName equals sProgramName; returns ""
    ''' when nothing matches.
    ''' </summary>
    Private Function GetUninstallCommand(ByVal sProgramName As String) As String
        GetUninstallCommand = ""
        Dim regKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\"
        Using objSubKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regKey)
            ' If the Uninstall key cannot be opened, objSubKey is Nothing and this line throws to
            ' the caller; FormClosed's outer Try absorbs it.
            Dim arrSubKeyNames() As String = objSubKey.GetSubKeyNames

            For Each sKeyName As String In arrSubKeyNames
                Dim objAppKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(regKey & sKeyName)
                Try
                    ' An entry that lacks Publisher or DisplayName makes GetValue return Nothing,
                    ' so ToString throws; the empty Catch skips that entry and the scan continues.
                    If objAppKey.GetValue("Publisher").ToString = "株式会社torvevo" And objAppKey.GetValue("DisplayName").ToString = sProgramName Then
                        GetUninstallCommand = objAppKey.GetValue("UninstallString").ToString
                        ' Exit Function still runs the Finally and disposes the Using key, so no
                        ' key handle is left open.
                        Exit Function
                    End If
                Catch ex As System.Exception
                Finally
                    ' Every subkey opened in the loop is closed here, whether it matched, failed
                    ' to match or threw.
                    objAppKey.Close()
                End Try
            Next

        End Using
        Exit Function
    End Function

    ''' <summary>
    ''' Builds the initial state: header text, small-screen layout, fixed year restrictions, and a
    ''' visible panel 0 while the settings load. Only then does it switch to panel 1.
    ''' </summary>
    Private Sub frmInitSetUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim typPreOpt As SET_OPTION = Nothing
        lblSubjectName.Text = "Xam2017 " & strctMySubject.sSubjectNameJP
        picDemo.Visible = False
        picNormal.Visible = True

        Me.StartPosition = FormStartPosition.CenterScreen

        Dim bounds As System.Drawing.Rectangle
        bounds = Screen.PrimaryScreen.Bounds
        ' On screens shorter than 768 pixels, the panels move up to the header picture's top and
        ' the buttons rise by the same gap. For example, if Panel_0.Top is 120 and picNormal.Top
        ' is 40, the buttons move up 80.
        If bounds.Height < 768 Then
            Dim iHeight As Integer = Panel_0.Top - picNormal.Top
            Panel_0.Top = picNormal.Top
            Panel_1.Top = picNormal.Top
            Panel_2.Top = picNormal.Top
            Panel_3.Top = picNormal.Top
            Panel_4.Top = picNormal.Top
            Panel_5.Top = picNormal.Top
            Panel_6.Top = picNormal.Top
            btnBack.Top = btnBack.Top - iHeight
            btnForward.Top = btnForward.Top - iHeight

            lblTitle.Visible = False
            lblMessage.Visible = False
            lblSubjectName.Visible = False
            picDemo.Visible = False
            picNormal.Visible = False

            Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Inherit
            ' The height is set while AutoScaleMode is Inherit and then restored to Font. The
            ' extra 36 pixels below the Forward button leave room for the title bar and border.
            Me.Height = btnForward.Top + btnForward.Height + 36
            Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Font
            ' With the header labels hidden, the title, the subject name without spaces, and the
            ' setup text move into the window caption.
            Me.Text = lblTitle.Text & " " & Replace(lblSubjectName.Text, " ", "") & " 初期設定"
        End If

        '設定メニューに合わせてフォーム調整
        strctMySubject.bNewBunruiMode = False   '00/03/09追加（東大化学）

        With Me
            ' The years 2000 through 2005 are always unchecked and disabled. They still appear in
            ' the panel-4 validation, but they can never satisfy it.
            .chk2005.Checked = False
            .chk2005.Enabled = False
            .chk2004.Checked = False
            .chk2004.Enabled = False
            .chk2003.Checked = False
            .chk2003.Enabled = False
            .chk2002.Checked = False
            .chk2002.Enabled = False
            .chk2001.Checked = False
            .chk2001.Enabled = False
            .chk2000.Checked = False
            .chk2000.Enabled = False
            .GroupBox12.Visible = False
            .Label13.Top = 48
            .Label14.Top = 95
            .Label14.Text = "検索対象とする年度は少ないほうが検索が早くなります。"
            .lblMaxSelect.Visible = False
        End With

        ' Panel 0 disables both buttons, so the user cannot navigate while the slower loading
        ' below runs.
        PanelControl()

        ' Show and Refresh paint the form now, before the loading work; otherwise the window would
        ' stay blank until Load returns.
        Me.Show()
        Me.Refresh()

        ' The navigation handlers call ToLower on this value, so it must be set before the user
        ' can click Back or Forward.
        strctMySubject.sUserLevelWindows = CStr(IIf(IsAdministratorsMember, "admin", "normal"))

        'Xam 2010化 2009/5/26
        'Xam 国語 2010改良 2010/01/14
        SetObject(typPreOpt)
        ' SetObject runs first so the structure handed to this call and to SetOption carries
        ' references to this form's controls.
        GetOldXamDataDir(typPreOpt)

        SetOption(typPreOpt)
        'End Xam 国語 2010改良 2010/01/14

        pv_iPanelNum = 1
        PanelControl()
    End Sub

    ''' <summary>
    ''' Hides all seven panels, then shows the one for pv_iPanelNum and sets the buttons. Panel 0
    ''' disables both buttons, panel 1 disables only Back, and panel 6 relabels Forward as Finish. A
    ''' value outside 0 to 6 leaves every panel hidden and the buttons as they were.
    ''' </summary>
    Private Sub PanelControl()
        Panel_0.Visible = False
        Panel_1.Visible = False
        Panel_2.Visible = False
        Panel_3.Visible = False
        Panel_4.Visible = False
        Panel_5.Visible = False
        Panel_6.Visible = False

        Select Case pv_iPanelNum
            Case 0
                Panel_0.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = False
                btnBack.Enabled = False
            Case 1
                Panel_1.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = False
            Case 2
                Panel_2.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 3
                Panel_3.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 4
                Panel_4.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 5
                Panel_5.Visible = True
                btnForward.Text = "次へ"
                btnForward.Enabled = True
                btnBack.Enabled = True
            Case 6
                Panel_6.Visible = True
                btnForward.Text = "完了"
                btnForward.Enabled = True
                btnBack.Enabled = True
        End Select
    End Sub

    '「次へ」or「完了」
    Private Sub btnForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForward.Click

        Dim typOption As SET_OPTION = Nothing
        '年度が１つもチェックされていなかったら抜ける
        If pv_iPanelNum = 4 AndAlso _
            Not chk2017.Checked And Not chk2016.Checked And Not chk2015.Checked And Not chk2014.Checked And _
            Not chk2013.Checked And Not chk2012.Checked And Not chk2011.Checked And Not chk2010.Checked And _
            Not chk2009.Checked And Not chk2008.Checked And Not chk2007.Checked And Not chk2006.Checked And _
            Not chk2005.Checked And Not chk2004.Checked And Not chk2003.Checked And Not chk2002.Checked And _
            Not chk2001.Checked And Not chk2000.Checked Then
            MsgBox("検索対象とする年度が選択されていません。" & vbCrLf & _
                    "いずれかの年度にチェックを入れてください。", _
                    MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        'Parts選択でアップデート対象ファイルが選択されていないときは先に進まない
        If pv_iPanelNum = 5 Then
            ' File types are checked only when all targets and partial file update are both
            ' selected. For every other combination the file checkboxes may all be clear.
            If rdoTargetAll.Checked = True And rdoUpdateFileParts.Checked = True Then
                If Not chkUpdateFileWord.Checked And _
                        Not chkUpdateFileIchitaro.Checked And _
                        Not chkUpdateFilePDF.Checked And _
                        Not chkUpdateFileTXT.Checked And _
                        Not chkUpdateFileTXT0.Checked Then
                    MsgBox("Webアップデート対象とするファイルが選択されていません。" & vbCrLf & _
                            "いずれかのファイルにチェックを入れてください。", _
                            MsgBoxStyle.Exclamation, "エラー")
                    Exit Sub
                End If
            End If

            'プロキシサーバー設定正当性チェック
            If Me.chkUseProxy.Checked = True Then
                If Trim(Me.txtProxyURL.Text) <> "" Then
                    Try
                        Dim proxyUri As New Uri("http://" & Trim(Me.txtProxyURL.Text) & ":" & Me.nudProxyPort.Value.ToString)
                        Net.GlobalProxySelection.Select = New System.Net.WebProxy(proxyUri)
                    Catch ex As Exception
                        MsgBox("プロキシサーバーが正しく指定されていません。", MsgBoxStyle.Exclamation, "エラー")
                        Exit Sub
                    End Try
                Else
                    MsgBox("プロキシサーバーが正しく指定されていません。", MsgBoxStyle.Exclamation, "エラー")
                    Exit Sub
                End If
            End If
        End If

        '【完了】
        If pv_iPanelNum = 6 Then
            ' The structure is filled from the controls only at Finish, so values entered on every
            ' panel are captured together before WriteRegistry.
            SetObject(typOption)
            WriteRegistry(typOption)
            Set_SubjectCode()
            ' This must be set before Close, or the Closing handler would cancel the close.
            bFinished = True    'Cancelしない
            Me.Close()
        Else
            pv_iPanelNum = pv_iPanelNum + 1

            '管理者権限がない場合は設定しない（ユーザー、SA共用のため
            If strctMySubject.sUserLevelWindows.ToLower <> "admin" AndAlso pv_iPanelNum = 5 Then
                pv_iPanelNum = pv_iPanelNum + 1
            End If

            PanelControl()
        End If
    End Sub

    '「戻る」クリック
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click

        pv_iPanelNum = pv_iPanelNum - 1

        '管理者権限がない場合は設定しない
        If strctMySubject.sUserLevelWindows.ToLower <> "admin" AndAlso pv_iPanelNum = 5 Then
            ' This mirrors the Forward skip: without administrator rights, Back from 6 goes to 4,
            ' never to 5.
            pv_iPanelNum = pv_iPanelNum - 1
        End If

        PanelControl()

    End Sub

    ''' <summary>
    ''' Fills the structure passed by reference. The per-year directory and update fields and the
    ''' Auto/Manual fields are set to Nothing. Every other field is set to the matching control on
    ''' this form, so whoever reads the structure works on the live controls, not on copies of their
    ''' values.
    ''' </summary>
    Private Sub SetObject(ByRef typObject As SET_OPTION)
        typObject.txtDir2017 = Nothing
        typObject.txtDir2016 = Nothing
        typObject.txtDir2015 = Nothing
        typObject.txtDir2014 = Nothing
        typObject.txtDir2013 = Nothing
        typObject.txtDir2012 = Nothing
        typObject.txtDir2011 = Nothing
        typObject.txtDir2010 = Nothing
        typObject.txtDir2009 = Nothing
        typObject.txtDir2008 = Nothing
        typObject.txtDir2007 = Nothing
        typObject.txtDir2006 = Nothing
        typObject.txtDir2005 = Nothing
        typObject.txtDir2004 = Nothing
        typObject.txtDir2003 = Nothing
        typObject.txtDir2002 = Nothing
        typObject.txtDir2001 = Nothing
        typObject.txtDir2000 = Nothing
        typObject.chkUpdate2016 = Nothing
        typObject.chkUpdate2015 = Nothing
        typObject.chkUpdate2014 = Nothing
        typObject.chkUpdate2013 = Nothing
        typObject.chkUpdate2012 = Nothing
        typObject.chkUpdate2011 = Nothing
        typObject.chkUpdate2010 = Nothing
        typObject.chkUpdate2009 = Nothing
        typObject.chkUpdate2008 = Nothing
        typObject.chkUpdate2007 = Nothing
        typObject.chkUpdate2006 = Nothing
        typObject.chkUpdate2005 = Nothing
        typObject.chkUpdate2004 = Nothing

        '検索
        typObject.rdoWord = Me.rdoWord              'ワープロソフト
        typObject.rdoIchitaro = Me.rdoIchitaro
        typObject.rdoAuto = Nothing
        typObject.rdoManual = Nothing
        typObject.lboxSelectFormat = Me.lboxSelectFormat

        typObject.rdoKougo = Me.rdoKougo            '問題印刷順序
        typObject.rdoBetubetu = Me.rdoBetubetu
        typObject.rdoMondaiOnly = Me.rdoMondaiOnly
        typObject.rdoKaitouOnly = Me.rdoKaitouOnly

        'ヒストリー
        typObject.chkHistory = Me.chkHistory

        '出力情報に関して
        typObject.chkOPutFileNo = Me.chkOPutFileNo
        typObject.chkOPutNendo = Me.chkOPutNendo
        typObject.chkOPutNittei = Me.chkOPutNittei
        typObject.chkOPutMemo = Me.chkOPutMemo
        typObject.chkOPutJoken = Me.chkOPutJoken
        typObject.chkOPutBunrui = Me.chkOPutBunrui
        typObject.chkOPutBikou = Me.chkOPutBikou

        typObject.chk2017 = Me.chk2017
        typObject.chk2016 = Me.chk2016
        typObject.chk2015 = Me.chk2015
        typObject.chk2014 = Me.chk2014
        typObject.chk2013 = Me.chk2013
        typObject.chk2012 = Me.chk2012
        typObject.chk2011 = Me.chk2011
        typObject.chk2010 = Me.chk2010
        typObject.chk2009 = Me.chk2009
        typObject.chk2008 = Me.chk2008
        typObject.chk2007 = Me.chk2007
        typObject.chk2006 = Me.chk2006
        typObject.chk2005 = Me.chk2005
        typObject.chk2004 = Me.chk2004
        typObject.chk2003 = Me.chk2003
        typObject.chk2002 = Me.chk2002
        typObject.chk2001 = Me.chk2001
        typObject.chk2000 = Me.chk2000
        typObject.rdoPreDspON = Me.rdoPreDspON
        typObject.rdoPreDspOFF = Me.rdoPreDspOFF

        typObject.rdoPreDspON = Me.rdoPreDspON
        typObject.rdoPreDspOFF = Me.rdoPreDspOFF

        typObject.rdoUpdateAuto = Me.rdoUpdateAuto
        typObject.rdoUpdateDay = Me.rdoUpdateDay
        typObject.rdoUpdateWeek = Me.rdoUpdateWeek
        typObject.rdoUpdateMonth = Me.rdoUpdateMonth
        typObject.rdoUpdateManual = Me.rdoUpdateManual

        typObject.rdoTargetAll = Me.rdoTargetAll
        typObject.rdoTargetNotAll = Me.rdoTargetNotAll
        typObject.rdoUpdateFileAll = Me.rdoUpdateFileAll
        typObject.rdoUpdateFileParts = Me.rdoUpdateFileParts
        typObject.rdoUpdateFileManual = Me.rdoUpdateFileManual
        typObject.chkUpdateFileWord = Me.chkUpdateFileWord
        typObject.chkUpdateFileIchitaro = Me.chkUpdateFileIchitaro
        typObject.chkUpdateFilePDF = Me.chkUpdateFilePDF
        typObject.chkUpdateFileTXT = Me.chkUpdateFileTXT
        typObject.chkUpdateFileTXT0 = Me.chkUpdateFileTXT0

        '00/04/09プロキシ
        typObject.chkUseProxy = Me.chkUseProxy
        typObject.txtProxyURL = Me.txtProxyURL
        typObject.nudProxyPort = Me.nudProxyPort

        ' The structure field names differ from the control names here: rdoOldBunrui goes to
        ' rdoOldBunruiMode and rdoNewBunrui goes to rdoNewBunruiMode.
        typObject.rdoOldBunruiMode = Me.rdoOldBunrui
        typObject.rdoNewBunruiMode = Me.rdoNewBunrui
    End Sub

    'MS-Wordを使うかのチェックボックスクリック
    Private Sub rdoWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoWord.Click
        ' Fills the paper format list with the sizes for the chosen word processor.
        SetPaperSizeList(Me.lboxSelectFormat, "Word")
    End Sub

    'Ichitaroを使うかのチェックボックスクリック
    Private Sub rdoIchitaro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIchitaro.Click
        SetPaperSizeList(Me.lboxSelectFormat, "Ichitaro")
    End Sub

    Private Sub picKaitouOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKaitouOnly.Click
        ' The sample picture acts as part of its option: clicking it checks the matching radio
        ' button and raises that button's events.
        Me.rdoKaitouOnly.PerformClick()
    End Sub

    Private Sub picKougo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picKougo.Click
        Me.rdoKougo.PerformClick()
    End Sub

    Private Sub picBetubetu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picBetubetu.Click
        Me.rdoBetubetu.PerformClick()
    End Sub

    Private Sub picMondaiOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picMondaiOnly.Click
        Me.rdoMondaiOnly.PerformClick()
    End Sub

    Private Sub rdoKougo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKougo.CheckedChanged
        ' The codes 1 to 4 choose the print-order sample shown in rchJunjoSample. CheckedChanged
        ' fires when a button is checked and also when it is unchecked.
        ViewOutputLayout(Me.rchJunjoSample, 1)
    End Sub

    Private Sub rdoBetubetu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBetubetu.CheckedChanged
        ViewOutputLayout(Me.rchJunjoSample, 2)
    End Sub

    Private Sub rdoMondaiOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoMondaiOnly.CheckedChanged
        ViewOutputLayout(Me.rchJunjoSample, 3)
    End Sub

    Private Sub rdoKaitouOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoKaitouOnly.CheckedChanged
        ViewOutputLayout(Me.rchJunjoSample, 4)
    End Sub

    Private Sub rdoUpdateAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateAuto.CheckedChanged
        ' The frequency choices apply only to automatic update, so manual update disables them.
        Me.rdoUpdateDay.Enabled = True
        Me.rdoUpdateWeek.Enabled = True
        Me.rdoUpdateMonth.Enabled = True
    End Sub

    Private Sub rdoUpdateManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateManual.CheckedChanged
        Me.rdoUpdateDay.Enabled = False
        Me.rdoUpdateWeek.Enabled = False
        Me.rdoUpdateMonth.Enabled = False
    End Sub

    Private Sub rdoUpdateFileAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateFileAll.CheckedChanged
        ' With all files, or with manual update, the individual file-type boxes are disabled. Only
        ' partial update enables them, matching the panel-5 check.
        Me.chkUpdateFileWord.Enabled = False
        Me.chkUpdateFileIchitaro.Enabled = False
        Me.chkUpdateFilePDF.Enabled = False
        Me.chkUpdateFileTXT.Enabled = False
        Me.chkUpdateFileTXT0.Enabled = False
    End Sub

    Private Sub rdoUpdateFileParts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateFileParts.CheckedChanged
        Me.chkUpdateFileWord.Enabled = True
        Me.chkUpdateFileIchitaro.Enabled = True
        Me.chkUpdateFilePDF.Enabled = True
        Me.chkUpdateFileTXT.Enabled = True
        Me.chkUpdateFileTXT0.Enabled = True
    End Sub

    Private Sub rdoUpdateFileManual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoUpdateFileManual.CheckedChanged
        Me.chkUpdateFileWord.Enabled = False
        Me.chkUpdateFileIchitaro.Enabled = False
        Me.chkUpdateFilePDF.Enabled = False
        Me.chkUpdateFileTXT.Enabled = False
        Me.chkUpdateFileTXT0.Enabled = False
    End Sub

    Private Sub rdoTargetAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTargetAll.CheckedChanged
        ' GroupBox10 is enabled only when all targets are chosen.
        Me.GroupBox10.Enabled = True
    End Sub

    Private Sub rdoTargetNotAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoTargetNotAll.CheckedChanged
        Me.GroupBox10.Enabled = False
    End Sub

    ''' <summary>
    ''' Always returns False.
    ''' </summary>
    Private Function IsOverSelect() As Boolean
        IsOverSelect = False
    End Function

    Private Sub chk2017_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2017.CheckedChanged
        ' Any change to a year checkbox raises the shared configuration-changed flag. A change
        ' made by code counts as well, but only when the Checked value actually changes.
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2016_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2016.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2015_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2015.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2014_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2014.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2013_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2013.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2012_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2012.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2011_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2011.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2010_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2010.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2009_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2009.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2008_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2008.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2007_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2007.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2006_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2006.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2005_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2005.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2004_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2004.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2003_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2003.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2002_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2002.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2001_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2001.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

    Private Sub chk2000_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk2000.CheckedChanged
        pb_bChangeConfigFlag = True
    End Sub

End Class
