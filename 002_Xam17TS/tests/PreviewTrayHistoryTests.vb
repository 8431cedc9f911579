Option Strict Off

Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit
Imports Xam17T_S

' The preview and its edits, the test tray, the history and the result CSV, on a frmMain loaded as
' the program loads it over the sample index (SampleData.sql) plus one past test of two questions
' (set "1" of 2017/05/10). Word files are there for the questions the tray takes, not for S001011.
Public Class PreviewTrayHistoryTests
    Implements IDisposable

    Private ReadOnly sDir As String = Path.Combine(Path.GetTempPath(), "pth" & Guid.NewGuid().ToString("N"))
    Private ReadOnly sDb As String = Path.Combine(sDir, "IndexTbl_T.mdb")
    Private ReadOnly f As frmMain

    Public Sub New()
        Directory.CreateDirectory(sDir)
        File.WriteAllText(sDb & ".sql", ".read " & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../tests/SampleData.sql") & vbLf & _
            "INSERT INTO TestLogIndex VALUES " & _
            "(1,1,'2017/05/10 14:20:00','T001011','2017','北斗大学','2/25 前期日程','理学部',1,'>問題文 [地震]','メモA','T001011','国立','北海道','','1')," & _
            "(2,1,'2017/05/10 14:20:00','T003011','2017','桜ヶ丘学院大学','1/30 A方式','理工学部',1,'>問題文 [地震]','メモB','T003011','私立','東京','','1');")
        File.Move(NewDb("db/IndexTbl_T.sql", ".read " & sDb & ".sql"), sDb)
        File.Move(NewDb("db/IndexTbl_T_Master.sql", "ATTACH '" & sDb & "' AS u; INSERT INTO MainIndex SELECT * FROM u.MainIndex;"), Path.Combine(sDir, "IndexTbl_T_Master.mdb"))
        With strctMySubject
            .sDatabaseDir = sDir
            ReDim .sDataDir(17)
            .sDataDir(16) = Path.Combine(sDir, "Data2016")
            .sDataDir(17) = Path.Combine(sDir, "Data2017")
            For Each s As String In {"T001011", "T001012", "T003011", "T003012", "S001012"}
                Dim sWord As String = Directory.CreateDirectory(Path.Combine(.sDataDir(GetYearByFileName(s) - 2000), "Word", s.Substring(0, 4))).FullName
                File.WriteAllText(Path.Combine(sWord, s & ".DOC"), "")
            Next
            .bShowDialogTrayClear = True
        End With
        pb_sIndexFilePath = sDb
        Using New ModalAnswerer()
            f = ShowMain()
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not f.IsDisposed Then f.Close()
        Directory.Delete(sDir, True)
    End Sub

    ' A control's own event method (OnClick, OnMouseDown ...), as a click or key would raise it.
    Private Shared Sub Raise(ByVal c As Control, ByVal name As String, Optional ByVal e As EventArgs = Nothing)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {If(e, EventArgs.Empty).GetType()}, Nothing).Invoke(c, {If(e, EventArgs.Empty)})
        Application.DoEvents()
    End Sub

    Private Function Table(ByVal g As DataGrid) As DataTable
        Return CType(g.DataSource, DataSet).Tables(g.DataMember)
    End Function

    Private Function Row(ByVal sDaimonNo As String) As Integer
        Return Table(f.dgResult).Rows.IndexOf(Table(f.dgResult).Select("問題ｺｰﾄﾞ='" & sDaimonNo & "'")(0))
    End Function

    ' A mouse press of the button on the question's row, on its header (double-click) or a cell.
    Private Sub Press(ByVal sDaimonNo As String, ByVal button As MouseButtons, Optional ByVal bHeader As Boolean = False)
        Dim r As Drawing.Rectangle = f.dgResult.GetCellBounds(Row(sDaimonNo), 5)
        Raise(f.dgResult, "OnMouseDown", New MouseEventArgs(button, 1, If(bHeader, f.dgResult.GetCellBounds(0, 0).X - 3, r.X + 3), r.Y + 3, 0))
    End Sub

    ' The tray's questions in order (column 問題ｺｰﾄﾞ), and the rows the tray grid draws.
    Private Function Tray() As String
        Return String.Join(" ", Table(f.dgWel).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("問題ｺｰﾄﾞ")))) & " /" & f.dgWel.VisibleRowCount
    End Function

    Private Function Index(ByVal sFile As String, ByVal sql As String) As String
        Return String.Join(" ", Fill(sFile, sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
    End Function

    ' The history node whose path (day\test\question) starts so.
    Private Function TreeNode(ByVal sPath As String) As TreeNode
        Dim all As Func(Of TreeNodeCollection, IEnumerable(Of TreeNode)) = Nothing
        all = Function(c) c.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(all(n.Nodes)))
        f.tvHistory.ExpandAll()
        Return all(f.tvHistory.Nodes).First(Function(n) n.FullPath.StartsWith(sPath))
    End Function

    ' Answers a file dialog (its name box holds the FileName set before) with its Save/Open button.
    Private Shared ReadOnly FileOK As New Action(Of Form)(Sub(d) AllControls(d).OfType(Of Button).First(Function(b) b.Text = "Save" Or b.Text = "Open").PerformClick())

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ' A right-click on the history node, then the menu item.
    Private Sub HistoryMenu(ByVal sPath As String, ByVal item As MenuItem)
        Dim r As Drawing.Rectangle = TreeNode(sPath).Bounds
        Raise(f.tvHistory, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, r.X + 2, r.Y + 2, 0))
        item.PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub Preview_ShowsTheSelectedQuestion_WithTheSearchWordsMarked()
        f.cboFreeWord.Text = "震源"
        Raise(f.btnGo, "OnClick")
        f.dgResult.CurrentRowIndex = Row("S001012")
        Application.DoEvents()

        Assert.Equal("S001012 北斗大学", f.txtPreTitle.Text)
        Assert.Equal("地震の初期微動継続時間から震源距離を求めよ。", f.rtxtKaniHyouji.Text)
        Assert.Equal("2/25 前期日程|地震の発生|難しい|記述|北斗大学 2016 第2問", String.Join("|", f.txtNittei.Text, f.txtBunrui1.Text, f.txtNanido.Text, f.txtKaitoHousiki.Text, f.txtSourceText.Text))
        f.rtxtKaniHyouji.Select(f.rtxtKaniHyouji.Text.IndexOf("震源"), 2)
        Assert.Equal(Drawing.Color.Red, f.rtxtKaniHyouji.SelectionColor)
        f.rtxtKaniHyouji.Select(0, 2)
        Assert.NotEqual(Drawing.Color.Red, f.rtxtKaniHyouji.SelectionColor)
    End Sub

    ' The memo of a question edited with its tray row current: both indexes and both grids; the
    ' question's text unlocked and edited, then the window closed: both indexes.
    <Fact>
    Public Sub Edits_AreSavedToBothIndexes_OnLeavingTheBoxAndOnClosing()
        Press("T001012", MouseButtons.Left, True)
        Raise(f.dgResult, "OnDoubleClick")
        Dim r As Drawing.Rectangle = f.dgWel.GetCellBounds(0, 5)
        Raise(f.dgWel, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y + 3, 0))
        Raise(f.btnLockMemo, "OnClick")
        f.txtMemo.Text = "次回の小テスト"
        Using ans As New ModalAnswerer()
            Raise(f.txtMemo, "OnLostFocus")
            Raise(f.btnLockKaniHyouji, "OnClick")
            f.rtxtKaniHyouji.Text = "火山の噴火様式について述べよ。"
            f.Close()
            Assert.Empty(ans.Shown)
        End Using

        Dim sql As String = "SELECT MainMemo, ExamText FROM MainIndex WHERE DaimonNo='T001012'"
        Assert.Equal("次回の小テスト|火山の噴火様式について述べよ。", Index(sDb, sql))
        Assert.Equal("次回の小テスト|火山の噴火様式について述べよ。", Index(Path.Combine(sDir, "IndexTbl_T_Master.mdb"), sql))
        Assert.Equal("次回の小テスト", Table(f.dgWel).Rows(0)("メモ"))
        Assert.Equal("次回の小テスト", Table(f.dgResult).Rows(Row("T001012"))("メモ"))
    End Sub

    ' The result grid sorted by a click on its 年度 header (2016 first): the preview shows the question
    ' now on the current first row, and the memo edited there is shown on that question's row.
    <Fact>
    Public Sub Memo_OnTheSortedResultGrid_IsShownOnItsQuestion()
        Dim r As Drawing.Rectangle = f.dgResult.GetCellBounds(0, 4)
        Dim click As New MouseEventArgs(MouseButtons.Left, 1, r.X + 3, r.Y - 5, 0)
        Raise(f.dgResult, "OnMouseDown", click)
        Raise(f.dgResult, "OnMouseUp", click)
        Dim sDaimonNo As String = f.dgResult(0, 22)
        Assert.NotEqual(0, Row(sDaimonNo))
        Assert.StartsWith(sDaimonNo & " ", f.txtPreTitle.Text)
        Raise(f.btnLockMemo, "OnClick")
        f.txtMemo.Text = "要復習"
        Using ans As New ModalAnswerer()
            Raise(f.txtMemo, "OnLostFocus")
            Assert.Empty(ans.Shown)
        End Using
        Assert.Equal("要復習", Table(f.dgResult).Rows(Row(sDaimonNo))("メモ"))
        Assert.Equal("要復習", Index(sDb, "SELECT MainMemo FROM MainIndex WHERE DaimonNo='" & sDaimonNo & "'"))
    End Sub

    ' By a double-click on the row's header, by the row's menu, and the checked rows (トレイへ):
    ' a question already in the tray is not taken twice.
    <Fact>
    Public Sub Tray_TakesQuestionsByDoubleClickMenuAndChecks()
        Using ans As New ModalAnswerer()
            Press("T001011", MouseButtons.Left, True)
            Raise(f.dgResult, "OnDoubleClick")
            Assert.Equal("T001011 /1", Tray())
            Press("T003011", MouseButtons.Right)
            f.conMenuResult_TrayIn.PerformClick()
            Table(f.dgResult).Rows(Row("T001011"))("ﾁｪｯｸ") = True
            Table(f.dgResult).Rows(Row("T001012"))("ﾁｪｯｸ") = True
            Raise(f.btnPutTray, "OnClick")
            Assert.Empty(ans.Shown)
        End Using
        Assert.Equal("T001011 T003011 T001012 /3", Tray())
    End Sub

    ' An unedited question (編集 －) and one whose word-processor file is missing stay out, with
    ' one message for both; a question the tray has already is refused by a double-click.
    <Fact>
    Public Sub Tray_LeavesOutUneditedAndFilelessQuestions()
        For Each s As String In {"T002011", "S001011", "T003012"}
            Table(f.dgResult).Rows(Row(s))("ﾁｪｯｸ") = True
        Next
        Using ans As New ModalAnswerer()
            Raise(f.btnPutTray, "OnClick")
            Press("T003012", MouseButtons.Left, True)
            Raise(f.dgResult, "OnDoubleClick")
            Assert.Equal({"ワープロファイルが参照先にない問題や編集なしの問題が含まれています。" & vbCrLf & "これをテストトレイに入れられませんでした。", _
                          "すでに追加されています。"}, ans.Shown)
        End Using
        Assert.Equal("T003012 /1", Tray())
    End Sub

    ' Up and down move the current row; clearing asks first and keeps the rows on いいえ.
    <Fact>
    Public Sub Tray_MovesRowsAndClearsAfterAsking()
        For Each s As String In {"T001011", "T001012", "T003011"}
            Table(f.dgResult).Rows(Row(s))("ﾁｪｯｸ") = True
        Next
        Raise(f.btnPutTray, "OnClick")
        f.dgWel.CurrentRowIndex = 2
        Raise(f.btnUp, "OnClick")
        Raise(f.btnUp, "OnClick")
        Assert.Equal("T003011 T001011 T001012 /3", Tray())
        Raise(f.btnDown, "OnClick")
        Assert.Equal("T001011 T003011 T001012 /3", Tray())

        Dim answer As Func(Of Boolean, Action(Of Form)) = Function(bYes) Sub(d) Call If(bYes, CType(d, frmAlertTrayClear).btnYes, CType(d, frmAlertTrayClear).btnNo).PerformClick()
        Using ans As New ModalAnswerer(answer(False), answer(True))
            Raise(f.btnClearAll, "OnClick")
            Assert.Equal("T001011 T003011 T001012 /3", Tray())
            Raise(f.btnClearAll, "OnClick")
            Assert.Equal({"frmAlertTrayClear", "frmAlertTrayClear"}, ans.Shown)
        End Using
        Assert.Equal(" /0", Tray())
    End Sub

    ' The tree lists the tests by day and name; a test's questions go back into the tray with the
    ' memo and search condition they were made with.
    <Fact>
    Public Sub History_PutsAPastTestBackIntoTheTray()
        Assert.Equal("2017/05/10\1\T001011|2017|国立|北海道|北斗大学|理学部|2/25 前期日程", TreeNode("2017/05/10\1\T001011").FullPath)

        HistoryMenu("2017/05/10\1", f.conMenuTrVw_Kakunou)

        Assert.Equal("T001011 T003011 /2", Tray())
        Assert.Equal("メモA|>問題文 [地震]|メモB|>問題文 [地震]", String.Join("|", Table(f.dgWel).Rows.Cast(Of DataRow).SelectMany(Function(r) {r("メモ"), r("検索条件")})))
    End Sub

    ' Renaming the test renames its rows of that day; deleting a question removes its row.
    <Fact>
    Public Sub History_RenamesAndDeletes()
        Using ans As New ModalAnswerer(DialogResult.OK)
            HistoryMenu("2017/05/10\1", f.conMenuTrVw_NameChg)
            Dim box As TextBox = f.tvHistory.Controls.OfType(Of TextBox).First()
            box.Text = "期末"
            TreeNode("2017/05/10\1").EndEdit(False)
            Application.DoEvents()
            HistoryMenu("2017/05/10\期末\T003011", f.conMenuTrVw_DeleteNode)
            Assert.Equal({"指定した履歴を削除してよろしいですか？"}, ans.Shown)
        End Using

        Assert.Equal("1|T001011|期末", Index(sDb, "SELECT TestKey, DaimonNo, SetName FROM TestLogIndex"))
        Assert.Equal(1, TreeNode("2017/05/10\期末").Nodes.Count)
    End Sub

    ' Export writes every row; import takes the rows of this subject (its letter T fifth in FileNo)
    ' under new keys and says so when it leaves others out.
    <Fact>
    Public Sub History_ExportsAndImportsCsv()
        Dim sCsv As String = Path.Combine(sDir, "history.csv")
        f.SaveFileDialog1.FileName = sCsv
        Using New ModalAnswerer(FileOK)
            f.MenuTHistoryExp.PerformClick()
        End Using
        Assert.Equal({"ﾃｽﾄｷｰ,ﾃｽﾄID,作成日時,FileNo,年度,大学,日程・方式,学部・学科,問,検索条件,メモ,DaimonNo,校種,県,共通問題情報,問題作成時名称", _
                      "1,1,2017/05/10 14:20:00,""T001011"",""2017"",""北斗大学"",""2/25 前期日程"",""理学部"",1,"">問題文 [地震]"","" "",""T001011"",""国立"",""北海道"","""",""1""", _
                      "2,1,2017/05/10 14:20:00,""T003011"",""2017"",""桜ヶ丘学院大学"",""1/30 A方式"",""理工学部"",1,"">問題文 [地震]"","" "",""T003011"",""私立"",""東京"","""",""1"""}, _
                     File.ReadAllLines(sCsv))

        File.WriteAllLines(sCsv, {File.ReadLines(sCsv).First(), _
            "7,5,2016/11/20 10:30:00,""T004T11"",""2017"",""北斗大学"",""2/25 前期日程"",""理学部"",1,"" "","" "",""T004T11"",""国立"",""北海道"","""",""期末""", _
            "8,5,2016/11/20 10:30:00,""T004M11"",""2017"",""北斗大学"",""2/25 前期日程"",""理学部"",1,"" "","" "",""T004M11"",""国立"",""北海道"","""",""期末"""}, Text.Encoding.Default)
        f.OpenFileDialog1.FileName = sCsv
        Using ans As New ModalAnswerer(FileOK)
            f.MenuTHistoryInp.PerformClick()
            Assert.Equal({"DialogForm", "科目が異なる履歴データです。"}, ans.Shown)
        End Using
        Assert.Equal("3|2|2016/11/20 10:30:00|T004T11|期末", Index(sDb, "SELECT TestKey, TestID, Date, DaimonNo, SetName FROM TestLogIndex WHERE TestKey > 2"))
        Assert.Equal("2016/11/20\期末", TreeNode("2016/11/20").Nodes(0).FullPath)

        ' A line that can't be read (問 not a number) ends the import with its error; none of it
        ' is stored.
        File.WriteAllLines(sCsv, {File.ReadLines(sCsv).First(), _
            "9,6,2016/11/21 10:30:00,""T004T12"",""2017"",""北斗大学"",""2/25 前期日程"",""理学部"",x,"" "","" "",""T004T12"",""国立"",""北海道"","""",""期末"""}, Text.Encoding.Default)
        Using ans As New ModalAnswerer(FileOK)
            f.MenuTHistoryInp.PerformClick()
            Assert.Equal("13:Conversion from string ""x"" to type 'Integer' is not valid.", ans.Shown.Last())
        End Using
        Assert.Equal("3", Index(sDb, "SELECT MAX(TestKey) FROM TestLogIndex"))
    End Sub

    <Fact>
    Public Sub ResultCsv_WritesTheGridsRows()
        Dim sCsv As String = Path.Combine(sDir, "result.csv")
        f.SaveFileDialog1.FileName = sCsv
        Using ans As New ModalAnswerer(FileOK)
            f.MenuTResultExp.PerformClick()
        End Using
        Dim sLines() As String = File.ReadAllLines(sCsv)
        Assert.Equal(9, sLines.Length)
        Assert.Equal("""編集"",""解答"",""年度"",""校種"",""県名"",""大学"",""学部学科"",""日程"",""大問"",""分類１"",""分類２"",""分類３"",""分類４"",""分類５"",""分類６"",""分類７"",""分類８"",""難易度"",""解答方式"",""メモ"",""共通問題情報""", sLines(0))
        Assert.Equal("""○"",""○"",""2017"",""私立"",""東京"",""桜ヶ丘学院大学"",""理工学部"",""1/30 A方式"",""2"",""大循環"","""","""","""","""","""","""","""",""やや難しい"",""論述"",""要確認"",""""", sLines(1 + Row("T003012")))
    End Sub

End Class
