' Handles the search buttons on one tab of the main form. Each Click handler turns the current
' combo box, list box or fixed button choice into a display label and a set of codes, then calls a
' matching worker function. The worker builds a search condition through a MakeJoken routine,
' fetches rows with GetRecords into dgResult and shows them. The handlers share one protocol.
' First, the handler stops if the search tree already holds the same ">"-prefixed label. Next, the
' worker advances pb_iSearchTreeIndex only when rows were found, recolors the tree and returns the
' count. Last, the handler adds the label to the tree on a nonzero count or calls
' RollbackSQLHistory on zero. Workers catch their own exceptions and show the message, so a
' failure before the count is read reaches the handler as 0.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Member Variable Declaration "

    '******** member variables for NewRule *********

    ''' ********* Member Array for JUKU ********
    ' ［集計分類コード］
    ' ［大学５０校 */
    '［地域］ */

#End Region

#Region " イベントプロシージャ "

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の数学(概略)に対応する処理
    ' ***************************************
    Private Sub btnJKGakubu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKGakubu.Click

        Dim ret As Integer

        ' An empty 系統 combo leaves nothing to search, so the click ends before any sound, cursor
        ' change or SQL is issued.
        If cmbJKKeitou.Text = "" Then Exit Sub

        ' The 分野 combo refines the 系統 choice. When it is empty, the search runs with bFlag True
        ' and the label uses the 系統 text. Otherwise bFlag is False and the label uses the 分野 text.
        ' The duplicate check and AddSearchTree must build the label the same way, with the ">"
        ' prefix, or duplicates would no longer be caught.
        If cmbJKBunya.Text = "" Then

            '--- すでに同じ検索式が実行済みの場合は処理を中断する。
            If IsExistSearchTree(">" & cmbJKKeitou.Text) Then Exit Sub

            '--- 検索タイプ：学部を指定して検索＞4-学部系統
            ret = JKGakubu(True)
            '--- クエリパフォーマンスログ用SQL履歴を削除
            If ret <> 0 Then
                ' Reached only on a nonzero count. By this point JKGakubu has already advanced
                ' pb_iSearchTreeIndex and recolored the tree, so the index bump happens before the
                ' node is added.
                AddSearchTree(">" & cmbJKKeitou.Text)
            Else
                ' Zero here covers both an empty result and a caught exception, so in either case
                ' no search-tree node is added for this label.
                RollbackSQLHistory()
            End If

        Else

            '--- すでに同じ検索式が実行済みの場合は処理を中断する。
            If IsExistSearchTree(">" & cmbJKBunya.Text) Then Exit Sub

            '--- 検索タイプ：学部を指定して検索＞4-学部系統
            ret = JKGakubu(False)
            '--- クエリパフォーマンスログ用SQL履歴を削除
            If ret <> 0 Then
                AddSearchTree(">" & cmbJKBunya.Text)
            Else
                RollbackSQLHistory()
            End If

        End If

    End Sub

    ''' <summary>
    ''' bFlag goes unchanged to both GetKeitouCode and MakeJokenGakubu. This keeps the code query
    ''' and the condition built from its rows in agreement about whether the 系統 or the 分野 selection
    ''' applies. The steps run in a fixed order: code lookup, condition, GetRecords, ShowRecords,
    ''' then the search-index bookkeeping.
    ''' </summary>
    Private Function JKGakubu(ByVal bFlag As Boolean) As Integer

        Dim sSQL As String
        Dim dt As DataTable
        Dim ret As Integer

        ' Every step from the focus change to the index update sits in one Try. A failure anywhere
        ' skips the remaining steps, including the index increment and the tree recoloring.
        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            '--- 学部系統コードを取得する。
            sSQL = GetKeitouCode(bFlag)

            '--- SQL文を発効する。
            dt = GetDataTable(sSQL)

            '--- 学部系統を条件に設定する。
            MakeJokenGakubu(dt, bFlag)

            '--- 検索条件を発行してレコードを抽出する。
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                ' A zero count still ends the function normally. The index is not advanced, but
                ' the tree is recolored with the unchanged index and 0 goes back so the caller
                ' rolls back.
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            ' Reached only when nothing throws. If any step throws, the Catch resets the cursor,
            ' shows the error message, and the function ends without Return, giving the Integer
            ' default 0. The caller then rolls back the SQL history as for an empty result.
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の問題大分類／中分類／小分類を検索する。
    ' ***************************************
    Private Sub btnJKMondaiNaiyou_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnJKMondaiNaiyou.Click

        Dim ret As Integer
        Dim sWord() As String
        Dim bNot As Boolean
        Dim sSearchTree As String
        Dim i As Integer

        ' The NOT box is read once and applies to the whole selected group. It wraps the joined
        ' label in STR_TREENOT and ")" and is passed on to MakeJokenBunrui, rather than negating
        ' items one by one.
        bNot = chkJKMondaiNaiyouNot.Checked

        '--- 問題内容をリストから抽出する。
        Select Case lboxJKDaibunrui.SelectedIndices.Count
            Case 0 '--- 大分類がひとつも選択されていないときは処理を中断する
                Exit Sub
            ' The deepest level with a selection decides the search, but only while each level
            ' above it has exactly one item selected. The level goes to JKMondaiNaiyou as iCase 1,
            ' 2 or 3. Parent names are never sent along with a child level.
            Case 1 '--- 大分類が一つだけ選択されているとき
                Select Case lboxJKCyubunrui.SelectedIndices.Count
                    Case 0 '--- 中分類がひとつも選択されていないとき
                        '--- 選択項目を格納するための配列のサイズを設定する。
                        ReDim sWord(0)
                        '--- 選択項目を配列に格納する。
                        sWord(0) = CStr(lboxJKDaibunrui.SelectedItem)
                        '--- 検索式選択中のTextを設定する。
                        If bNot Then
                            ' Example with bNot set and one 大分類 named A: the label becomes
                            ' STR_TREENOT & "A" & ")", and the duplicate check looks for ">"
                            ' followed by that text.
                            sSearchTree = STR_TREENOT & sWord(0) & ")"
                        Else
                            sSearchTree = sWord(0)
                        End If

                        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                        '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                        ret = JKMondaiNaiyou(1, sWord, bNot)
                        '--- クエリパフォーマンスログ用SQL履歴を削除
                        If ret <> 0 Then
                            AddSearchTree(">" & sSearchTree)
                        Else
                            RollbackSQLHistory()
                        End If

                    ' One 中分類 under one 大分類: the 小分類 count now decides whether the search stays at
                    ' level 2 or goes to level 3.
                    Case 1 '--- 中分類がひとつだけ選択されているとき

                        Select Case lboxJKSyoubunrui.SelectedIndices.Count
                            Case 0 '--- 小分類がひとつも選択されていないとき
                                '--- 選択項目を格納するための配列のサイズを設定する。
                                ReDim sWord(0)
                                '--- 選択項目を配列に格納する。
                                sWord(0) = CStr(lboxJKCyubunrui.SelectedItem)
                                '--- 検索式選択中のTextを設定する。
                                If bNot Then
                                    sSearchTree = STR_TREENOT & sWord(0) & ")"
                                Else
                                    sSearchTree = sWord(0)
                                End If

                                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                                ret = JKMondaiNaiyou(2, sWord, bNot)
                                '--- クエリパフォーマンスログ用SQL履歴を削除
                                If ret <> 0 Then
                                    AddSearchTree(">" & sSearchTree)
                                Else
                                    RollbackSQLHistory()
                                End If

                            ' One 小分類 under one 中分類 and one 大分類: only the 小分類 name is sent, with
                            ' iCase 3.
                            Case 1 '--- 小分類がひとつだけ選択されているとき
                                '--- 選択項目を格納するための配列のサイズを設定する。
                                ReDim sWord(0)
                                '--- 選択項目を配列に格納する。
                                sWord(0) = CStr(lboxJKSyoubunrui.SelectedItem)
                                '--- 検索式選択中のTextを設定する。
                                If bNot Then
                                    sSearchTree = STR_TREENOT & sWord(0) & ")"
                                Else
                                    sSearchTree = sWord(0)
                                End If

                                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                                ret = JKMondaiNaiyou(3, sWord, bNot)
                                '--- クエリパフォーマンスログ用SQL履歴を削除
                                If ret <> 0 Then
                                    AddSearchTree(">" & sSearchTree)
                                Else
                                    RollbackSQLHistory()
                                End If

                            ' Several 小分類 items are all searched at level 3. Example: items X and
                            ' Y give sWord = {X, Y} and the label X & STR_TREEORSEP & Y. The
                            ' separator is skipped after the last item because of the i < UBound
                            ' test.
                            Case Else '--- 小分類が複数選択されているとき
                                '--- 選択項目を格納するための配列のサイズを設定する。
                                ReDim sWord(lboxJKSyoubunrui.SelectedIndices.Count - 1)
                                '--- 検索式選択中のTextを初期化
                                sSearchTree = ""
                                ' 中分類選択項目数分以下を反復する。
                                For i = LBound(sWord) To UBound(sWord)
                                    '--- 選択項目を配列に格納する。
                                    sWord(i) = CStr(lboxJKSyoubunrui.SelectedItems(i))
                                    sSearchTree = sSearchTree & sWord(i)
                                    '--- 項目が最後でないなら、検索式選択中のTextに「＋」を追加する
                                    If i < UBound(sWord) Then sSearchTree = sSearchTree & STR_TREEORSEP
                                Next
                                ' The NOT wrapper is applied once after the loop, around the whole
                                ' OR-joined label, so negated and plain searches of the same items
                                ' give different labels.
                                If bNot Then
                                    sSearchTree = STR_TREENOT & sSearchTree & ")"
                                End If

                                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                                ret = JKMondaiNaiyou(3, sWord, bNot)
                                '--- クエリパフォーマンスログ用SQL履歴を削除
                                If ret <> 0 Then
                                    AddSearchTree(">" & sSearchTree)
                                Else
                                    RollbackSQLHistory()
                                End If

                        End Select

                    ' Several 中分類 items: any 小分類 selection is ignored, and all selected 中分類 names
                    ' are searched at level 2.
                    Case Else '--- 中分類が複数選択されているとき
                        '--- 選択項目を格納するための配列のサイズを設定する。
                        ReDim sWord(lboxJKCyubunrui.SelectedIndices.Count - 1)
                        '--- 検索式選択中のTextを初期化
                        sSearchTree = ""
                        '--- 中分類選択項目数分以下を反復する。
                        For i = LBound(sWord) To UBound(sWord)
                            '--- 選択項目を配列に格納する。
                            sWord(i) = CStr(lboxJKCyubunrui.SelectedItems(i))
                            sSearchTree = sSearchTree & sWord(i)
                            '--- 項目が最後でないなら、検索式選択中のTextに「＋」を追加する
                            If i < UBound(sWord) Then sSearchTree = sSearchTree & STR_TREEORSEP
                        Next
                        If bNot Then
                            sSearchTree = STR_TREENOT & sSearchTree & ")"
                        End If

                        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                        '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                        ret = JKMondaiNaiyou(2, sWord, bNot)
                        '--- クエリパフォーマンスログ用SQL履歴を削除
                        If ret <> 0 Then
                            AddSearchTree(">" & sSearchTree)
                        Else
                            RollbackSQLHistory()
                        End If

                End Select

            ' Several 大分類 items: the 中分類 and 小分類 lists are ignored entirely, and all selected
            ' names are searched at level 1.
            Case Else '--- 大分類が複数選択されているとき
                '--- 選択項目を格納するための配列のサイズを設定する。
                ReDim sWord(lboxJKDaibunrui.SelectedIndices.Count - 1)
                '--- 検索式選択中のTextを初期化
                sSearchTree = ""
                '--- 大分類選択項目数分以下を反復する。
                For i = LBound(sWord) To UBound(sWord)
                    '--- 選択項目を配列に格納する。
                    sWord(i) = CStr(lboxJKDaibunrui.SelectedItems(i))
                    sSearchTree = sSearchTree & sWord(i)
                    '--- 項目が最後でないなら、検索式選択中のTextに「＋」を追加する
                    If i < UBound(sWord) Then sSearchTree = sSearchTree & STR_TREEORSEP
                Next
                If bNot Then
                    sSearchTree = STR_TREENOT & sSearchTree & ")"
                End If

                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                ret = JKMondaiNaiyou(1, sWord, bNot)
                '--- クエリパフォーマンスログ用SQL履歴を削除
                If ret <> 0 Then
                    AddSearchTree(">" & sSearchTree)
                Else
                    RollbackSQLHistory()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Turns each display name into a BunruiCode with one BunruiIndex query per name, matching on
    ''' BunruiName2. It then hands the codes, the level iCase and bNot to MakeJokenBunrui. sCode is
    ''' sized from sWord's upper bound, so sCode(i) is always the code for sWord(i).
    ''' </summary>
    Private Function JKMondaiNaiyou(ByVal iCase As Integer, ByRef sWord() As String, ByRef bNot As Boolean) As Integer

        ' Starts at 0 and is returned after the Try. A failure before GetRecords therefore returns
        ' 0. A count already set before a later failure, for example in ShowRecords, is returned
        ' as it is.
        Dim nRet As Integer = 0
        Dim nI As Integer
        Dim sCode() As String
        Dim sSQL As String
        Dim dt As DataTable

        Try

            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            ' Sizing sCode to UBound(sWord) keeps both arrays the same length, so the loop below
            ' can index them together.
            ReDim sCode(UBound(sWord))
            For nI = LBound(sCode) To UBound(sCode)
                sSQL = "SELECT BunruiCode "
                sSQL = sSQL & "FROM BunruiIndex "
                ' Single quotes in the name are doubled so the SQL literal stays closed. For
                ' example, a name O'X becomes 'O''X' in the WHERE clause.
                sSQL = sSQL & "WHERE BunruiName2 = '" & Replace(sWord(nI), "'", "''") & "'"
                dt = GetDataTable(sSQL)
                ' Only the first row's first column is read. If a name has no row, Rows(0) throws,
                ' the Catch reports it, nRet is still 0 and the caller rolls back. If several rows
                ' match, the later ones are ignored.
                sCode(nI) = CStr(dt.Rows(0)(0))
            Next nI

            '--- 検索条件を発行してレコードを抽出する。
            MakeJokenBunrui(sCode, iCase, bNot)
            ' MakeJokenBunrui must run before this call, because GetRecords fetches by the
            ' condition just built. The converted count is also the success flag the caller tests.
            nRet = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If nRet = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", _
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return nRet

    End Function
    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の問題内容を検索する。
    ' ***************************************
    Private Sub btnJKNewMondaiNaiyoExec_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnJKNewMondaiNaiyoExec.Click

        Dim ret As Integer
        Dim sCode() As String
        Dim bNot As Boolean
        Dim sSearchTree As String
        Dim sData() As String
        Dim i As Integer

        ' This NOT box is separate from the one used by the 大/中/小分類 search, so the two searches
        ' can be negated independently.
        bNot = chkJKNewMondaiNaiyouNot.Checked

        '--- 問題内容をリストから抽出する。
        Select Case lboxJKNewMondai.SelectedIndices.Count
            ' With nothing selected, the first entry of the parallel name and code arrays is
            ' searched as if it were chosen. Unlike the other list handlers, this case runs a
            ' search instead of exiting. The arrays need at least one entry, and this handler has
            ' no Try of its own.
            Case 0 '--- 集計分類リストがひとつも選択されていないときは
                '--- 選択項目をひとつとして処理する。
                ReDim sData(0)
                ReDim sCode(0)
                '--- 選択項目を格納する。
                sData(0) = nJKNewBunruiListName(0)
                ' Codes are turned into strings here because JKNewMondaiNaiyou and
                ' MakeJokenBunruiNew take a String array.
                sCode(0) = CStr(nJKNewBunruiListCode(0))
                '--- 検索式選択中のTextを設定する。
                If bNot Then
                    sSearchTree = STR_TREENOT & sData(0) & ")"
                Else
                    sSearchTree = sData(0)
                End If

                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                ret = JKNewMondaiNaiyou(sCode, bNot)
                '--- クエリパフォーマンスログ用SQL履歴を削除
                If ret <> 0 Then
                    AddSearchTree(">" & sSearchTree)
                Else
                    RollbackSQLHistory()
                End If

            Case 1 '--- 集計分類リストがひとつだけ選択されているとき
                '--- 選択項目をひとつとして処理する。
                ReDim sData(0)
                ReDim sCode(0)
                '--- 選択項目を格納する。
                sData(0) = nJKNewBunruiListName(lboxJKNewMondai.SelectedIndex)
                ' SelectedIndex points straight into nJKNewBunruiListName and
                ' nJKNewBunruiListCode, so both arrays must follow the list box's item order.
                sCode(0) = CStr(nJKNewBunruiListCode(lboxJKNewMondai.SelectedIndex))
                '--- 検索式選択中のTextを設定する。
                If bNot Then
                    sSearchTree = STR_TREENOT & sData(0) & ")"
                Else
                    sSearchTree = sData(0)
                End If

                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                ret = JKNewMondaiNaiyou(sCode, bNot)
                '--- クエリパフォーマンスログ用SQL履歴を削除
                If ret <> 0 Then
                    AddSearchTree(">" & sSearchTree)
                Else
                    RollbackSQLHistory()
                End If

            Case Else '--- 集計分類リストが複数選択されているとき

                '--- 選択項目を格納するための配列のサイズを設定する。
                ReDim sData(lboxJKNewMondai.SelectedIndices.Count - 1)
                ReDim sCode(lboxJKNewMondai.SelectedIndices.Count - 1)

                '--- 検索式選択中のTextを初期化
                sSearchTree = ""
                '--- 集計分類リスト選択項目数分以下を反復する。
                For i = LBound(sData) To UBound(sData)
                    '--- 選択項目を配列に格納する。
                    sData(i) = nJKNewBunruiListName(lboxJKNewMondai.SelectedIndices(i))
                    ' Each selected index reads the name and the code from the same position,
                    ' keeping sData(i) and sCode(i) paired. The label is built from names, while
                    ' only the codes go to the search.
                    sCode(i) = CStr(nJKNewBunruiListCode(lboxJKNewMondai.SelectedIndices(i)))
                    sSearchTree = sSearchTree & sData(i)
                    '--- 項目が最後でないなら、検索式選択中のTextに「＋」を追加する
                    If i < UBound(sData) Then sSearchTree = sSearchTree & STR_TREEORSEP
                Next

                If bNot Then
                    sSearchTree = STR_TREENOT & sSearchTree & ")"
                End If

                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

                '--- 検索タイプ：問題の内容を指定して検索＞1-分類
                ret = JKNewMondaiNaiyou(sCode, bNot)
                '--- クエリパフォーマンスログ用SQL履歴を削除
                If ret <> 0 Then
                    AddSearchTree(">" & sSearchTree)
                Else
                    RollbackSQLHistory()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' No database lookup is needed here because the handler already supplies codes. Otherwise the
    ''' steps, the count handling and the zero-on-early-failure rule match JKMondaiNaiyou.
    ''' </summary>
    Private Function JKNewMondaiNaiyou(ByRef sCode() As String, ByRef bNot As Boolean) As Integer

        Dim nRet As Integer = 0

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor
            ' iCase は１で固定なので実装していない。
            '--- 検索条件を発行してレコードを抽出する。
            MakeJokenBunruiNew(sCode, bNot)
            ' MakeJokenBunruiNew has just set the condition this call fetches by. The count
            ' returned decides whether the caller adds the label or rolls back.
            nRet = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If nRet = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Return nRet

    End Function
    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の大学５０校　検索する。
    ' ***************************************
    Private Sub btnJKDaigaku_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnJKDaigaku.Click
        ' The 50-university list picks the search type. With nothing selected, the whole group is
        ' searched under the label sJKDaigaku50ListMoji. With an item selected, only its
        ' university code is searched, under the item's text.
        With Me.lboxJKDaigaku50

            ' An empty list exits before any duplicate check or search.
            If Not (0 < .Items.Count) Then Exit Sub

            If .SelectedIndex < 0 Then

                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                If IsExistSearchTree(">" & sJKDaigaku50ListMoji) Then Exit Sub

                '--- 検索タイプ：大学名(漢字なし)を指定して検索＞６－特定大学群
                If JKDaigaku(True) <> 0 Then
                    ' Here JKDaigaku gets no code, so its fifty-sound path runs with bFlag True.
                    AddSearchTree(">" & sJKDaigaku50ListMoji)
                Else
                    RollbackSQLHistory()
                End If

            Else

                '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                If IsExistSearchTree(">" & .SelectedItem.ToString) Then Exit Sub

                '--- 検索タイプ：大学名(漢字なし)を指定して検索＞６－特定大学群
                If JKDaigaku(False, sJKDaigaku50ListUnivCode(.SelectedIndex)) <> 0 Then
                    ' The label is the item's display text, while the search used
                    ' sJKDaigaku50ListUnivCode at the same index. That array must therefore stay
                    ' in the list's order.
                    AddSearchTree(">" & .SelectedItem.ToString)
                Else
                    RollbackSQLHistory()
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' A non-empty sUnivCode takes priority, and bFlag is then ignored. Only with an empty code
    ''' does bFlag choose the query from GetAiueoCode and the condition from MakeJokenDaigaku.
    ''' Example: JKDaigaku(False, "") takes the fifty-sound path with bFlag False.
    ''' </summary>
    Private Function JKDaigaku(ByVal bFlag As Boolean, Optional ByVal sUnivCode As String = "") As Integer

        Dim sSQL As String
        Dim dt As DataTable
        Dim ret As Integer

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            ' The code path skips the database step entirely and builds the condition from the
            ' code alone.
            If sUnivCode <> "" Then
                MakeJokenDaigakuName(sUnivCode)
            Else
                '--- 大学五十音コードを取得する。
                sSQL = GetAiueoCode(bFlag)

                '--- SQL文を発効する。
                dt = GetDataTable(sSQL)

                '--- 大学五十音を条件に設定する。
                MakeJokenDaigaku(dt, bFlag)
            End If

            '--- 検索条件を発行してレコードを抽出する。
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の解答方式を検索する。
    ' ***************************************
    Private Sub btnJKKaitou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJKKaitou.Click

        Dim ret As Integer
        Dim iKaihouCode() As Integer
        Dim bNot As Boolean
        Dim nKaihouSQLMax As Integer
        Dim sSearchTree As String
        Dim i As Integer

        ' bNot negates the whole set of chosen answer formats as one group. It is passed through
        ' to MakeJokenKaitou.
        bNot = chkJKKaitouNot.Checked

        '--- 解答方式をリストから抽出する。
        nKaihouSQLMax = lboxJKKaitou.SelectedIndices.Count

        '--- 解答方式がひとつも選択されていないときは処理を中断する
        If nKaihouSQLMax = 0 Then Exit Sub

        '--- 選択項目数と同じサイズで配列を初期設定する。
        ReDim iKaihouCode(lboxJKKaitou.SelectedIndices.Count - 1)

        '--- 検索式選択中のTextを初期化
        sSearchTree = ""

        ' Each list position is mapped to a database KaihouCode. Index+1 gives 1 to 5, and the
        ' Select then remaps 1→1, 2→4, 3→2, 4→5, 5→3. Example: choosing the second and fifth items
        ' gives indices 1 and 4, then 2 and 5, stored as 4 and 3. Any later position keeps
        ' index+1.
        For i = LBound(iKaihouCode) To UBound(iKaihouCode)
            '--- 選択された項目を配列に格納する。
            '--- DBの IndxKk.KaihouCode 値は 1 から始まるのに対し
            '--- Index がベースのため +1 する。
            iKaihouCode(i) = lboxJKKaitou.SelectedIndices(i) + 1
            '--- 新旧が異なる分を補正する。
            '02/16予備校用ソースより流用
            Select Case iKaihouCode(i)
                Case 1 ' ２択
                    iKaihouCode(i) = 1
                Case 2 ' ４択
                    iKaihouCode(i) = 4
                Case 3 ' 多肢選択
                    iKaihouCode(i) = 2
                Case 4 ' 選択
                    iKaihouCode(i) = 5
                Case 5 ' 記述
                    iKaihouCode(i) = 3
            End Select
            ' SelectedItems(i) is joined with &, so each item's string form appears in the label
            ' in the same order as the codes in the array.
            sSearchTree = sSearchTree & lboxJKKaitou.SelectedItems(i)
            '--- 項目が最後でないなら、検索式選択中のTextに「＋」を追加する
            If i < UBound(iKaihouCode) Then sSearchTree = sSearchTree & STR_TREEORSEP
        Next

        ' As in the other handlers, NOT wraps the whole joined label once, after the separators
        ' are placed.
        If bNot Then
            sSearchTree = STR_TREENOT & sSearchTree & ")"
        End If

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：解答方式を指定して検索＞13－解答方式
        ret = JKKaitouHoushiki(iKaihouCode, bNot)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    ''' <summary>
    ''' The remapped codes go to MakeJokenKaitou as they are; this function does not change the
    ''' array or bNot.
    ''' </summary>
    Private Function JKKaitouHoushiki(ByRef iKaihouCode() As Integer, ByRef bNot As Boolean) As Integer

        Dim ret As Integer

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            '--- 検索条件を発行してレコードを抽出する。
            MakeJokenKaitou(iKaihouCode, bNot)
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の難度を検索する。
    ' ***************************************
    Private Sub btnJKNanido_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJKNanido.Click

        Dim ret As Integer
        Dim iNanidoCode() As Integer
        Dim bNot As Boolean
        Dim nNanidoSQLMax As Integer
        Dim sSearchTree As String
        Dim i As Integer

        '--- NOT付き検索にするか取得する
        bNot = chkJKNanidoNot.Checked

        '--- 難度がひとつも選択されていないときは処理を中断する
        nNanidoSQLMax = lboxJKNanido.SelectedIndices.Count
        If nNanidoSQLMax = 0 Then Exit Sub

        '--- 選択項目数と同じサイズで難度コード配列を初期設定する。
        ReDim iNanidoCode(lboxJKNanido.SelectedIndices.Count - 1)

        '--- 検索式選択中のTextを初期化
        sSearchTree = ""

        ' For the first four positions the Select reverses the order: 1→4, 2→3, 3→2, 4→1. Example:
        ' the top list item (index 0) becomes 1 and is stored as 4. A fifth or later item keeps
        ' index+1.
        For i = LBound(iNanidoCode) To UBound(iNanidoCode)
            '--- 選択された項目を配列に格納する。
            '--- DBの NanidoCode 値は 1 から始まるのに対し
            '--- Index がベースのため +1 する。
            iNanidoCode(i) = lboxJKNanido.SelectedIndices(i) + 1
            '--- 新旧が異なる分を補正する。
            Select Case iNanidoCode(i)
                Case 1
                    iNanidoCode(i) = 4
                Case 2
                    iNanidoCode(i) = 3
                Case 3
                    iNanidoCode(i) = 2
                Case 4
                    iNanidoCode(i) = 1
            End Select
            ' The label uses the items' display text, so it reads in list terms even though the
            ' codes are reversed.
            sSearchTree = sSearchTree & lboxJKNanido.SelectedItems(i)
            '--- 項目が最後でないなら、検索式選択中のTextに「＋」を追加する
            If i < UBound(iNanidoCode) Then sSearchTree = sSearchTree & STR_TREEORSEP
        Next

        If bNot Then
            sSearchTree = STR_TREENOT & sSearchTree & ")"
        End If

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：難度コードを指定して検索＞11－難度
        ret = JKNanido(iNanidoCode, bNot)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    ''' <summary>
    ''' Has the same shape as JKKaitouHoushiki, except the condition comes from MakeJokenNanido with
    ''' the reversed 難度 codes.
    ''' </summary>
    Private Function JKNanido(ByRef iNanidoCode() As Integer, ByRef bNot As Boolean) As Integer

        Dim ret As Integer

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            '--- 検索条件を発行してレコードを抽出する。
            MakeJokenNanido(iNanidoCode, bNot)
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の地域を検索する。
    ' ***************************************
    Private Sub btnTiiki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki.Click

        ' What happens depends on whether sJKTiikiListPref is set. When it is set, nothing
        ' selected searches the whole region with JKChiiki(True), and a selection searches one
        ' code. When it is empty, only a selected item can start a search.
        With Me.lboxJKTiiki

            If Not (0 < .Items.Count) Then Exit Sub

            ' With sJKTiikiListPref empty and nothing selected, neither branch below runs, so the
            ' click does nothing and shows no message.
            If sJKTiikiListPref <> "" Then
                If .SelectedIndex < 0 Then

                    '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                    If IsExistSearchTree(">" & sJKTiikiListPref) Then Exit Sub

                    '--- 検索タイプ：地域系統＞1-地域系統
                    If JKChiiki(True) <> 0 Then
                        AddSearchTree(">" & sJKTiikiListPref)
                    Else
                        RollbackSQLHistory()
                    End If

                Else

                    '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                    If IsExistSearchTree(">" & .SelectedItem.ToString) Then Exit Sub

                    '--- 検索タイプ：地域系統＞1-地域系統
                    If JKChiiki(False, sJKTiikiListUnivCode(.SelectedIndex)) <> 0 Then
                        ' The code came from sJKTiikiListUnivCode at the selected index, so that
                        ' array must match the list's item order.
                        AddSearchTree(">" & .SelectedItem.ToString)
                    Else
                        RollbackSQLHistory()
                    End If

                End If
            Else

                ' Without a region text, a selected item is the only way to search, using the same
                ' single-code path as above.
                If .SelectedIndex >= 0 Then
                    '--- すでに同じ検索式が実行済みの場合は処理を中断する。
                    If IsExistSearchTree(">" & .SelectedItem.ToString) Then Exit Sub

                    '--- 検索タイプ：地域系統＞1-地域系統
                    If JKChiiki(False, sJKTiikiListUnivCode(.SelectedIndex)) <> 0 Then
                        AddSearchTree(">" & .SelectedItem.ToString)
                    Else
                        RollbackSQLHistory()
                    End If
                End If

            End If
        End With

    End Sub

    ''' <summary>
    ''' Given a code, it builds the same MakeJokenDaigakuName condition as JKDaigaku, so one entry
    ''' in the region list filters by that code. Without a code, bFlag chooses the GetPrefCode query
    ''' and MakeJokenChiiki builds the condition from its rows.
    ''' </summary>
    Private Function JKChiiki(ByVal bFlag As Boolean, Optional ByVal sUnivCode As String = "") As Integer

        Dim sSQL As String
        Dim dt As DataTable
        Dim ret As Integer

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            ' As in JKDaigaku, an empty code string sends the call down the region-query path,
            ' whatever bFlag was meant for.
            If sUnivCode <> "" Then
                MakeJokenDaigakuName(sUnivCode)
            Else
                '--- 地域系統コードを取得する。
                sSQL = GetPrefCode(bFlag)

                '--- SQL文を発効する。
                dt = GetDataTable(sSQL)

                '--- 地域系統を条件に設定する。
                MakeJokenChiiki(dt, bFlag)
            End If

            '--- 検索条件を発行してレコードを抽出する。
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の日程（月別）を検索する。
    ' ***************************************
    Private Sub btnJKJan_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnJKJan.Click
        ' The label is fixed per button, and the month number goes to JKNittei. Pressing the same
        ' month twice is stopped by the duplicate check, since the label never changes.
        Dim sSearchTree As String = "１月試験"
        Dim ret As Integer
        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：日程コードを指定して検索＞15－日程
        ret = JKNittei(1)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    Private Sub btnJKFeb_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnJKFeb.Click
        ' Same flow as the January button, but with month 2 and its own label. Each month's label
        ' and number must be changed together.
        Dim sSearchTree As String = "２月試験"
        Dim ret As Integer
        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：日程コードを指定して検索＞15－日程
        ret = JKNittei(2)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    Private Sub btnJKMar_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles btnJKMar.Click
        ' Same flow with month 3; the three month buttons differ only in the label and the number
        ' passed.
        Dim sSearchTree As String = "３月試験"
        Dim ret As Integer
        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：日程コードを指定して検索＞15－日程
        ret = JKNittei(3)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    ''' <summary>
    ''' iNittei goes straight to MakeJokenNittei without a range check, so the three buttons are its
    ''' only source of valid values here.
    ''' </summary>
    Private Function JKNittei(ByVal iNittei As Integer) As Integer

        Dim ret As Integer

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            '--- 検索条件を発行してレコードを抽出する。
            MakeJokenNittei(iNittei)
            ' The count also drives the index bump and the caller's choice between AddSearchTree
            ' and RollbackSQLHistory.
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の方式／日程を検索する。
    ' ***************************************
    Private Sub btnJK_A_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJK_A.Click

        Dim ret As Integer
        Dim sSearchTree As String

        ' Each 方式 button passes one letter to JKHoushiki and uses a fixed full-width label. The
        ' letter and the label must be changed together, or the tree would show one search while
        ' another ran.
        sSearchTree = "Ａ方式/Ａ日程"

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：入試概要＞10－方式
        ret = JKHoushiki("A")
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    Private Sub btnJK_B_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJK_B.Click

        Dim ret As Integer
        Dim sSearchTree As String

        ' Same flow as the A button, with letter B and its own label.
        sSearchTree = "Ｂ方式/Ｂ日程"

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：入試概要＞10－方式
        ret = JKHoushiki("B")
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    Private Sub btnJK_C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJK_C.Click

        Dim ret As Integer
        Dim sSearchTree As String

        ' Same flow, with letter C.
        sSearchTree = "Ｃ方式/Ｃ日程"

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：入試概要＞10－方式
        ret = JKHoushiki("C")
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    ''' <summary>
    ''' The letter goes unchanged to MakeJokenHoushiki. The rest matches the other workers,
    ''' including the 0 result when an exception is caught.
    ''' </summary>
    Private Function JKHoushiki(ByVal sHoushiki As String) As Integer

        Dim ret As Integer

        Try
            '--- フォーカスを外す
            DelFocus()

            '--- フォームのボタン操作音を出す
            PlaySound("Click4.wav")

            '--- 処理中にする
            Cursor = Cursors.WaitCursor

            '--- 検索条件を発行してレコードを抽出する。
            MakeJokenHoushiki(sHoushiki)
            ' The count returned here decides, in the calling button handler, whether the A/B/C
            ' label is added to the tree.
            ret = CInt(GetRecords(dgResult))

            '--- レコードを表示する。
            ShowRecords()

            '--- レコードが 0 なら警告する。
            If ret = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                '--- 検索インデックスを増やす
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If
            '検索インデックスの色を変える
            SetColorSearchTree(pb_iSearchTreeIndex)
            '--- 処理中を解除する
            Cursor = Cursors.Default
            Return ret

        Catch expception As Exception
            '--- 処理中を解除する
            Cursor = Cursors.Default
            MessageBox.Show(expception.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ' ********** 概要 **********************
    ' ２００３年度新ルール（塾用）の期数を検索する。
    ' ***************************************
    Private Sub btnJKZenki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKZenki.Click

        Dim ret As Integer
        Dim sSearchTree As String

        ' The two 期 buttons pass 1 or 2 to JKTerm with fixed labels, and they handle its result
        ' the same way as the other handlers.
        sSearchTree = "前期/Ⅰ期/1次"

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：入試概要＞7-募集部門
        ret = JKTerm(1)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            ' A nonzero result from JKTerm adds the fixed label, so this search cannot be run
            ' again until the label leaves the tree.
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

    Private Sub btnJKKouki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKKouki.Click

        Dim ret As Integer
        Dim sSearchTree As String

        ' Same flow as the 前期 button, with 2 passed to JKTerm and its own label for the duplicate
        ' check.
        sSearchTree = "後期/Ⅱ期/2次"

        '--- すでに同じ検索式が実行済みの場合は処理を中断する。
        If IsExistSearchTree(">" & sSearchTree) Then Exit Sub

        '--- 検索タイプ：入試概要＞7-募集部門
        ret = JKTerm(2)
        '--- クエリパフォーマンスログ用SQL履歴を削除
        If ret <> 0 Then
            AddSearchTree(">" & sSearchTree)
        Else
            RollbackSQLHistory()
        End If

    End Sub

#End Region

End Class
