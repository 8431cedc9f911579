Option Strict Off

Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Xam17T_S

' The searches of the main window, on a frmMain loaded as the program loads it, over the sample
' index (SampleData.sql). Questions are named by DaimonNo; the grid lists them by FileID.
Public Class SearchTests
    Implements IDisposable

    Private f As frmMain
    Private ans As New ModalAnswerer()

    Public Sub New()
        Dim sTests As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../tests/")
        Dim sDb As String = NewDb("db/IndexTbl_T.sql", ".read " & sTests & "SampleData.sql")
        strctMySubject.sDatabaseDir = IO.Directory.CreateDirectory(sDb & ".dir").FullName
        IO.File.Move(sDb, IO.Path.Combine(strctMySubject.sDatabaseDir, "IndexTbl_T.mdb"))
        pb_sIndexFilePath = Nothing
        ReDim strctMySubject.sDataDir(17)
        f = ShowMain()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Close()
        ans.Dispose()
    End Sub

    ' The grid's questions in order, and the steps of the trail up to the current one.
    Private Function Rows() As String
        Dim t As DataTable = CType(f.dgResult.DataSource, DataSet).Tables(f.dgResult.DataMember)
        Return String.Join(" ", t.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("問題ｺｰﾄﾞ"))))
    End Function

    Private Function Trail() As String
        Dim s() As String = GetType(frmMain).GetField("pv_sSTColumn", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
        Return String.Join(" ", s.Take(pb_iSearchTreeIndex + 1))
    End Function

    ' After 条件クリア: the action's search gives these questions and one step.
    Private Sub AssertSearch(ByVal sStep As String, ByVal sRows As String, ByVal act As Action)
        Press(f.btnClearJoken)
        act()
        Assert.Equal(sRows, Rows())
        Assert.Equal("全レコード " & sStep, Trail())
    End Sub

    <Fact>
    Public Sub Conditions_EachSelectsItsQuestions()
        AssertSearch(">16年", "S001011 S001012 S003011", Sub()
                                                           f.chkJKNendo2016.Checked = True
                                                           Press(f.btnJKNendoExec)
                                                       End Sub)
        AssertSearch(">公立", "T002011", Sub()
                                           f.chkJKKousyuKouritu.Checked = True
                                           Press(f.btnJKKousyuExec)
                                       End Sub)
        AssertSearch(">編集なし", "T002011 S003011", Sub() Press(f.btnJKHensyuNasi))
        AssertSearch(">解答なし", "T001012 T003011 S003011", Sub() Press(f.btnJKKaitouNasi))
        AssertSearch(">メモあり", "T001012 T003012", Sub() Press(f.btnJKMemoAri))
        AssertSearch(">地震", "T001011 S001012 T003011", Sub()
                                                         f.lboxJKDaibunrui.SetSelected(0, True)
                                                         f.lboxJKCyubunrui.SetSelected(0, True)
                                                         Press(f.btnJKMondaiNaiyou)
                                                     End Sub)
        AssertSearch(">恒星と太陽", "T002011 T003011 S003011", Sub()
                                                             f.rdoJKKamoku3.Checked = True
                                                             f.lboxJKNewMondai.SetSelected(1, True)
                                                             Press(f.btnJKNewMondaiNaiyoExec)
                                                         End Sub)
        AssertSearch(">地球科学", "T001011 T001012 S001011 S001012", Sub()
                                                                     f.cmbJKKeitou.SelectedItem = "理学系"
                                                                     f.cmbJKBunya.SelectedItem = "地球科学"
                                                                     Press(f.btnJKGakubu)
                                                                 End Sub)
        AssertSearch(">と", "T002011", Sub()
                                         Press(f.btnDaigakuTo)
                                         Press(f.btnJKDaigaku)
                                     End Sub)
        AssertSearch(">桜ヶ丘学院大学", "T003011 T003012 S003011", Sub()
                                                                 Press(f.btnTiiki東京)
                                                                 f.lboxJKTiiki.SelectedItem = "桜ヶ丘学院大学"
                                                                 Press(f.btnTiiki)
                                                             End Sub)
        AssertSearch(">難しい", "S001012 T002011", Sub()
                                                   f.lboxJKNanido.SelectedItem = "難しい"
                                                   Press(f.btnJKNanido)
                                               End Sub)
        AssertSearch(">選択", "T001012 S003011", Sub()
                                                 f.lboxJKKaitou.SelectedItem = "選択"
                                                 Press(f.btnJKKaitou)
                                             End Sub)
        AssertSearch(">１月試験", "T003011 T003012", Sub() Press(f.btnJKJan))
        AssertSearch(">Ｂ方式/Ｂ日程", "S003011", Sub() Press(f.btnJK_B))
        AssertSearch(">後期/Ⅱ期/2次", "T002011", Sub() Press(f.btnJKKouki))
        Assert.Equal("", String.Join("|", ans.Shown))
    End Sub

    ' A fresh install: the user index takes its years' questions from the master only once the
    ' window is activated, after the first search has found nothing and left the grid unbound,
    ' with the focus. 条件クリア takes the focus off that grid and fills it.
    <Fact>
    Public Sub FirstSearchEmpty_ClearTakesTheFocusAndFillsTheGrid()
        f.Close()
        IO.File.Move(NewDb("db/IndexTbl_T_Master.sql", "ATTACH '" & pb_sIndexFilePath & "' AS u; INSERT INTO MainIndex SELECT * FROM u.MainIndex; DELETE FROM u.MainIndex; UPDATE u.YearSelect SET [Select] = 0;"), _
                     IO.Path.Combine(strctMySubject.sDatabaseDir, "IndexTbl_T_Master.mdb"))
        f = ShowMain()
        Assert.Same(f.dgResult, f.ActiveControl)
        Assert.Null(f.dgResult.DataSource)
        Press(f.btnClearJoken)
        Assert.Equal(8, Rows().Split(" "c).Length)
    End Sub

    ' At the start a master addition (IndexTbl_T_Master_add.mdb) is merged into the master, and
    ' its questions reach the user index.
    <Fact>
    Public Sub Start_MergesTheMasterAdditionIntoTheIndex()
        f.Close()
        Dim sAdd As String = IO.Path.Combine(strctMySubject.sDatabaseDir, "IndexTbl_T_Master_add.mdb")
        IO.File.Move(NewDb("db/IndexTbl_T_Master.sql", "ATTACH '" & pb_sIndexFilePath & "' AS u; INSERT INTO MainIndex SELECT * FROM u.MainIndex;"), _
                     IO.Path.Combine(strctMySubject.sDatabaseDir, "IndexTbl_T_Master.mdb"))
        IO.File.Move(NewDb("db/IndexTbl_T_Master.sql", "ATTACH '" & pb_sIndexFilePath & "' AS u; INSERT INTO MainIndex SELECT * FROM u.MainIndex WHERE DaimonNo = 'T001011'; " & _
                           "UPDATE MainIndex SET DaimonID = 9, DaimonNo = 'T001019', UpdateVer = 1;"), sAdd)
        strctMySubject.sInitInstallDir = strctMySubject.sDatabaseDir ' no access-rights tool (caclsmdb.exe) there
        f = ShowMain()
        Assert.Equal("", String.Join("|", ans.Shown))
        For Each sDb As String In {pb_sIndexFilePath, IO.Path.Combine(strctMySubject.sDatabaseDir, "IndexTbl_T_Master.mdb")}
            Assert.Equal({"T001011", "T001012", "T001019"}, Fill(sDb, "SELECT DaimonNo FROM MainIndex WHERE FileID = 1001131 ORDER BY DaimonID").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
        Next
        Assert.False(IO.File.Exists(sAdd))
    End Sub

    ' Steps narrow one another; a search with no hits says so and is rolled back; a step, Back and
    ' Forward show their rows again; a new search after Back replaces the later steps.
    <Fact>
    Public Sub Trail_StepsBackForwardAndClear()
        f.chkJKNendo2017.Checked = True
        Press(f.btnJKNendoExec)
        f.chkJKKousyuKokuritu.Checked = True
        Press(f.btnJKKousyuExec)
        Press(f.btnJKHensyuNasi)
        Assert.Equal("該当するデータが１件もありません。", ans.Shown.Single())
        Press(f.btnJKKaitouAri)
        Assert.Equal("T001011", Rows())
        Assert.Equal("全レコード >17年 >国立 >解答あり", Trail())

        ' A left click on the second step's header (WM_LBUTTONDOWN, WM_LBUTTONUP).
        Dim x As Integer = f.grdSearchTree.TableStyles(0).GridColumnStyles(0).Width + 3
        For Each iMsg As Integer In {&H201, &H202}
            Dim m As Message = Message.Create(f.grdSearchTree.Handle, iMsg, New IntPtr(If(iMsg = &H201, 1, 0)), New IntPtr(3 << 16 Or x))
            GetType(DataGrid).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.grdSearchTree, {m})
        Next
        Assert.Equal("T001011 T001012 T002011 T003011 T003012", Rows())
        Press(f.btnJKForward)
        Assert.Equal("T001011 T001012", Rows())
        Press(f.btnJKBack)
        Press(f.btnJKBack)
        Assert.Equal("全レコード", Trail())
        Press(f.btnJKForward)
        f.chkJKKousyuKokuritu.Checked = False
        f.chkJKKousyuSiritu.Checked = True
        Press(f.btnJKKousyuExec)
        Assert.Equal("T003011 T003012", Rows())
        Assert.Equal("全レコード >17年 >私立", Trail())
        Press(f.btnJKForward)
        Assert.Equal("全レコード >17年 >私立", Trail())

        Press(f.btnClearJoken)
        Assert.Equal(8, Rows().Split(" "c).Length)
        Assert.Equal("全レコード", Trail())
        Press(f.btnJKNendoExec)
        Assert.Equal("全レコード", Trail())
        Assert.Single(ans.Shown)
    End Sub

    ' Words (AND), quoted phrases with OR and a word left out, a word alone left out; each goes
    ' to the keyword history; a phrase left open is refused with the code's message.
    <Fact>
    Public Sub FreeWord_WordsPhrasesAndExclusions()
        For Each c As String() In {New String() {"地震 震源", "T001011 S001012"}, _
                                   New String() {"""恒星"" OR ""地震波""", "T002011 T003011 S003011"}, _
                                   New String() {"""地震"" -震源", "T003011"}, _
                                   New String() {"-地震", "T001012 S001011 T002011 T003012 S003011"}}
            Press(f.btnClearJoken)
            f.cboFreeWord.Text = c(0)
            Press(f.btnGo)
            Assert.Equal(c(1), Rows())
            Assert.Equal("全レコード >問題文 [" & c(0) & "]", Trail())
            Assert.Contains(c(0), f.cboFreeWord.Items.Cast(Of String)())
        Next
        ' The word left out may stand right before its phrase.
        Press(f.btnClearJoken)
        f.cboFreeWord.Text = "-震源""地震"""
        Press(f.btnGo)
        Assert.Equal("T003011", Rows())
        f.cboFreeWord.Text = """地震"
        Press(f.btnGo)
        Assert.Equal("検索文字列を確認してください。", ans.Shown.Single())
    End Sub

    ' The advanced search dialog's phrases, joins and word left out reach ZenbunKensaku.
    <Fact>
    Public Sub AdvancedSearch_FeedsTheFreeWordSearch()
        ans.Dispose()
        ans = New ModalAnswerer(New Action(Of Form)(Sub(d)
                                                        Dim o As frmJKOption = d
                                                        o.txtJK1.Text = "地震"
                                                        o.cboJoin1.SelectedItem = "OR"
                                                        o.txtJK2.Text = "恒星"
                                                        o.txtNOT.Text = "震源"
                                                        Press(o.btnOK)
                                                    End Sub))
        Press(f.btnJKOption)
        Assert.Equal("""地震"" OR ""恒星"" -震源", f.cboFreeWord.Text)
        Assert.Equal("T002011 T003011 S003011", Rows())
    End Sub

    ' The index words of a kana, last searched first; the chosen word's search and its date.
    <Fact>
    Public Sub Index_ListsTheKanasWordsAndSearchesTheChosenOne()
        Press(f.btnSakuinKa)
        Assert.Equal({"海洋の循環", "火山"}, f.lboxJKSakuin.Items.Cast(Of String)())
        f.lboxJKSakuin.SelectedIndex = 1
        Press(f.btnJKSakuinExec)
        Assert.Equal("T001012", Rows())
        Assert.Equal("全レコード >索引 [火山]", Trail())
        Press(f.btnSakuinKa)
        Assert.Equal({"火山", "海洋の循環"}, f.lboxJKSakuin.Items.Cast(Of String)())
    End Sub

End Class
