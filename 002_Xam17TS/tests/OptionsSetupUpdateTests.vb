Option Strict Off

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit
Imports Xam17T_S

' Options, first-run setup, the year notice, web update, registration and the outside tools, on an
' install laid out in the tests' registry: HKLM is written through the XamRegTool stand-in as the
' program writes it, and InstallDir's WebUpdateT.exe only records the arguments it is started with.
Public Class OptionsSetupUpdateTests
    Implements IDisposable

    ''' <summary>
    ''' HKLM and HKCU keys of the same path: the constructor and RebuildMarker write the HKLM one,
    ''' UserValue reads the HKCU one, and the constructor deletes the HKCU one before every test.
    ''' </summary>
    Private Const KEY As String = "SOFTWARE\LANRILOR\XAM2017\Earth"
    ''' <summary>
    ''' Four levels up from the test output folder. The templates, stubs and SQL scripts are all
    ''' found from here, so a change in the output folder's depth breaks every fixture path.
    ''' </summary>
    Private ReadOnly sRepo As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../")
    ''' <summary>
    ''' A new GUID per test instance, so runs never share files; Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly sRoot As String = Path.Combine(Path.GetTempPath(), "xam17ts-options-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly sInstall As String = Path.Combine(sRoot, "Install")
    Private ReadOnly sData17 As String = Path.Combine(sRoot, "Data17")

    Public Sub New()
        ' XamRegTool, a process of its own, must write the HKLM that this process reads.
        Dim tKeys As Type = GetType(Registry).Assembly.GetType("Microsoft.Win32.KeyHandler")
        ' Reads the folder where Mono's registry keeps its machine store from the internal
        ' KeyHandler type and exports it. A child process that inherits this environment, such as
        ' XamRegTool, then reads and writes the same HKLM files as this process.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", tKeys.GetProperty("MachineStore", BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(Nothing))
        ' Gives the 2017 data folder a TXT\T000 folder holding one empty text file, so the tests
        ' that point DataDir17 at sData17 find a populated folder.
        Directory.CreateDirectory(Path.Combine(sData17, "TXT", "T000"))
        File.WriteAllText(Path.Combine(sData17, "TXT", "T000", "T000T001.txt"), "")
        ' TempDir (set below) points at sRoot\Temp, so the template tests list, delete and add
        ' files in this copy and never in the repository's templates.
        My.Computer.FileSystem.CopyDirectory(Path.Combine(sRepo, "002_Xam17TS/templates/word"), Path.Combine(sRoot, "Temp", "word"))
        Directory.CreateDirectory(sInstall)
        File.Copy(Path.Combine(sRepo, "stubs/XamRegTool/bin/Debug/XamRegTool.exe"), Path.Combine(sInstall, "XamRegTool.exe"))
        ' RecordingProgram makes the program that the web update starts; the web update tests read
        ' what it records from WebUpdateT.exe.args.
        RecordingProgram(Path.Combine(sInstall, "WebUpdateT.exe"))
        ' Deletes the HKCU key with its subkeys. False means a missing key is not an error, as on
        ' the first run.
        Registry.CurrentUser.DeleteSubKeyTree(KEY, False)
        ' Each triple is the subkey suffix, the value name and the value. DataDir16 and DataDir17
        ' start empty, so the options test can show DataDir17 being written. INSTDATE is five days
        ' back, which the key test reads as 24 trial days left.
        For Each v As String() In {({"", "InstallDir", sInstall}), ({"", "TempDir", Path.Combine(sRoot, "Temp")}), ({"", "SourceDir", "Z:\Source"}),
                                   ({"", "DataDir16", ""}), ({"", "DataDir17", ""}), ({"\INFO", "INSTDATE", Format(Now.AddDays(-5), "yyyy/MM/dd HH:mm:ss")})}
            Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(KEY & v(0))
                k.SetValue(v(1), v(2))
                k.Flush() ' on disk before XamRegTool rewrites the file
            End Using
        Next
        ' Fills strctMySubject for the subject before each test. The admin level is set after this
        ' call, so this call cannot overwrite it.
        Set_SubjectCode()
        ' Admin is what gives the first-run setup its extra proxy page, so InitSetUp needs three
        ' more presses after the year page.
        strctMySubject.sUserLevelWindows = "admin"
    End Sub

    ''' <summary>
    ''' Deletes only the files. Registry values stay behind: the next constructor clears HKCU and
    ''' rewrites its six HKLM values, but a DatabaseDir written by RebuildMarker is not reset.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(sRoot, True)
    End Sub

    ''' <summary>
    ''' Registry.GetValue returns Nothing for a missing value or key. Option Strict Off lets that
    ''' Object come back as a String, so String.Join shows a missing value as an empty field.
    ''' </summary>
    Private Shared Function UserValue(ByVal sName As String) As String
        Return Registry.GetValue("HKEY_CURRENT_USER\" & KEY, sName, Nothing)
    End Function

    ' The main window loaded over the sample index as the program loads it, with the data folder of
    ' 2017; Tag "noupdate" skips the automatic web update.
    Private Function StartMain(ByVal sTag As String, Optional ByVal bNendoDialog As Boolean = False) As frmMain
        ' Each start gets the index that NewDb builds from the schema and the sample data. The
        ' database folder is a folder beside that index, named by adding ".dir".
        pb_sIndexFilePath = NewDb("db/IndexTbl_T.sql", ".read " & Path.Combine(sRepo, "002_Xam17TS/tests/SampleData.sql"))
        strctMySubject.sDatabaseDir = Directory.CreateDirectory(pb_sIndexFilePath & ".dir").FullName
        strctMySubject.sDataDir(17) = sData17
        strctMySubject.sInitWpApp = "Word"
        strctMySubject.b2017 = True
        strctMySubject.bEnableRegDialog = False
        strctMySubject.bEnableNendoDialog = bNendoDialog
        ' The main window runs on module state that all tests share, so each start must reset
        ' these reference flags itself.
        pb_bRefNone2016 = False
        pb_bRefNone2017 = False
        ' The Tag is set before Show because it is read while the window loads. A Tag of
        ' "noupdate" skips the automatic web update.
        Dim f As New frmMain With {.Tag = sTag}
        f.Show()
        ' Lets the Load and Shown handlers run, and any modal dialogs they open, before the caller
        ' gets the window.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Unlike MainWindow.Press, which only raises Click, this raises MouseDown and MouseUp with the
    ''' given button at a point inside the item's rectangle. The item must be in the list, or
    ''' IndexOf gives -1.
    ''' </summary>
    Private Shared Sub Press(ByVal lb As ListBox, ByVal btn As MouseButtons, ByVal sItem As String)
        Dim r As Drawing.Rectangle = lb.GetItemRectangle(lb.Items.IndexOf(sItem))
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lb, {New MouseEventArgs(btn, 1, r.X + 5, r.Y + 2, 0)})
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lb, {New MouseEventArgs(btn, 1, r.X + 5, r.Y + 2, 0)})
    End Sub

    <Fact>
    Public Sub Options_OkWritesEveryTabAndTheNextOpeningShowsIt()
        ' The only dialog the OK path shows is the question whether to sync the data folder and
        ' the years; it is answered Yes.
        Using ans As New ModalAnswerer(DialogResult.Yes)
            Dim f As New frmOption
            f.Show()
            f.txtDir2017.Text = sData17
            f.chk2016.Checked = True
            f.lboxSelectFormat.SelectedItem = "B5縦-無地.dot"
            f.chkOPutMemo.Checked = True
            f.rdoUpdateMonth.Checked = True
            f.btnOK.PerformClick()
            Assert.Equal("データフォルダと検索対象年度の設定の同期をとりますか？", String.Join("|", ans.Shown))
            Assert.True(f.IsDisposed)
        End Using
        ' DataDir17 was written by XamRegTool, a separate process, so this only passes because of
        ' the shared machine store set up in the constructor.
        Assert.Equal(sData17, Registry.GetValue("HKEY_LOCAL_MACHINE\" & KEY, "DataDir17", ""))
        ' rdoUpdateMonth is stored as mode 2, which IsWebUpdateExecute makes due one month after
        ' the last update.
        Assert.Equal("true|B5縦-無地.dot|11110000|2", String.Join("|", {"Select17", "DefaultTemplate", "TestOutputInfo", "WebUpdateMode"}.Select(AddressOf UserValue)))
        Assert.True(pb_bChangeConfigFlag) ' the restart offer of MenuTOption
        ' What XamRegTool wrote is read back in this session.
        Assert.Equal(sData17, strctMySubject.sDataDir(17))
        ' A second options form is loaded from the registry, to show that what OK wrote is read
        ' back.
        Dim g As New frmOption
        g.Show()
        Assert.Equal(sData17, g.txtDir2017.Text)
        Assert.True(g.chk2017.Checked)
        ' Cancel closes the form without writing anything.
        g.btnCan.PerformClick()
    End Sub

    <Fact>
    Public Sub FormatList_PressPicksTheItemForTheMenuAndTheDrag()
        ' A copy whose name, without its extension, is not in pv_csSystemTemplate, so the menu can
        ' delete it.
        Dim sMine As String = Path.Combine(sRoot, "Temp", "word", "自作.dot")
        File.Copy(Path.Combine(sRoot, "Temp", "word", "A4縦.dot"), sMine)
        Dim f As New frmOption
        f.Show()
        Dim lb As ListBox = f.lboxSelectFormat
        ' The right press selects the item, so the context menu then acts on it.
        Press(lb, MouseButtons.Right, "A4縦.dot")
        f.ContextMenuStripPaperFormat.Show(lb, 5, 5)
        Assert.Equal("A4縦.dot", lb.SelectedItem)
        ' A4縦 is one of the templates in pv_csSystemTemplate, so its delete item is disabled.
        Assert.False(f.ToolStripMenuItemDelete.Enabled) ' a template that comes with the program
        f.ContextMenuStripPaperFormat.Close()
        Press(lb, MouseButtons.Right, "自作.dot")
        f.ContextMenuStripPaperFormat.Show(lb, 5, 5)
        Assert.True(f.ToolStripMenuItemDelete.Enabled)
        f.ContextMenuStripPaperFormat.Close()
        ' OK confirms the deletion; the assertion then checks the question named the file.
        Using ans As New ModalAnswerer(DialogResult.OK)
            f.ToolStripMenuItemDelete.PerformClick()
            Assert.Equal("本当に「自作.dot」を削除しますか？", String.Join("|", ans.Shown))
        End Using
        Assert.False(File.Exists(sMine))
        Assert.DoesNotContain("自作.dot", lb.Items.Cast(Of String))
        ' A left press over an item is where MouseMove starts the template's drag from.
        Dim r As Drawing.Rectangle = lb.GetItemRectangle(1)
        GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lb, {New MouseEventArgs(MouseButtons.Left, 1, r.X + 5, r.Y + 2, 0)})
        ' The private field mouseDownPoint is read by reflection; it must hold exactly the pressed
        ' point.
        Assert.Equal(New Drawing.Point(r.X + 5, r.Y + 2), GetType(frmOption).GetField("mouseDownPoint", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
        f.btnCan.PerformClick()
    End Sub

    ' A template dropped on the list is copied into TempDir\word and listed.
    <Fact>
    Public Sub FormatList_DroppedTemplateIsCopiedAndListed()
        ' The file sits outside TempDir\word, so a drop has to copy it into that folder before it
        ' can be listed.
        Dim sMine As String = Path.Combine(sRoot, "自作.dot")
        File.Copy(Path.Combine(sRoot, "Temp", "word", "A4縦.dot"), sMine)
        Dim f As New frmOption
        f.Show()
        Drop(f.lboxSelectFormat, sMine)
        Assert.True(File.Exists(Path.Combine(sRoot, "Temp", "word", "自作.dot")))
        Assert.Contains("自作.dot", f.lboxSelectFormat.Items.Cast(Of String))
        f.btnCan.PerformClick()
    End Sub

    <Fact>
    Public Sub InitSetUp_AsksForAYearThenWritesTheChoices()
        Using ans As New ModalAnswerer()
            Dim f As New frmInitSetUp(False)
            f.Show()
            f.lboxSelectFormat.SelectedItem = "B5縦-無地.dot"
            ' The pages before the year page are passed with their defaults. The one template
            ' chosen above is the only choice the test makes.
            For i As Integer = 1 To 4
                f.btnForward.PerformClick() ' the 4th: on the year page with no year checked
            Next
            ' The warning is shown only once, and the form stays on the year page.
            Assert.Equal("検索対象とする年度が選択されていません。" & vbCrLf & "いずれかの年度にチェックを入れてください。", String.Join("|", ans.Shown))
            f.chk2017.Checked = True
            ' Guarded by IsDisposed because the last press closes the form, and the form must not
            ' be pressed again after that.
            For i As Integer = 1 To 3
                If Not f.IsDisposed Then f.btnForward.PerformClick() ' to 完了 (the proxy page for admins)
            Next
            Assert.True(f.IsDisposed)
        End Using
        ' Besides the chosen template and year, setup also writes Word as the word processor and
        ' mode 1, a weekly update.
        Assert.Equal("Word|true|B5縦-無地.dot|1", String.Join("|", {"WpApp", "Select17", "DefaultTemplate", "WebUpdateMode"}.Select(AddressOf UserValue)))
    End Sub

    <Fact>
    Public Sub YearNotice_AtTheStartShowsTheYearsAndOpensTheOptions()
        ' HKCU says "false", but StartMain is passed True, so the notice is shown anyway. After
        ' the start, HKCU holds "true" again (checked below).
        Registry.SetValue("HKEY_CURRENT_USER\" & KEY, "EnableNendoDialog", "false")
        Dim sNotice As String = ""
        Dim f As frmMain
        ' The answers go to the dialogs in the order they open: first the year notice (its text is
        ' kept, then 今すぐ設定する is pressed), then the options form it opens (cancelled).
        Using ans As New ModalAnswerer(New Action(Of Form)(Sub(d)
                                                              sNotice = CType(d, frmSearchNendo).lblMessage.Text
                                                              CType(d, frmSearchNendo).btnConfigNow.PerformClick()
                                                          End Sub),
                                       New Action(Of Form)(Sub(d) CType(d, frmOption).btnCan.PerformClick()))
            f = StartMain("noupdate", True)
            Assert.Equal("frmSearchNendo|frmOption", String.Join("|", ans.Shown))
        End Using
        ' 2017 has its data folder set and its year selected, so both marks are ○. 2016 is set up
        ' with neither, so both are ×.
        Assert.Contains("2017年度（平成29年度）" & StrDup(5, "　") & " ○" & StrDup(5, "　") & "○", sNotice)
        Assert.Contains("2016年度（平成28年度）" & StrDup(5, "　") & " ×" & StrDup(5, "　") & "×", sNotice)
        Assert.Equal("true", UserValue("EnableNendoDialog"))
        ' A notice closed with its checkbox set writes "false", which turns the notice off at the
        ' next start.
        Dim n As New frmSearchNendo
        n.Show()
        n.chkDontCare.Checked = True
        n.btnOK.PerformClick()
        Assert.Equal("false", UserValue("EnableNendoDialog"))
        f.Close()
    End Sub

    <Fact>
    Public Sub WebUpdate_MenuInTheTrialStartsTheUpdaterAndCloses()
        ' The answers in order: OK on frmAlertWebUpdate, then OK on the message box that says the
        ' program is closing.
        Using ans As New ModalAnswerer(New Action(Of Form)(Sub(d) CType(d, frmAlertWebUpdate).btnOK.PerformClick()), DialogResult.OK)
            Dim f As frmMain = StartMain("noupdate")
            f.MenuTWebUpdate.PerformClick()
            Assert.Equal("frmAlertWebUpdate|Webアップデートを行うため、Xam2017を終了します。", String.Join("|", ans.Shown))
            Assert.True(f.IsDisposed)
        End Using
        ' The updater is a separate process, so the test polls for its record for up to 50 × 100
        ' ms, five seconds in all.
        Dim sArgs As String = Path.Combine(sInstall, "WebUpdateT.exe.args")
        For i As Integer = 1 To 50
            If File.Exists(sArgs) Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.Equal("[10011111]", File.ReadAllText(sArgs).Trim())
    End Sub

    <Fact>
    Public Sub WebUpdate_AtTheStartAfterTheTrialStartsNothingAndCanBeTurnedOff()
        ' 40 days after installation is past the trial; the 5-day INSTDATE left 24 days, so the
        ' trial ends after about 29.
        strctMySubject.dtInstallDate = Now.AddDays(-40)
        Using ans As New ModalAnswerer(New Action(Of Form)(Sub(d)
                                                              CType(d, frmAlertWebUpdate2).chkDontCare.Checked = True
                                                              CType(d, frmAlertWebUpdate2).btnOK.PerformClick()
                                                          End Sub))
            ' An empty Tag lets the automatic web update run during the start.
            Dim f As frmMain = StartMain("")
            Assert.Equal("frmAlertWebUpdate2", String.Join("|", ans.Shown))
            Assert.False(f.IsDisposed)
            f.Close()
        End Using
        ' Mode 3 is manual: IsWebUpdateExecute rejects it by its range check and never returns
        ' True for it.
        Assert.Equal("3", UserValue("WebUpdateMode"))
        Assert.False(File.Exists(Path.Combine(sInstall, "WebUpdateT.exe.args")))
    End Sub

    <Fact>
    Public Sub IsWebUpdateExecute_IsDueAfterTheIntervalOfItsMode()
        ' The constructor deleted the HKCU key, so WebUpdateTime is missing, TryParse fails and
        ' the update is due whatever the mode.
        Assert.True(IsWebUpdateExecute(1)) ' never updated
        ' Each case gives the mode, the day offset of the last update and whether an update is
        ' due. Example: mode 1 at −7 gives last.Date + 7 = today, and today ≤ today, so True; at
        ' −6 the due date is tomorrow, so False. Mode 2 at −27 gives a date one month on, which is
        ' always after today; at −31 it never is.
        For Each c As Object() In {({0, -1, True}), ({0, 0, False}), ({1, -6, False}), ({1, -7, True}), ({2, -27, False}), ({2, -31, True}), ({3, -400, False})}
            ' The time is set to 23:00, so these cases also check that IsWebUpdateExecute compares
            ' whole days (dtLast.Date), not times.
            SetRegValue("WebUpdateTime", Format(Today.AddDays(c(1)).AddHours(23), "yyyy/MM/dd HH:mm:ss"))
            Assert.True(CBool(c(2)) = IsWebUpdateExecute(CInt(c(0))), "mode " & c(0) & ", " & c(1) & " days")
        Next
    End Sub

    <Fact>
    Public Sub KeyRegistration_RefusesEveryKey()
        strctMySubject.sSerialKey = "XAM17-0001"
        Using ans As New ModalAnswerer()
            Dim f As New frmUsrRegist
            f.Show()
            ' This key does not equal what mdlKeygen.Generate returns for the serial, so the form
            ' shows its error and stays open.
            f.txtKey.Text = "ABCD-EFGH"
            f.btnRegist.PerformClick()
            Assert.Equal("キーが正しくありません。シリアルNo.とキーをご確認ください。", String.Join("|", ans.Shown))
            Assert.False(f.IsDisposed)
            f.Close()
        End Using
        ' WriteRegistInfo was never reached, so no REGKEY value exists.
        Assert.Null(Registry.GetValue("HKEY_LOCAL_MACHINE\" & KEY & "\INFO", "REGKEY", Nothing))
        Assert.False(IsUserRegistDone())
        Assert.Equal(24, pb_nWebUpdateInfo) ' trial days left
    End Sub

    ' The installed program's tools and system-information scripts beside the running program
    ' (StartupPath), as start.sh lays their stand-ins into InstallDir, with a Xam17T_S.exe there that
    ' records its start; and the desktop, where the report goes.
    Private Function InstallTools() As String
        ' These are placed beside the running test program, where the program starts its tools,
        ' not in InstallDir.
        Dim sDir As String = Application.StartupPath
        Dim sFiles As New List(Of String)
        For Each s As String In Directory.GetFiles(Path.Combine(sRepo, "stubs/sysinfo"), "*.cmd")
            sFiles.Add(Path.Combine(sDir, Path.GetFileName(s)))
            File.Copy(s, sFiles.Last(), True)
        Next
        ' One executable is copied under the three tool names; overwriting is allowed because
        ' several tests call this.
        For Each sTool As String In {"RebuildDB2", "XamCopyTool2", "caclssdr"}
            File.Copy(Path.Combine(sRepo, "stubs/XamTools/bin/Debug/XamTools.exe"), Path.Combine(sDir, sTool & ".exe"), True)
        Next
        ' Makes the copied scripts executable on Unix. Each path is quoted, and the test waits
        ' until chmod finishes before using them.
        Process.Start(New ProcessStartInfo("chmod", "+x """ & String.Join(""" """, sFiles) & """") With {.UseShellExecute = False}).WaitForExit()
        RecordingProgram(Path.Combine(sDir, "Xam17T_S.exe"))
        ' Removes a record left by an earlier test, so SpinUntil below waits for the record of
        ' this test's restart.
        File.Delete(Path.Combine(sDir, "Xam17T_S.exe.args"))
        ' The desktop folder may be missing in a test environment, so it is created. An old report
        ' is deleted so that the Cancel path can be checked for writing nothing.
        Dim sInfo As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Xam2017システム情報.txt")
        Directory.CreateDirectory(Path.GetDirectoryName(sInfo))
        File.Delete(sInfo)
        Return sInfo
    End Function

    ' Cancel writes nothing; OK writes every section, the scripts' and the processor's included.
    <Fact>
    Public Sub SystemInfo_WritesTheReportWithEverySection()
        Dim sInfo As String = InstallTools()
        Dim sAsk As String = "システム情報を取得しますか？" & vbCrLf & vbCrLf & "プログラムの動作に問題がある場合、システム情報をサポートに送ることにより問題解決の役に立つ場合があります。"
        ' The first start answers the question with Cancel; the second (below) answers it with the
        ' default.
        Using ans As New ModalAnswerer(DialogResult.Cancel)
            Dim f As frmMain = StartMain("noupdate")
            f.MenuHSystemInfo.PerformClick()
            Assert.Equal({sAsk}, ans.Shown)
            Assert.False(File.Exists(sInfo))
            f.Close()
        End Using
        Using ans As New ModalAnswerer()
            Dim f As frmMain = StartMain("noupdate")
            f.MenuHSystemInfo.PerformClick()
            Assert.Equal({sAsk, "システム情報を取得しました。" & vbCrLf & vbCrLf & "デスクトップに作成された「Xam2017システム情報」というファイルをメールに添付してお送りください。"}, ans.Shown)
            f.Close()
        End Using
        ' The report is read as Shift_JIS and split on CRLF only, which also checks its encoding
        ' and line ends.
        Dim sLines() As String = File.ReadAllText(sInfo, Text.Encoding.GetEncoding("shift_jis")).Split({vbCrLf}, StringSplitOptions.None)
        ' The section headings must appear in exactly this order.
        Assert.Equal({"■OS", "■.NET Framework", "■Webブラウザ", "■Word", "■CPU", "■メモリ", "■ディスク", "■レジストリ"}, sLines.Where(Function(s) s.StartsWith("■")))
        Assert.Contains("CreationClassName:Win32_Processor", sLines)
        Assert.Contains("    InstallDir    string    " & sInstall, sLines)
    End Sub

    ' The marker that WebUpdateT leaves for a rebuild, under sDb, which becomes the installed
    ' DatabaseDir, where the rebuild tool looks.
    Private Function RebuildMarker(ByVal sDb As String) As String
        ' The marker file goes into an Update folder under sDb, with this exact name.
        Dim sMarker As String = Path.Combine(Directory.CreateDirectory(Path.Combine(sDb, "Update")).FullName, "___$$$BootRebuild$$$___.$$$")
        File.WriteAllText(sMarker, "")
        ' DatabaseDir is written to HKLM so the rebuild tool, a separate process, finds the
        ' marker.
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(KEY)
            k.SetValue("DatabaseDir", sDb)
            k.Flush() ' on disk for the rebuild tool
        End Using
        Return sMarker
    End Function

    ' データベース再構築 starts the rebuild, which removes the marker that WebUpdateT left and
    ' starts the program again, and the window closes; データファイルのアクセス権の変更 starts its
    ' tool and the window stays. (問題データのインストール ends this process: End.)
    <Fact>
    Public Sub Tools_StartTheirPrograms()
        InstallTools()
        Using ans As New ModalAnswerer()
            Dim f As frmMain = StartMain("noupdate")
            Dim sMarker As String = RebuildMarker(strctMySubject.sDatabaseDir)
            ' This tool is started while the window stays open; no message is shown for it.
            f.MenuTCaclssdr.PerformClick()
            Assert.False(f.IsDisposed)
            f.MenuTRebuildDB.PerformClick()
            Assert.Equal({"データベース再構築を行うため、Xam2017を終了します。"}, ans.Shown)
            Assert.True(f.IsDisposed)
            ' The restart is recorded by the Xam17T_S.exe copy beside the tests; the test waits up
            ' to ten seconds for that record.
            Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(Path.Combine(Application.StartupPath, "Xam17T_S.exe.args")), 10000))
            Assert.False(File.Exists(sMarker))
        End Using
    End Sub

    ' The start finds the marker: OK ends it (a clean return from the boot) and the rebuild removes
    ' the marker and starts the program again.
    <Fact>
    Public Sub Start_WithTheRebuildMarker_EndsAndTheRebuildStartsTheProgram()
        InstallTools()
        Dim sDb As String = Path.Combine(sRoot, "Database")
        Dim sMarker As String = RebuildMarker(sDb)
        ' The index moves into the folder that DatabaseDir now names, so the start finds its
        ' database there.
        File.Move(NewDb("db/IndexTbl_T.sql"), Path.Combine(sDb, "IndexTbl_T.mdb"))
        ' The start gets a word-processor setting of Word before it runs.
        Registry.SetValue("HKEY_CURRENT_USER\" & KEY, "WpApp", "Word")
        ' On a thread of its own, as in its own process: Mono leaves the ended start's quit message
        ' in that thread's queue.
        Dim sShown As String = Nothing, exBoot As Exception = Nothing
        Dim t As New Threading.Thread(Sub()
                                          Try
                                              Using ans As New ModalAnswerer()
                                                  clsBoot.main()
                                                  sShown = ans.Shown.Last()
                                              End Using
                                          Catch ex As Exception
                                              exBoot = ex
                                          End Try
                                      End Sub)
        ' Windows Forms dialogs need a single-threaded apartment, so the thread is made STA before
        ' it starts.
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        t.Join()
        ' The start must end with its message and no exception; anything thrown on the thread is
        ' kept here and checked now.
        Assert.Null(exBoot)
        Assert.Equal("データベース再構築を行うため、Xam2017を終了します。", sShown)
        Assert.True(Threading.SpinWait.SpinUntil(Function() File.Exists(Path.Combine(Application.StartupPath, "Xam17T_S.exe.args")), 10000))
        Assert.False(File.Exists(sMarker))
    End Sub

End Class
