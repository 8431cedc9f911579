Option Strict Off

Imports System.Net
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit
Imports WebUpdateT

' WebUpdateT's jobs on a laid-out install (databases from the shipped schemas, a 2017 data
' folder) against the update server stand-in, reached through the proxy as the program sets it.
Public Class WebUpdateJobsTests
    Implements IDisposable

    ''' <summary>
    ''' Every server row below carries this folder URL. The server serves it from
    ''' srv/update.example/Xam2017/Update/TestDoc_T, which the constructor builds as sSrv, and the
    ''' default proxy sends the request to that server.
    ''' </summary>
    Private Const URL As String = "http://update.example/Xam2017/Update/TestDoc_T/"
    ''' <summary>
    ''' Each test gets its own root under the temp folder, and Dispose deletes the whole tree.
    ''' </summary>
    Private ReadOnly sRoot As String = IO.Path.Combine(IO.Path.GetTempPath(), "wut" & Guid.NewGuid().ToString("N"))
    Private ReadOnly sData As String = IO.Path.Combine(sRoot, "data17")
    Private ReadOnly server As Process
    ''' <summary>
    ''' One form per test. The tests reach its private methods and fields by reflection through
    ''' CallForm and SetField.
    ''' </summary>
    Private ReadOnly f As New frmWebUpdate

    Public Sub New()
        Dim sSrv As String = IO.Path.Combine(sRoot, "srv/update.example/Xam2017/Update/TestDoc_T")
        IO.Directory.CreateDirectory(IO.Path.Combine(sRoot, "db/Update"))
        IO.Directory.CreateDirectory(IO.Path.Combine(sData, "TXT/T000"))
        IO.Directory.CreateDirectory(sSrv)
        IO.File.WriteAllText(IO.Path.Combine(sData, "TXT/T000/0001T0001.txt"), "")
        ' The local log already holds ID 1 (ABCDT100001.txt). That makes server row 1 count as
        ' logged, so only rows 2 and 3 are new.
        IO.File.Move(NewDb("db/UpdateLog_T.sql", "INSERT INTO WebUpdateLog VALUES (2017,1,'2017-05-01 00:00:00','ABCDT100001.txt','2017-05-02 00:00:00','old',1,1,0)"), IO.Path.Combine(sRoot, "db/UpdateLog_T.mdb"))
        ' Server database: row 1 is already logged, row 2 is a text file and row 3 a PDF. Only
        ' rows 2 and 3 get files written next to it. The SQLite file is moved in under the .mdb
        ' name.
        IO.File.Move(NewDb("db/WebUpdate_T.sql", "INSERT INTO WebUpdate VALUES " & _
            "(1,'2017-05-01 00:00:00',2017,'" & URL & "','ABCDT100001.txt','logged',1,1,0)," & _
            "(2,'2017-06-01 00:00:00',2017,'" & URL & "','ABCDT100002.txt','new text http://x.example/a',2,1,0)," & _
            "(3,'2017-06-02 00:00:00',2017,'" & URL & "','ABCDT100003.pdf','new pdf',3,1,0)"), IO.Path.Combine(sSrv, "WebUpdate_T.mdb"))
        IO.File.WriteAllText(IO.Path.Combine(sSrv, "ABCDT100002.txt"), "new")
        IO.File.WriteAllText(IO.Path.Combine(sSrv, "ABCDT100003.pdf"), "pdf")

        ' Random.Next excludes its upper bound, so the port falls in 20000 to 59999.
        Dim port As Integer = New Random().Next(20000, 60000)
        server = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateServer.exe") & """ """ & _
            IO.Path.Combine(sRoot, "srv") & """ " & port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Blocks until the server writes its first output line, so no request is sent before that
        ' point.
        server.StandardOutput.ReadLine()
        ' Every WebRequest without its own proxy now goes to the local server, whatever host its
        ' URL names.
        WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & port)

        ' This module state is shared by all tests, which is why test parallelization is turned
        ' off for the assembly.
        strctMySubject.sDatabaseDir = IO.Path.Combine(sRoot, "db")
        strctMySubject.sInitInstallDir = sRoot
        strctMySubject.sSourceDir = "/nowhere"
        ' sDataDir is indexed so that slot 17 holds the data17 folder; ReDim gives the array
        ' exactly that many slots.
        ReDim strctMySubject.sDataDir(17)
        strctMySubject.sDataDir(17) = sData
        strctMySubject.sUpdateYear = "0000000000000"
        SetField("pv_sUpdateFile", "10011111")
        SetField("objMutex", New Threading.Mutex())
        ' SetYear_Of_Enabled must succeed on the state set above. SetPath and SetDataGrid then run
        ' in this order before any test touches the form.
        Assert.True(SetYear_Of_Enabled())
        CallForm("SetPath")
        CallForm("SetDataGrid")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        server.Kill()
        f.Dispose()
        IO.Directory.Delete(sRoot, True)
    End Sub

    ''' <summary>
    ''' MethodInfo.Invoke wraps any exception the form's method throws in a
    ''' TargetInvocationException.
    ''' </summary>
    Private Function CallForm(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(frmWebUpdate).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, args)
    End Function

    Private Sub SetField(ByVal name As String, ByVal value As Object)
        GetType(frmWebUpdate).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, value)
    End Sub

    ''' <summary>
    ''' Returns the live rows the grid is bound to, so writing a cell here changes the value the
    ''' form itself reads.
    ''' </summary>
    Private Function GridRows() As DataRowCollection
        Return CType(f.dgWebUpdate.DataSource, DataSet).Tables(f.dgWebUpdate.DataMember).Rows
    End Function

    Private Function Log(ByVal sql As String) As DataTable
        Return Fill(IO.Path.Combine(sRoot, "db/UpdateLog_T.mdb"), sql)
    End Function

    <Fact>
    Public Sub CheckForUpdates_ListsTheServerRowsNotYetLogged()
        ' InitTable returns "" when it succeeds. Rows come newest first (3 dated 06-02, then 2
        ' dated 06-01), and row 1 is left out because the log has it.
        Assert.Equal("", CallForm("InitTable"))
        Assert.Equal({"ABCDT100003.pdf", "ABCDT100002.txt"}, GridRows().Cast(Of DataRow).Select(Function(r) CStr(r(4))))
    End Sub

    <Fact>
    Public Sub Download_AppliesTickedRowsWithBackUp_LogsThem_AndKeepsUntickedInNoLoad()
        ' An older copy holding "old" already sits at the target, so the download must keep it as
        ' a ".001" backup.
        Dim sTarget As String = IO.Path.Combine(sData, "TXT0/ABCD/ABCDT100002.txt")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sTarget))
        IO.File.WriteAllText(sTarget, "old")
        CallForm("InitTable")
        CallForm("DellWebUpdateDB")
        ' Column 1 is the tick and row 0 is ABCDT100003.pdf, so only the text row is left to
        ' download.
        GridRows()(0)(1) = False
        ' No answers are queued, so the single message box is answered OK.
        Using answers As New ModalAnswerer()
            CallForm("btnDownLoad_Click", Nothing, EventArgs.Empty)
            Assert.Equal({"1個のファイルをダウンロードしました。"}, answers.Shown)
        End Using

        Assert.Equal("new", IO.File.ReadAllText(sTarget))
        Assert.Equal("old", IO.File.ReadAllText(sTarget & ".001"))
        Assert.False(IO.File.Exists(IO.Path.Combine(sData, "PDF/ABCD/ABCDT100003.pdf")))
        ' The log gains ID 2 next to the seeded ID 1, and the declined ID 3 goes to NoLoad
        ' instead.
        Assert.Equal({1, 2}, Log("SELECT ID FROM WebUpdateLog ORDER BY ID").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
        Assert.Equal(3, CInt(Log("SELECT ID FROM NoLoad").Rows(0)(0)))
        ' The refreshed list keeps only the declined row, unticked.
        Assert.Equal({"ABCDT100003.pdf:False"}, GridRows().Cast(Of DataRow).Select(Function(r) r(4) & ":" & r(1)))
    End Sub

    ' Each row's チェック box shows its value (the first one too); a click on a box toggles both
    ' the value that the download takes and the box.
    <Fact>
    Public Sub CheckColumn_ShowsEachValue_AndAClickTogglesBoth()
        CallForm("InitTable")
        Using host As New Form With {.Size = New Drawing.Size(900, 400)}
            host.Controls.Add(f.dgWebUpdate)
            host.Show()
            Application.DoEvents()
            ' After InitTable both rows read True and both boxes are drawn ticked.
            Assert.Equal("True:True True:True", Boxes())
            ' Each pass clicks row 0's box once. The first click unticks it and the second ticks
            ' it again, while row 1 stays unchanged.
            For Each sAfter As String In {"False:False True:True", "True:True True:True"}
                Dim r As Drawing.Rectangle = f.dgWebUpdate.GetCellBounds(0, 1)
                For Each iMsg As Integer In {&H201, &H202}
                    ' A button-down with wParam 1, then a button-up with 0, at the cell's centre,
                    ' with y in the high word and x in the low word. For example, a cell at X=100,
                    ' Y=40, 50x20 gives x=125, y=50 and lParam 50<<16 Or 125 = 3276925.
                    Dim m As Message = Message.Create(f.dgWebUpdate.Handle, iMsg, New IntPtr(If(iMsg = &H201, 1, 0)), New IntPtr((r.Y + r.Height \ 2) << 16 Or (r.X + r.Width \ 2)))
                    ' The message goes straight into the grid's protected WndProc, so no real
                    ' mouse or window focus is needed.
                    GetType(DataGrid).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.dgWebUpdate, {m})
                Next
                Application.DoEvents()
                Assert.Equal(sAfter, Boxes())
            Next
        End Using
    End Sub

    ' Each row's value and whether its box is drawn with a tick (dark pixels inside the box).
    Private Function Boxes() As String
        Dim g As DataGrid = f.dgWebUpdate
        ' Draws the grid as it stands, so the check reads what is painted rather than what is
        ' bound.
        Using bmp As New Drawing.Bitmap(g.Width, g.Height)
            g.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, g.Width, g.Height))
            Return String.Join(" ", Enumerable.Range(0, GridRows().Count).Select(Function(i)
                Dim r As Drawing.Rectangle = g.GetCellBounds(i, 1)
                Dim bTick As Boolean = False
                ' Scans a 7x7 pixel square around each check cell's centre. Any pixel darker than
                ' brightness 0.3 counts as a tick.
                For x As Integer = r.X + r.Width \ 2 - 3 To r.X + r.Width \ 2 + 3
                    For y As Integer = r.Y + r.Height \ 2 - 3 To r.Y + r.Height \ 2 + 3
                        bTick = bTick OrElse bmp.GetPixel(x, y).GetBrightness() < 0.3
                    Next
                Next
                Return GridRows()(i)(1) & ":" & bTick
            End Function))
        End Using
    End Function

    <Fact>
    Public Sub History_ListsTheUpdateLog()
        ' Starts at -1 so that, if the dialog action never runs, the assert fails instead of
        ' passing.
        Dim rows As Integer = -1
        Using answers As New ModalAnswerer(New Action(Of Form)(
            Sub(h)
                Dim grid As DataGrid = h.Controls.Find("dgUpdHistory", True)(0)
                ' The count comes from the history grid's binding manager, read before the close
                ' button disposes the dialog.
                rows = grid.BindingContext(grid.DataSource, grid.DataMember).Count
                CType(h.Controls.Find("btnClose", True)(0), Button).PerformClick()
            End Sub))
            CallForm("btnHistory_Click", Nothing, EventArgs.Empty)
        End Using
        ' Only the seeded log row (ID 1) exists.
        Assert.Equal(1, rows)
    End Sub

    <Fact>
    Public Sub HiddenClear_TheClickSequenceThenConfirmation_EmptiesLogAndNoLoad()
        ' Puts a row into NoLoad so the clear has something to empty in both tables.
        CallForm("AddNoLoad", 2017, 5)
        ' The handlers must run in exactly this order for the double click to lead to the
        ' confirmation.
        For Each sHandler As String In {"Panel1_Click", "ProgressBar1_Click", "Panel1_Click", "ProgressBar1_Click", "Panel1_Click", "ProgressBar1_Click", "btnClose_MouseLeave"}
            CallForm(sHandler, Nothing, EventArgs.Empty)
        Next
        Using answers As New ModalAnswerer(DialogResult.OK)
            CallForm("Panel1_DoubleClick", Nothing, EventArgs.Empty)
            Assert.Equal({"アップデートログを消去しますか？"}, answers.Shown)
        End Using
        ' Both tables must be empty, so the sum of their counts is 0.
        Assert.Equal(0, Log("SELECT * FROM WebUpdateLog").Rows.Count + Log("SELECT * FROM NoLoad").Rows.Count)
    End Sub

    <Fact>
    Public Sub SilentAlert_UpdateNowAndDontShowAgain_AreWhatLoadReads()
        Using answers As New ModalAnswerer(New Action(Of Form)(
            Sub(a)
                CType(a.Controls.Find("rdoUpdateNow", True)(0), RadioButton).Checked = True
                CType(a.Controls.Find("chkNoAlert", True)(0), CheckBox).Checked = True
                CType(a.Controls.Find("btnOK", True)(0), Button).PerformClick()
            End Sub))
            Dim alert As New frmUpdateAlert
            alert.ShowDialog()
        End Using
        ' The dialog's choices land in module flags, so they are checked there rather than on the
        ' form.
        Assert.True(pb_bAutoUpdate)
        Assert.True(pb_bNoAlert)
    End Sub

    <Fact>
    Public Sub Close_AfterAnIndexUpdate_RebuildsOnceAndTheRebuildStartsTheMainProgram()
        ' InstallDir holds the rebuild tool (its stand-in) and a Xam17T_S.exe that records its start.
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XamTools.exe"), IO.Path.Combine(sRoot, "RebuildDB2.exe"))
        ' Records its arguments into Xam17T_S.exe.args when started, which is the sign the rebuild
        ' launched the main program.
        RecordingProgram(IO.Path.Combine(sRoot, "Xam17T_S.exe"))
        Using k As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\LANRILOR\XAM2017\Earth")
            k.SetValue("DatabaseDir", strctMySubject.sDatabaseDir)
            ' Flush writes the key out now, before the separate tool process reads DatabaseDir.
            k.Flush() ' on disk for the rebuild tool
        End Using
        SetField("pv_bBootRebuildDB", True)
        ' Yes answers the rebuild question.
        Using answers As New ModalAnswerer(DialogResult.Yes)
            CallForm("frmWebUpdate_Closed", Nothing, EventArgs.Empty)
            Assert.Equal({"ここでデータベース再構築を行いますか？"}, answers.Shown)
        End Using
        ' SpinUntil returns False after 10000 ms without the file, and the assert then fails.
        Assert.True(SpinWait.SpinUntil(Function() IO.File.Exists(IO.Path.Combine(sRoot, "Xam17T_S.exe.args")), 10000))
        ' The marker file under db/Update must be gone after the rebuild.
        Assert.False(IO.File.Exists(IO.Path.Combine(sRoot, "db/Update/___$$$BootRebuild$$$___.$$$")))
    End Sub

    <Fact>
    Public Sub Close_AfterAProgramDownload_StartsTheProgram()
        ' The downloaded update program: one that records its start.
        Dim sProgram As String = IO.Path.Combine(sRoot, "db/Update/Setup.exe")
        RecordingProgram(sProgram)
        SetField("pv_bProgramUpdate", True)
        SetField("pv_sUpdateProgramFile", sProgram)
        ' The notice box gets the default OK answer.
        Using answers As New ModalAnswerer()
            CallForm("frmWebUpdate_Closed", Nothing, EventArgs.Empty)
            Assert.StartsWith("更新プログラムが見つかりました。", answers.Shown.Single())
        End Using
        ' The downloaded program started, since its args file appeared within 10 seconds.
        Assert.True(SpinWait.SpinUntil(Function() IO.File.Exists(sProgram & ".args"), 10000))
    End Sub

End Class
