' Fills the search-condition dropdowns and list boxes from the lookup tables, runs the condition
' search, and handles the context menus of the result grid (dgResult) and the test tray grid
' (dgWel). Each dropdown is filled by building a SQL string and passing it to SetCmbWord, which
' loads the rows through OleDb and copies the first column into the control's Items. Choosing a
' parent dropdown (Keitou, kana Gyou, area) rebuilds its child dropdown and blanks the child's
' text. The GetXxxCode functions only return SQL text built from the current selections, and the
' caller runs it. Menu handlers read the row index pv_sDropDownRow and call shared display and
' tray helpers.
Imports System
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Resources
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " 成形メソッド（分類）  "
    ''' <summary>
    ''' Runs one search step for the given term. Focus is cleared and a wait cursor shown, then
    ''' MakeJokenTerm builds the condition and GetRecords fills dgResult. The search-tree highlight
    ''' index advances only when at least one row came back, and SetColorSearchTree is redrawn
    ''' either way. If an exception is caught, the error text is shown and the function falls
    ''' through to return the Integer default of 0.
    ''' </summary>
    Private Function JKTerm(ByVal iTerm As Integer) As Integer

        Dim intRowcount As Integer

        Try
            DelFocus()
            PlaySound("Click4.wav")

            Me.Cursor = Cursors.WaitCursor

            MakeJokenTerm(iTerm)

            intRowcount = mdlCommon.GetRecords(dgResult)

            ShowRecords()

            ' With zero rows the user is warned and pb_iSearchTreeIndex stays put, so the
            ' highlighted step does not move past an empty result.
            If intRowcount = 0 Then
                MessageBox.Show("該当するデータが１件もありません。", "エラー", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
            End If

            SetColorSearchTree(pb_iSearchTreeIndex)


            Me.Cursor = Cursors.Default

            Return intRowcount
        Catch eX As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show("(JKTerm)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Function

    ''' <summary>
    ''' Runs sSql and replaces the items of cmbName with column 0 of every returned row, in query
    ''' order. cmbName is late-bound as Object, so any control with Text and Items (combo or list
    ''' box) can be passed. Errors whose description contains DB_SEC_E_AUTH_FAILED are swallowed
    ''' without a message, and every other error is shown in a box.
    ''' </summary>
    Private Sub SetCmbWord(ByVal sSql As String, ByVal cmbName As Object)

        Dim conDB As OleDbConnection = New OleDbConnection()
        Dim dsResult As DataSet = New DataSet("DS_RESULT")
        Dim objDataAdapter As OleDbDataAdapter
        Dim tblResult As DataTable
        Dim vrRow As DataRow
        Dim intRecCount As Integer
        Dim intIndex As Integer
        Try
            conDB.ConnectionString = CreateDBConnStr()

            objDataAdapter = New OleDbDataAdapter(sSql, conDB)

            ' Fill opens the connection itself when it is closed, so no explicit Open is needed
            ' before this call.
            objDataAdapter.Fill(dsResult, "t_CmbWord")
            tblResult = dsResult.Tables("t_CmbWord")

            intRecCount = tblResult.Rows.Count

            ' Blanking the text comes before Items.Clear, and a failure while setting it is
            ' ignored so the list is still cleared and refilled.
            Try
                cmbName.text = ""
            Catch ex As Exception
            End Try
            cmbName.Items.Clear()

            ' An empty result leaves the control cleared and empty rather than keeping the
            ' previous items.
            If intRecCount > 0 Then

                For intIndex = 0 To intRecCount - 1
                    vrRow = tblResult.Rows(intIndex)
                    cmbName.Items.Add(vrRow(0))
                Next
            End If
            conDB.Close()
        Catch e As Exception
            If InStr(Err.Description, "DB_SEC_E_AUTH_FAILED") <> 0 Then
            Else
                MessageBox.Show("(SetCmbWord)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Loads each distinct KeitouName once, ordered by the largest KeitouCode in its group. If name
    ''' A has codes 1 and 5 and name B has code 3, B (max 3) is listed before A (max 5).
    ''' </summary>
    Private Sub SetKeitouWord()
        Dim sSQL As String

        sSQL = "SELECT KeitouName "
        sSQL = sSQL & "FROM KeitouIndex "
        sSQL = sSQL & "GROUP BY KeitouName "
        sSQL = sSQL & "ORDER BY MAX(KeitouCode)"

        SetCmbWord(sSQL, cmbJKKeitou)

    End Sub

    ''' <summary>
    ''' Rebuilds the Bunya dropdown for the chosen Keitou. Rows whose BunyaName equals the Keitou
    ''' name itself are left out, then the Bunya text is blanked so no selection from the old parent
    ''' remains.
    ''' </summary>
    Private Sub cmbJKKeitou_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmbJKKeitou.SelectedIndexChanged

        Dim sSql As String

        sSql = "SELECT BunyaName "
        sSql = sSql & "FROM KeitouIndex "
        ' Single quotes are doubled so the text stays inside the SQL literal. A name written
        ' O'Neil becomes 'O''Neil' in the query.
        sSql = sSql & "WHERE KeitouName = '" & Replace(cmbJKKeitou.Text, "'", "''") & "'"
        sSql = sSql & "  AND BunyaName <> '" & Replace(cmbJKKeitou.Text, "'", "''") & "'"
        sSql = sSql & " ORDER BY KeitouCode"
        SetCmbWord(sSql, cmbJKBunya)


        cmbJKBunya.Text = ""

    End Sub

    ''' <summary>
    ''' Runs sSql and returns the filled table, or Nothing when an exception was caught and
    ''' reported, so callers must check for Nothing before using the result.
    ''' </summary>
    Private Function GetDataTable(ByVal sSql As String) As DataTable

        Dim conDB As OleDbConnection = New OleDbConnection()
        Dim dsResult As DataSet = New DataSet("DS_RESULT")
        Dim objDataAdapter As OleDbDataAdapter
        Dim tblResult As DataTable

        tblResult = Nothing

        Try
            conDB.ConnectionString = CreateDBConnStr()

            objDataAdapter = New OleDbDataAdapter(sSql, conDB)
            objDataAdapter.Fill(dsResult, "t_DataSet")
            tblResult = dsResult.Tables("t_DataSet")
            conDB.Close()

        Catch E As Exception
            MessageBox.Show("(GetDataTable)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

        Return tblResult

    End Function

    ''' <summary>
    ''' Returns SQL text, not a code. With bFlag True it matches only the chosen Keitou name. With
    ''' False it also requires the chosen Bunya name, so for the same Keitou it returns fewer or
    ''' equal rows.
    ''' </summary>
    Private Function GetKeitouCode(ByVal bFlag As Boolean) As String

        Dim sSql As String

        sSql = "SELECT KeitouCode "
        sSql = sSql & "FROM KeitouIndex "
        If bFlag = True Then
            sSql = sSql & "WHERE KeitouName = '" & Replace(cmbJKKeitou.Text, "'", "''") & "'"
        Else
            sSql = sSql & "WHERE KeitouName = '" & Replace(cmbJKKeitou.Text, "'", "''") & "'"
            sSql = sSql & " AND BunyaName = '" & Replace(cmbJKBunya.Text, "'", "''") & "'"
        End If
        sSql = sSql & " ORDER BY KeitouCode"
        Return sSql
    End Function

    ''' <summary>
    ''' Fills the kana-row dropdown with each distinct GyouName, ordered by the highest AiueoCode in
    ''' its group, in the same way as SetKeitouWord.
    ''' </summary>
    Private Sub SetGyouWord()
        Dim sSql As String
        sSql = "SELECT GyouName "
        sSql = sSql & "FROM AiueoIndex "
        sSql = sSql & "GROUP BY GyouName "
        sSql = sSql & "ORDER BY MAX(AiueoCode)"

        SetCmbWord(sSql, cmbJKKanaGyou)
    End Sub

    ''' <summary>
    ''' Refills cmbJKKana with the AiueoName entries of the selected Gyou in AiueoCode order, then
    ''' blanks cmbJKKana's text.
    ''' </summary>
    Private Sub cmbJKKanaGyou_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmbJKKanaGyou.SelectedIndexChanged
        Dim sSql As String

        sSql = "SELECT AiueoName "
        sSql = sSql & "FROM AiueoIndex "
        sSql = sSql & "WHERE GyouName = '" & Replace(cmbJKKanaGyou.Text, "'", "''") & "'"
        sSql = sSql & " ORDER BY AiueoCode"

        SetCmbWord(sSql, cmbJKKana)

        cmbJKKana.Text = ""

    End Sub

    ''' <summary>
    ''' Returns SQL text for AiueoCode. With bFlag True the name comes from the field
    ''' sJKDaigaku50ListMoji and no Gyou filter is applied. With False both the Gyou and the kana
    ''' dropdown texts must match.
    ''' </summary>
    Private Function GetAiueoCode(ByVal bFlag As Boolean) As String
        Dim sSql As String

        sSql = "SELECT AiueoCode "
        sSql = sSql & "FROM AiueoIndex "
        If bFlag = True Then
            sSql = sSql & "WHERE AiueoName = '" & Replace(sJKDaigaku50ListMoji, "'", "''") & "'"
        Else
            sSql = sSql & "WHERE GyouName = '" & Replace(cmbJKKanaGyou.Text, "'", "''") & "'"
            sSql = sSql & " AND AiueoName = '" & Replace(cmbJKKana.Text, "'", "''") & "'"
        End If
        sSql = sSql & " ORDER BY AiueoCode"
        Return sSql
    End Function

    ''' <summary>
    ''' Fills the area dropdown with distinct AreaName values ordered by the highest PrefCode in
    ''' each area. Rows with PrefCode 99 are excluded before grouping, so they affect neither the
    ''' list nor the order.
    ''' </summary>
    Private Sub SetChiikiWord()
        Dim sSql As String
        sSql = "SELECT AreaName "
        sSql = sSql & "FROM PrefIndex "
        sSql = sSql & "WHERE PrefCode<>99 "
        sSql = sSql & "GROUP BY AreaName "
        sSql = sSql & "ORDER BY MAX(PrefCode)"

        SetCmbWord(sSql, cmbJKchiiki)
    End Sub

    ''' <summary>
    ''' Refills cmbJKTodoufuken with the PrefName values of the selected area, again leaving out
    ''' PrefCode 99, then blanks its text.
    ''' </summary>
    Private Sub cmbJKchiiki_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmbJKchiiki.SelectedIndexChanged

        Dim sSql As String

        sSql = "SELECT PrefName "
        sSql = sSql & "FROM PrefIndex "
        sSql = sSql & "WHERE AreaName = '" & Replace(cmbJKchiiki.Text, "'", "''") & "'"
        sSql = sSql & " AND PrefCode<>99 "
        sSql = sSql & " ORDER BY PrefCode"
        SetCmbWord(sSql, cmbJKTodoufuken)


        cmbJKTodoufuken.Text = ""

    End Sub

    ''' <summary>
    ''' Returns SQL text for PrefCode. With bFlag True it matches the field sJKTiikiListPref alone.
    ''' With False it matches the area and the prefecture dropdown texts together.
    ''' </summary>
    Private Function GetPrefCode(ByVal bFlag As Boolean) As String
        Dim sSql As String

        sSql = "SELECT PrefCode "
        sSql = sSql & "FROM PrefIndex "
        If bFlag = True Then
            sSql = sSql & "WHERE PrefName = '" & Replace(sJKTiikiListPref, "'", "''") & "'"
        Else
            sSql = sSql & "WHERE AreaName = '" & Replace(cmbJKchiiki.Text, "'", "''") & "'"
            sSql = sSql & " AND PrefName = '" & Replace(cmbJKTodoufuken.Text, "'", "''") & "'"
        End If
        sSql = sSql & " ORDER BY PrefCode"
        Return sSql
    End Function
    ''' <summary>
    ''' Each of the seven rdoKamoku handlers calls SetDaibunruiWord. CheckedChanged fires both for
    ''' the button being unchecked and for the one being checked, so one switch reloads the list
    ''' twice. The query used does not depend on which button is set.
    ''' </summary>
    Private Sub rdoKamoku_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_1.CheckedChanged
        SetDaibunruiWord()
    End Sub

    Private Sub rdoKamoku_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_2.CheckedChanged
        SetDaibunruiWord()
    End Sub

    Private Sub rdoKamoku_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_3.CheckedChanged
        SetDaibunruiWord()
    End Sub

    Private Sub rdoKamoku_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_4.CheckedChanged
        SetDaibunruiWord()
    End Sub

    Private Sub rdoKamoku_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_5.CheckedChanged
        SetDaibunruiWord()
    End Sub

    Private Sub rdoKamoku_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_6.CheckedChanged
        SetDaibunruiWord()
    End Sub

    Private Sub rdoKamoku_7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                        Handles rdoKamoku_7.CheckedChanged
        SetDaibunruiWord()
    End Sub
    ''' <summary>
    ''' Resets the three-level classification lists. The middle and small lists are emptied first so
    ''' none of their entries belong to an old top-level choice. All three lists are enabled, and
    ''' the top list is filled with BunruiName2 where Lebel is 3, in BunruiCode order, through
    ''' SetCmbWord's late-bound Items handling.
    ''' </summary>
    Private Sub SetDaibunruiWord()
        Dim sSql As String

        sSql = "SELECT BunruiName2 "
        sSql = sSql & "FROM BunruiIndex "
        sSql = sSql & "WHERE Lebel=3 "
        sSql = sSql & "ORDER BY BunruiCode"


        lboxJKCyubunrui.Items.Clear()
        lboxJKSyoubunrui.Items.Clear()
        lboxJKDaibunrui.Enabled = True
        lboxJKCyubunrui.Enabled = True
        lboxJKSyoubunrui.Enabled = True
        SetCmbWord(sSql, lboxJKDaibunrui)


    End Sub
    ''' <summary>
    ''' Enables or disables the menus, search controls, both grids and their buttons as one group,
    ''' for use around long operations. DoEvents runs before and after the changes so pending paint
    ''' and input messages are handled around the switch.
    ''' </summary>
    Private Sub EnabledFormControl(ByVal bEnabled As Boolean)

        Application.DoEvents()

        MenuFile.Enabled = bEnabled
        MenuView.Enabled = bEnabled
        MenuTool.Enabled = bEnabled
        MenuHelp.Enabled = bEnabled

        cboFreeWord.Enabled = bEnabled
        btnGo.Enabled = bEnabled
        gboxKensakuTaisyou.Enabled = bEnabled
        gboxListJunjo.Enabled = bEnabled
        TabCtrKensakuJoken.Enabled = bEnabled
        tvHistory.Enabled = bEnabled
        grdSearchTree.Enabled = bEnabled
        btnJKBack.Enabled = bEnabled
        btnJKBack2.Enabled = bEnabled
        btnJKForward.Enabled = bEnabled
        btnClearJoken.Enabled = bEnabled
        btnClearJoken2.Enabled = bEnabled

        dgResult.Enabled = bEnabled
        btnPutTray.Enabled = bEnabled
        btnAllChecked.Enabled = bEnabled
        btnAllUnChecked.Enabled = bEnabled
        btnMoveFirst.Enabled = bEnabled
        btnMovePre.Enabled = bEnabled
        btnNext.Enabled = bEnabled
        btnLast.Enabled = bEnabled

        dgWel.Enabled = bEnabled
        btnUp.Enabled = bEnabled
        btnDown.Enabled = bEnabled
        btnMakeTest.Enabled = bEnabled
        btnClearAll.Enabled = bEnabled
        btnPreviewControl.Enabled = bEnabled

        ' Each image button shows entry 1 of its image list when enabled and entry 0 when
        ' disabled. The image lists therefore need at least two images each, or indexing fails.
        With btnListenSound
            If bEnabled = True Then
                .BackgroundImage = imgListenSound.Images(1)
            Else
                .BackgroundImage = imgListenSound.Images(0)
            End If
            .Enabled = bEnabled
        End With

        With btnDispPDF
            If bEnabled = True Then
                .BackgroundImage = imgShowPDF.Images(1)
            Else
                .BackgroundImage = imgShowPDF.Images(0)
            End If
            .Enabled = bEnabled
        End With

        With btnDispText
            If bEnabled = True Then
                .BackgroundImage = imgShowText.Images(1)
            Else
                .BackgroundImage = imgShowText.Images(0)
            End If
            .Enabled = bEnabled
        End With

        With btnDispWpAppAll
            If bEnabled = True Then
                .BackgroundImage = imgShowWpAppAll.Images(1)
            Else
                .BackgroundImage = imgShowWpAppAll.Images(0)
            End If
            .Enabled = bEnabled
        End With

        With btnDispWpApp
            If bEnabled = True Then
                .BackgroundImage = imgShowWpApp.Images(1)
            Else
                .BackgroundImage = imgShowWpApp.Images(0)
            End If
            .Enabled = bEnabled
        End With

        With btnDispWpAppAns
            If bEnabled = True Then
                .BackgroundImage = imgShowWpAppAns.Images(1)
            Else
                .BackgroundImage = imgShowWpAppAns.Images(0)
            End If
            .Enabled = bEnabled
        End With

        rtxtKaniHyouji.Enabled = bEnabled

        Application.DoEvents()

    End Sub
#End Region

#Region " 成形ＣｔｒＭｅｎｕ  "
    ''' <summary>
    ''' Adds the right-clicked result row to the test tray. The row is refused when column 2 does
    ''' not equal pv_sHensyu_Exist, or when DispWpFile, called with its third argument True, reports
    ''' False, which the message treats as the word-processor file being missing.
    ''' </summary>
    Private Sub conMenuResult_TrayIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                     Handles conMenuResult_TrayIn.Click
        Try
            PlaySound("Type.wav")

            If GetStringFromDataGrid(dgResult, pv_sDropDownRow, 2) <> pv_sHensyu_Exist Then
                MessageBox.Show("編集なしの問題はテストトレイに入れられません。", "エラー", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If DispWpFile(False, dgResult, True, False) = False Then
                MessageBox.Show("ワープロファイルが参照先にないためテストトレイに入れられません。", "エラー", _
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            SetTestTrayFromResult(pv_sDropDownRow)


            ' After the tray update, the grid's current row is unselected and the right-clicked
            ' row is selected, so the highlight follows the row just used.
            Me.dgResult.UnSelect(dgResult.CurrentRowIndex)
            Me.dgResult.Select(pv_sDropDownRow)

        Catch eX As Exception
            MessageBox.Show("(conMenuResult_TrayIn_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    Private Sub conMenuResult_CheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuResult_CheckOn.Click
        Try
            ' Sets the check column (column 0) of the right-clicked row. CheckOff below clears it
            ' in the same way.
            Me.dgResult(pv_sDropDownRow, 0) = True

        Catch ex As Exception
            MessageBox.Show("(conMenuResult_CheckOn_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub
    Private Sub conMenuResult_CheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuResult_CheckOff.Click
        Try
            Me.dgResult(pv_sDropDownRow, 0) = False

        Catch ex As Exception
            MessageBox.Show("(conMenuResult_CheckOff_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Checks column 0 on every selected row whose column 4 passes IsDataSetup. Selected rows that
    ''' fail that test are left unchanged. pv_bMultiRowAccessed is True only while the loop runs,
    ''' and Finally resets it and resumes layout even after an error.
    ''' </summary>
    Private Sub conMenuResult_AllCheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles conMenuResult_AllCheckOn.Click

        Try
            Dim iRowIndex As Integer
            pv_bMultiRowAccessed = True
            Me.dgResult.SuspendLayout()
            Dim col, row As Object

            ' The current cell is saved here and restored after the loop, so writing cells does
            ' not leave the cursor somewhere else.
            row = Me.dgResult.CurrentCell.RowNumber
            col = Me.dgResult.CurrentCell.ColumnNumber

            ' The row count comes from the binding manager of the grid's data source and member,
            ' which matches the rows the grid shows. With 0 rows the loop does not run.
            Dim iMaxRow As Integer = Me.BindingContext(Me.dgResult.DataSource, Me.dgResult.DataMember).Count()

            For iRowIndex = 0 To iMaxRow - 1
                If Me.dgResult.IsSelected(iRowIndex) Then
                    Dim bFlag As Boolean

                    bFlag = IsDataSetup(Me.dgResult(iRowIndex, 4))

                    If bFlag Then
                        Me.dgResult(iRowIndex, 0) = True
                    End If

                End If
            Next


            Me.dgResult.CurrentCell = New DataGridCell(row, col)
        Catch ex As Exception
            MessageBox.Show("(conMenuResult_AllCheckOn_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        Finally
            Me.dgResult.ResumeLayout()
            pv_bMultiRowAccessed = False
        End Try
    End Sub

    ''' <summary>
    ''' Clears column 0 on every selected row. Unlike AllCheckOn, no IsDataSetup test is applied, so
    ''' every selected row is unchecked.
    ''' </summary>
    Private Sub conMenuResult_AllCheckOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuResult_AllCheckOff.Click
        Try
            Dim iRowIndex As Integer
            pv_bMultiRowAccessed = True
            Me.dgResult.SuspendLayout()
            Dim col, row As Object

            row = Me.dgResult.CurrentCell.RowNumber
            col = Me.dgResult.CurrentCell.ColumnNumber

            Dim iMaxRow As Integer = Me.BindingContext(Me.dgResult.DataSource, Me.dgResult.DataMember).Count()

            For iRowIndex = 0 To iMaxRow - 1
                If Me.dgResult.IsSelected(iRowIndex) Then
                    Me.dgResult(iRowIndex, 0) = False
                End If
            Next

            Me.dgResult.CurrentCell = New DataGridCell(row, col)
        Catch ex As Exception
            MessageBox.Show("(conMenuResult_AllCheckOff_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        Finally
            Me.dgResult.ResumeLayout()
            pv_bMultiRowAccessed = False
        End Try
    End Sub

    ''' <summary>
    ''' The result-grid viewer items each play a sound and act only when GetMaxRow reports at least
    ''' one row. The Mondai and Kaitou items differ only in the second argument passed to
    ''' OpenDocFile.
    ''' </summary>
    Private Sub conMenuResult_Mondai_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuResult_Mondai.Click

        PlaySound("Type.wav")
        If GetMaxRow(dgResult) > 0 Then OpenDocFile(dgResult, False, False)

    End Sub

    Private Sub conMenuResult_Kaitou_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles conMenuResult_Kaitou.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgResult) > 0 Then OpenDocFile(dgResult, True, False)

    End Sub

    Private Sub conMenuResult_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles conMenuResult_PDF.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgResult) > 0 Then DispFile("PDF", dgResult, False)
    End Sub

    Private Sub conMenuResult_Text_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles conMenuResult_Text.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgResult) > 0 Then DispTxtFile(dgResult, False)
    End Sub

    Private Sub conMenuResult_WpTan_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuResult_WpTan.Click

        PlaySound("Type.wav")
        If GetMaxRow(dgResult) > 0 Then DispWpFile(False, dgResult, False, False)

    End Sub

    ''' <summary>
    ''' WpAll differs from WpTan only in the first argument to DispWpFile, True here and False
    ''' there.
    ''' </summary>
    Private Sub conMenuResult_WpAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles conMenuResult_WpAll.Click

        PlaySound("Type.wav")
        If GetMaxRow(dgResult) > 0 Then DispWpFile(True, dgResult, False, False)

    End Sub

#End Region

#Region " テストトレイＣｔｒＭｅｎｕ "
    Private Sub conMenuTray_TrayDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuTray_TrayDel.Click
    End Sub

    ''' <summary>
    ''' The tray viewer items mirror the result-grid ones but read dgWel instead of dgResult.
    ''' </summary>
    Private Sub conMenuTray_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles conMenuTray_PDF.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgWel) > 0 Then DispFile("PDF", dgWel, False)
    End Sub

    Private Sub conMenuTray_Text_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles conMenuTray_Text.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgWel) > 0 Then DispTxtFile(dgWel, False)
    End Sub

    Private Sub conMenuTray_WpTan_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuTray_WpTan.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgWel) > 0 Then DispWpFile(False, dgWel, False, False)
    End Sub

    Private Sub conMenuTray_WpAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                        Handles conMenuTray_WpAll.Click
        PlaySound("Type.wav")
        If GetMaxRow(dgWel) > 0 Then DispWpFile(True, dgWel, False, False)
    End Sub

    ''' <summary>
    ''' Works like the result-grid AllCheckOn, checking selected dgWel rows whose column 4 passes
    ''' IsDataSetup, but it does not set or clear pv_bMultiRowAccessed.
    ''' </summary>
    Private Sub conMenuTray_AllCheckOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                    Handles conMenuTray_AllCheckOn.Click
        Try
            Dim iRowIndex As Integer
            Me.dgWel.SuspendLayout()
            Dim col, row As Object
            row = Me.dgWel.CurrentCell.RowNumber
            col = Me.dgWel.CurrentCell.ColumnNumber

            Dim iMaxRow As Integer = Me.BindingContext(Me.dgWel.DataSource, Me.dgWel.DataMember).Count()

            For iRowIndex = 0 To iMaxRow - 1
                If Me.dgWel.IsSelected(iRowIndex) Then
                    Dim bFlag As Boolean

                    bFlag = IsDataSetup(dgWel(iRowIndex, 4))

                    If bFlag Then
                        Me.dgWel(iRowIndex, 0) = True
                    End If
                End If
            Next

            ' Restores the cell that was current before the loop, and Finally resumes dgWel's
            ' layout whether or not an error occurred.
            Me.dgWel.CurrentCell = New DataGridCell(row, col)
        Catch ex As Exception
            MessageBox.Show("(conMenuTray_AllCheckOn_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        Finally
            Me.dgWel.ResumeLayout()
        End Try
    End Sub

#End Region

End Class
