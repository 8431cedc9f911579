' Partial frmMain code that handles three groups of controls: the rtxtKaniHyouji context menu, the
' Sakuin letter buttons with lboxJKSakuin, and the Kamoku radio buttons with lboxJKNewMondai. Each
' Sakuin button passes its caption to JKSakuinList. That method loads matching SakuinIndex rows
' into lboxJKSakuin and fills the form-level arrays sJKSakuinListSearchName1..3 and nSakuinBold in
' list order, which lboxJKSakuin_DrawItem and btnJKSakuinExec_Click later read by item index.
' btnJKSakuinExec_Click joins the chosen row's search names, stamps its SearchDate through
' UpdateSakuinDate so it sorts among the recent rows next time, and passes the text to JKFreeWord.
' JKNewBunruiList fills lboxJKNewMondai and a parallel level array that drives its row colours.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the selection of every dgWel row except iRowIndex, and keeps the current cell where
    ''' it was. For example, with 5 bound rows and iRowIndex 2, rows 0, 1, 3 and 4 are unselected.
    ''' With iRowIndex 0 the first loop runs 0 To -1 and does nothing.
    ''' </summary>
    Private Sub UnselectedTray(ByVal iRowIndex As Integer)
        Try
            With dgWel
                .SuspendLayout()
                Dim x As Object
                Dim y As Object
                ' The current cell's row and column are saved before any unselecting, so they can
                ' be reassigned once the loops finish.
                x = dgWel.CurrentCell.RowNumber
                y = dgWel.CurrentCell.ColumnNumber
                Dim i As Integer
                ' The row count comes from the grid's binding context for its DataSource and
                ' DataMember, so it matches the bound rows rather than any visual count.
                i = .BindingContext(.DataSource, .DataMember).Count
                Dim n As Integer
                For n = 0 To iRowIndex - 1
                    .UnSelect(n)
                Next
                ' Starts one past iRowIndex, so the kept row is skipped between the two loops.
                For n = iRowIndex + 1 To i - 1
                    .UnSelect(n)
                Next
                ' Resetting CurrentCell from the saved values leaves the caret on the same cell it
                ' was on before the loops.
                .CurrentCell = New DataGridCell(x, y)
                .ResumeLayout()
            End With
        Catch oExcept As Exception
            ' In a VB.NET Catch block the Err object reflects the caught exception, so its number
            ' and description are shown here.
            MessageBox.Show("(UnselectedTray)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Enables each menu item only when the matching RichTextBox command can act right now. The box
    ''' then gets focus so that the clicked command works on it.
    ''' </summary>
    Private Sub ContextMenu_KaniHyouji_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu_KaniHyouji.Opening
        With ContextMenu_KaniHyouji
            .Items("conMenuKaniHyouji_Undo").Enabled = rtxtKaniHyouji.CanUndo
            ' Cut and Delete both change the text, so they need an editable box and a non-empty
            ' selection.
            .Items("conMenuKaniHyouji_Cut").Enabled = (rtxtKaniHyouji.ReadOnly = False) And (0 < rtxtKaniHyouji.SelectionLength)
            .Items("conMenuKaniHyouji_Copy").Enabled = (0 < rtxtKaniHyouji.SelectionLength)
            ' Paste is offered only when the clipboard holds data the box can paste as plain text.
            .Items("conMenuKaniHyouji_Paste").Enabled = rtxtKaniHyouji.CanPaste(DataFormats.GetFormat(DataFormats.Text))
            .Items("conMenuKaniHyouji_Delete").Enabled = (rtxtKaniHyouji.ReadOnly = False) And (0 < rtxtKaniHyouji.SelectionLength)
            ' Select All is disabled once the whole text is already selected, and also when the
            ' box is empty, because 0 < 0 is false.
            .Items("conMenuKaniHyouji_SelectAll").Enabled = (rtxtKaniHyouji.SelectionLength < rtxtKaniHyouji.TextLength)
        End With
        rtxtKaniHyouji.Focus()
    End Sub

    Private Sub conMenuKaniHyouji_Undo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Undo.Click
        rtxtKaniHyouji.Undo()
    End Sub

    Private Sub conMenuKaniHyouji_Cut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Cut.Click
        rtxtKaniHyouji.Cut()
    End Sub

    Private Sub conMenuKaniHyouji_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Copy.Click
        rtxtKaniHyouji.Copy()
    End Sub

    Private Sub conMenuKaniHyouji_Paste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Paste.Click
        rtxtKaniHyouji.Paste()
    End Sub

    Private Sub conMenuKaniHyouji_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_Delete.Click
        ' Clearing SelectedText removes the selection without putting it on the clipboard, which
        ' is how Delete differs from Cut.
        rtxtKaniHyouji.SelectedText = String.Empty
    End Sub

    Private Sub conMenuKaniHyouji_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles conMenuKaniHyouji_SelectAll.Click
        rtxtKaniHyouji.SelectAll()
    End Sub

    ''' <summary>
    ''' Every Sakuin button handler below passes its own caption, so the FirstLetter filter value is
    ''' whatever Text the button shows.
    ''' </summary>
    Private Sub btnSakuinA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinA.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinI.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinU.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinE.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinO.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinKa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinKa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinKi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinKi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinKu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinKu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinKe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinKe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinKo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinKo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinSa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinSa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinSi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinSu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinSu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinSe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinSe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinSo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinSo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinTa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinTa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinTi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinTi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinTu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinTu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinTe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinTe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinTo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinNa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinNa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinNi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinNi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinNu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinNu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinNe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinNe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinNo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinHa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinHa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinHi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinHi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinHu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinHu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinHe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinHe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinHo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinHo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinMa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinMa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinMi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinMi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinMu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinMu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinMe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinMe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinMo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinMo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinYa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinYa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinYu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinYu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinYo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinYo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinRa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinRa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinRi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinRi.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinRu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinRu.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinRe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinRe.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinRo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinRo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinWa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinWa.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinWo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinWo.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub
    Private Sub btnSakuinWn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSakuinWn.Click
        JKSakuinList(DirectCast(sender, Button).Text)
    End Sub

    ''' <summary>
    ''' Fills lboxJKSakuin in two passes for the FirstLetter sMoji. First come up to 3 rows with a
    ''' SearchDate, newest first. Then come all remaining rows by SakuinID. The three SearchName
    ''' arrays are kept index-aligned with the list items.
    ''' </summary>
    Private Sub JKSakuinList(ByVal sMoji As String)
        Dim oADp As OleDbDataAdapter                '接続設定
        Dim oDSt As DataSet                         'データセット
        Dim oDRw As DataRow                         'データロー
        Dim oDTb As DataTable                       'データテーブル
        Dim iLenData1 As Integer                    '優先字数
        Dim iLenData2 As Integer                    '通常字数
        Dim sSQL As String                          '実SQL文
        ' Holds the SakuinIDs of the first-pass rows so that the second query can leave them out.
        ' The array has four slots but only indices 0 to 2 are used, and unfilled slots stay 0.
        Dim SakuinID(3) As Long

        Dim Con As New System.Data.OleDb.OleDbConnection
        oDSt = New DataSet("DS_RESULT")

        Try
            ' The connection is never opened explicitly here; OleDbDataAdapter.Fill opens a closed
            ' connection itself and closes it again afterward.
            Con.ConnectionString = CreateDBConnStr()

            '直近更新された索引は無条件に3件までを取得対象とする
            sSQL = "SELECT TOP " & 3 & " DisplayName, SakuinID, SearchName1, SearchName2, SearchName3" & _
                   " FROM SakuinIndex" & _
                   " WHERE FirstLetter = ?" & _
                   " AND SearchDate IS NOT NULL" & _
                   " ORDER BY SearchDate DESC, SakuinID"

            oADp = New OleDbDataAdapter(sSQL, Con)
            ' OleDb binds "?" placeholders by position, so the parameter name is only a label. The
            ' value fills the single FirstLetter placeholder.
            oADp.SelectCommand.Parameters.AddWithValue("@FirstLetter", sMoji)
            oADp.Fill(oDSt, "t_Sakuin1")            '表示用
            oDTb = oDSt.Tables("t_Sakuin1")
            iLenData1 = oDTb.Rows.Count

            ' With zero rows, ReDim to -1 yields empty arrays. The second pass then grows them
            ' with ReDim Preserve.
            ReDim sJKSakuinListSearchName1(iLenData1 - 1)
            ReDim sJKSakuinListSearchName2(iLenData1 - 1)
            ReDim sJKSakuinListSearchName3(iLenData1 - 1)

            ' nSakuinBold records how many leading items came from the recent-use query;
            ' lboxJKSakuin_DrawItem draws exactly those items in bold.
            nSakuinBold = iLenData1
            ' Any exception from clearing the list's Text is ignored, so the reload still goes on.
            Try
                Me.lboxJKSakuin.Text = ""
            Catch oExcept As Exception
            End Try

            Me.lboxJKSakuin.Items.Clear()
            If iLenData1 > 0 Then
                For i As Integer = 0 To iLenData1 - 1
                    oDRw = oDTb.Rows(i)
                    Me.lboxJKSakuin.Items.Add(oDRw.Item(0))
                    ' Only first-pass rows record their SakuinID, because only those IDs feed the
                    ' exclusion clause below.
                    SakuinID(i) = oDRw.Item(1)
                    sJKSakuinListSearchName1(i) = oDRw.Item(2) & ""
                    sJKSakuinListSearchName2(i) = oDRw.Item(3) & ""
                    sJKSakuinListSearchName3(i) = oDRw.Item(4) & ""

                Next
            End If

            '上位にない索引について取得
            sSQL = "SELECT DisplayName, SakuinID, SearchName1, SearchName2, SearchName3" & _
                   " FROM SakuinIndex" & _
                   " WHERE FirstLetter = ?"
            ' All three slots are always appended. For example, if the first pass returned IDs 15
            ' and 8, the clause becomes "AND SakuinID <> 15 AND SakuinID <> 8 AND SakuinID <> 0".
            For i As Integer = 0 To 2
                sSQL = sSQL & " AND SakuinID <> " & SakuinID(i)
            Next i
            sSQL = sSQL & " ORDER BY SakuinID"

            ' A new adapter is needed because the SQL text changed. Both tables fill the same
            ' DataSet under different names.
            oADp = New OleDbDataAdapter(sSQL, Con)
            oADp.SelectCommand.Parameters.AddWithValue("@FirstLetter", sMoji)
            oADp.Fill(oDSt, "t_Sakuin2")            '表示用
            oDTb = oDSt.Tables("t_Sakuin2")
            iLenData2 = oDTb.Rows.Count

            ' ReDim Preserve keeps the first-pass entries and grows the arrays to the combined
            ' count. For example, 2 recent rows plus 5 others gives 7 slots, and the new rows go
            ' to indices 2 through 6.
            ReDim Preserve sJKSakuinListSearchName1(iLenData1 + iLenData2 - 1)
            ReDim Preserve sJKSakuinListSearchName2(iLenData1 + iLenData2 - 1)
            ReDim Preserve sJKSakuinListSearchName3(iLenData1 + iLenData2 - 1)

            If iLenData2 > 0 Then
                For i As Integer = 0 To iLenData2 - 1
                    oDRw = oDTb.Rows(i)
                    Me.lboxJKSakuin.Items.Add(oDRw.Item(0))
                    ' Offsetting by iLenData1 keeps array index i aligned with list item i, which
                    ' btnJKSakuinExec_Click depends on.
                    sJKSakuinListSearchName1(iLenData1 + i) = oDRw.Item(2) & ""
                    sJKSakuinListSearchName2(iLenData1 + i) = oDRw.Item(3) & ""
                    sJKSakuinListSearchName3(iLenData1 + i) = oDRw.Item(4) & ""
                Next
            End If

            Con.Close()

        Catch oExcept As Exception
            MessageBox.Show("(JKSakuinList)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Owner-draw handler: it paints the background, draws the item text bold when the item is one
    ''' of the first nSakuinBold recent entries, and then draws the focus rectangle.
    ''' </summary>
    Private Sub lboxJKSakuin_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lboxJKSakuin.DrawItem
        e.DrawBackground()
        If e.Index > -1 Then
            Dim vString As String = DirectCast(sender, ListBox).Items(e.Index).ToString()

            ' For example, with nSakuinBold 2, items 0 and 1 are bold and item 2 onward uses the
            ' list's normal font.
            If e.Index < nSakuinBold Then
                ' The bold font and the brush are created per item and disposed by Using once the
                ' text is drawn.
                Using oFont As New Font(e.Font.FontFamily, e.Font.Size, FontStyle.Bold), oBrush As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(vString, _
                                          oFont, _
                                          oBrush, _
                                          e.Bounds.X, _
                                          e.Bounds.Y)
                End Using
            Else
                Using oBrush As New SolidBrush(e.ForeColor)
                    e.Graphics.DrawString(vString, _
                                          e.Font, _
                                          oBrush, _
                                          e.Bounds.X, _
                                          e.Bounds.Y)
                End Using
            End If
        End If
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Runs a search on the selected lboxJKSakuin entry. It builds the search text from the
    ''' parallel SearchName arrays and skips entries already in the search tree. Otherwise it stamps
    ''' the entry's SearchDate and then either adds it to the tree or rolls back the SQL history,
    ''' depending on JKFreeWord's result.
    ''' </summary>
    Private Sub btnJKSakuinExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKSakuinExec.Click
        Dim nRow As Integer
        Dim sTemp As String = ""
        Dim sSakuin As String = ""

        ' Focus moves to txtDummy and DoEvents lets the queued focus-change messages run before
        ' the selection is read.
        Me.ActiveControl = Me.txtDummy
        System.Windows.Forms.Application.DoEvents()
        If lboxJKSakuin.SelectedIndices.Count = 0 Then
            Exit Sub
        End If

        Try
            PlaySound("Click4.wav")
            ' nRow indexes the SearchName arrays directly, which only holds because JKSakuinList
            ' filled them in list order.
            nRow = lboxJKSakuin.SelectedIndex

            '索引表示は以下のように実施する
            '・SearchName1, SearchName2, SearchName3が空でなければ、半角スペースを入れて連結する
            '・上記を表示する
            sSakuin = Trim$(sJKSakuinListSearchName1(nRow)) & IIf("" = Trim$(sJKSakuinListSearchName2(nRow)), "", " ") & Trim$(sJKSakuinListSearchName2(nRow)) _
                                                    & IIf("" = Trim$(sJKSakuinListSearchName3(nRow)), "", " ") & Trim$(sJKSakuinListSearchName3(nRow))

            ' Each non-blank name is preceded by a space. For example, SearchName1 "A",
            ' SearchName2 blank and SearchName3 "C" give "A C", so sTemp becomes ">索引 [A C]".
            sTemp = ">索引 [" & sSakuin & "]"

            ' An entry already in the search tree returns before its SearchDate is touched or
            ' JKFreeWord runs.
            If True = IsExistSearchTree(sTemp) Then
                Exit Sub
            End If

            ' Matches on the displayed text (DisplayName), not on SakuinID, so every row sharing
            ' that DisplayName gets the new date. The returned error code is not checked here.
            UpdateSakuinDate(Trim$(lboxJKSakuin.SelectedItem))

            ' A nonzero JKFreeWord result adds the node. Zero calls RollbackSQLHistory instead.
            If 0 <> JKFreeWord(3, sSakuin, Nothing, Nothing, "", "") Then
                AddSearchTree(sTemp)
            Else
                RollbackSQLHistory()
            End If

        Catch oExcept As Exception
            MessageBox.Show("frmMain:btnJKSakuinExec_Click：" & CStr(Err.Number) & vbCrLf & Err.Description, _
                             "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Sets SearchDate to the current time for rows whose DisplayName equals the trimmed argument.
    ''' It returns "" on success and the Err.Number as a string on failure. Updated rows then rank
    ''' in JKSakuinList's newest-first query.
    ''' </summary>
    Public Function UpdateSakuinDate(ByVal sSakuin As String) As String
        Dim oCmd As OleDbCommand
        Dim sSQL As String
        Dim sErrCd As String

        Dim Con As New System.Data.OleDb.OleDbConnection

        Try
            ' The timestamp is put into the SQL as a formatted literal, while the DisplayName goes
            ' in as the single positional parameter.
            sSQL = "UPDATE SakuinIndex" & _
                   " SET SearchDate='" & Now.ToString("yyyy/MM/dd HH:mm:ss") & "'" & _
                   " WHERE DisplayName=?"

            Con.ConnectionString = CreateDBConnStr()
            Con.Open()

            oCmd = New OleDbCommand(sSQL, Con)
            oCmd.Parameters.AddWithValue("@DisplayName", Trim$(sSakuin))
            oCmd.ExecuteNonQuery()
            Con.Close()

            sErrCd = ""

        Catch oExcept As Exception
            ' With Option Strict Off, the numeric Err.Number is converted implicitly to the String
            ' return value.
            sErrCd = Err.Number
        Finally
            ' Dispose in Finally releases the connection even when Open or ExecuteNonQuery throws
            ' before Close is reached.
            Con.Dispose()
        End Try

        UpdateSakuinDate = sErrCd
    End Function

    ''' <summary>
    ''' Each Kamoku radio button passes the digit that the first character of BunruiCode must equal.
    ''' </summary>
    Private Sub rdoJKKamoku1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku1.CheckedChanged
        JKNewBunruiList("1")
    End Sub
    Private Sub rdoJKKamoku2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku2.CheckedChanged
        JKNewBunruiList("2")
    End Sub
    Private Sub rdoJKKamoku3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku3.CheckedChanged
        JKNewBunruiList("3")
    End Sub
    Private Sub rdoJKKamoku4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku4.CheckedChanged
        JKNewBunruiList("4")
    End Sub
    Private Sub rdoJKKamoku5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku5.CheckedChanged
        JKNewBunruiList("5")
    End Sub
    Private Sub rdoJKKamoku6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku6.CheckedChanged
        JKNewBunruiList("6")
    End Sub
    Private Sub rdoJKKamoku7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoJKKamoku7.CheckedChanged
        ' The seventh button passes "9", not "7", so it lists codes that start with 9.
        JKNewBunruiList("9")
    End Sub

    ''' <summary>
    ''' Loads the BunruiIndex rows whose BunruiCode starts with the digit sBunrui into
    ''' lboxJKNewMondai, in code order. It fills the level, code and name arrays index-aligned with
    ''' the list items.
    ''' </summary>
    Private Sub JKNewBunruiList(ByVal sBunrui As String)
        Dim oADp As OleDbDataAdapter                '接続設定
        Dim oDSt As DataSet                         'データセット
        Dim oDRw As DataRow                         'データロー
        Dim oDTb As DataTable                       'データテーブル
        Dim iLenData As Integer                     '優先字数
        Dim sSQL As String                          '実SQL文

        Dim Con As New System.Data.OleDb.OleDbConnection
        oDSt = New DataSet("DS_RESULT")

        Try
            Con.ConnectionString = CreateDBConnStr()

            ' MID(CSTR(BunruiCode), 1, 1) takes the first character of the code. For example, code
            ' 3125 yields "3", which matches rdoJKKamoku3.
            sSQL = "SELECT BunruiName2, Lebel, BunruiCode, BunruiName" & _
                   " FROM BunruiIndex" & _
                   " WHERE MID(CSTR(BunruiCode), 1, 1) = ?" & _
                   " ORDER BY BunruiCode"

            oADp = New OleDbDataAdapter(sSQL, Con)
            oADp.SelectCommand.Parameters.AddWithValue("@Bunrui", sBunrui)
            oADp.Fill(oDSt, "t_Bunrui")            '表示用
            oDTb = oDSt.Tables("t_Bunrui")
            iLenData = oDTb.Rows.Count

            ' Zero matching rows make these empty arrays. lboxJKNewMondai_DrawItem indexes the
            ' level array by item index, so it must be resized together with the list.
            ReDim nJKNewBunruiListLevel(iLenData - 1)
            ReDim nJKNewBunruiListCode(iLenData - 1)
            ReDim nJKNewBunruiListName(iLenData - 1)

            ' As in JKSakuinList, a failure while clearing Text is ignored so the list is still
            ' rebuilt.
            Try
                Me.lboxJKNewMondai.Text = ""
            Catch oExcept As Exception
            End Try

            Me.lboxJKNewMondai.Items.Clear()
            If iLenData > 0 Then
                For i As Integer = 0 To iLenData - 1
                    oDRw = oDTb.Rows(i)
                    Me.lboxJKNewMondai.Items.Add(oDRw.Item(0))
                    ' Lebel is the column read for each row's level. Its value picks the
                    ' background colour in lboxJKNewMondai_DrawItem.
                    nJKNewBunruiListLevel(i) = oDRw.Item(1)
                    nJKNewBunruiListCode(i) = oDRw.Item(2)
                    nJKNewBunruiListName(i) = oDRw.Item(3) & ""
                Next
            End If

            Con.Close()

        Catch oExcept As Exception
            MessageBox.Show("(JKNewBunruiList)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected row's Hint as the list's tooltip. The tooltip is cleared and hidden when
    ''' nothing is selected or when more than one row is selected.
    ''' </summary>
    Private Sub lboxJKNewMondai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxJKNewMondai.Click
        Dim sHint As String
        Dim sSql As String

        If lboxJKNewMondai.SelectedItem Is Nothing = True Then
            With ToolTipBunrui
                .SetToolTip(lboxJKNewMondai, "")
                .Hide(lboxJKNewMondai)
            End With
            Exit Sub
        End If

        'ヒント（Toolチップ）の表示
        If lboxJKNewMondai.SelectedIndices.Count <> 1 Then
            ' Both the cleared text and the Hide call are needed, as the trailing comment
            ' explains.
            With ToolTipBunrui
                .SetToolTip(lboxJKNewMondai, "")
                .Hide(lboxJKNewMondai)
            End With            'ListBoxのTooltipを表示。一度Hide()しておかないとListBox外にマウスカーソルを移した後、再び同じコマンドボタンにマウスカーソルを戻した時に表示されない。
            Exit Sub
        End If

        'ヒントの取得
        sSql = "SELECT Hint "
        sSql = sSql & "FROM BunruiIndex "
        ' The hint row is found by matching the item text against BunruiName2, with single quotes
        ' doubled for the SQL literal.
        sSql = sSql & "WHERE BunruiName2 = '" & Replace(lboxJKNewMondai.SelectedItem & "", "'", "''") & "'"
        ' Appending "" turns a DBNull Hint into an empty string.
        sHint = GetDataTable(sSql).Rows(0).Item(0) & ""

        ' An empty hint makes no SetToolTip call.
        If sHint <> "" Then
            ToolTipBunrui.SetToolTip(lboxJKNewMondai, sHint)        'ListBoxのTooltipを表示.他のコマンドボタンのDisplayをHide()しておかないと他のボタンに表示されたものが消えない。
        End If
    End Sub

    ''' <summary>
    ''' Owner-draw handler: when a row is not drawn as selected, it fills the row with a colour
    ''' chosen by its level, then draws the text and the focus rectangle.
    ''' </summary>
    Private Sub lboxJKNewMondai_DrawItem(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles lboxJKNewMondai.DrawItem
        e.DrawBackground()
        If e.Index > -1 Then
            Dim vString As String = DirectCast(sender, ListBox).Items(e.Index).ToString()

            '描画が反転状態でない場合色変更
            If ((e.State And DrawItemState.Selected) _
                        <> DrawItemState.Selected) Then
                ' Level 5 gives yellow, 4 sky blue, 3 light green and 2 light gray. Any other
                ' level gives white.
                Select Case nJKNewBunruiListLevel(e.Index)
                    Case 5 : e.Graphics.FillRectangle(Brushes.Yellow, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    Case 4 : e.Graphics.FillRectangle(Brushes.SkyBlue, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    Case 3 : e.Graphics.FillRectangle(Brushes.LightGreen, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    Case 2 : e.Graphics.FillRectangle(Brushes.LightGray, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                    Case Else : e.Graphics.FillRectangle(Brushes.White, New RectangleF(e.Bounds.X, e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
                End Select
            End If

            ' The text is drawn after the fill so the colour stays behind it. Selected rows keep
            ' the highlight painted by DrawBackground.
            Using oBrush As New SolidBrush(e.ForeColor)
                e.Graphics.DrawString(vString, _
                                        e.Font, _
                                        oBrush, _
                                        e.Bounds.X, _
                                        e.Bounds.Y)
            End Using
        End If
        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Clears and hides the hint so it does not stay on screen after the pointer leaves the list.
    ''' </summary>
    Private Sub lboxJKNewMondai_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lboxJKNewMondai.MouseLeave
        'マウスカーソルが、ListBoxコントロールからLeaveした際にListBoxコントロール上に残るToolTipを消す。
        With ToolTipBunrui
            .SetToolTip(lboxJKNewMondai, "")
            .Hide(lboxJKNewMondai)
        End With
    End Sub


End Class
