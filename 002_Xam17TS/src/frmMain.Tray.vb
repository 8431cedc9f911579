' Copies rows from the search-result grid (dgResult) into the tray grid (dgWel), lets the user
' reorder and check tray rows, and fills the history tree. SetTestTrayFromResult adds a result row
' only after CheckDoubleBooking finds its code absent from tray column 22. dgWel_MouseDown stores
' the pressed row and column in pv_iWelMouseDownRow/Col, and dgWel_MouseUp compares the release
' point against them, so MouseDown must run first. grdResultActive and grdWelActive switch
' pv_iActiveGrid between 0 (results) and 1 (tray), recolour both grids' selections and refresh the
' preview. SetHistoryTree rebuilds tvHistory from GetAllHistory as date, test and item levels.
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "ローカル変数の宣言"
#End Region

    ''' <summary>
    ''' Reads row iRow of dgResult into sData and appends it to the tray table as a checked row;
    ''' returns True only when the row was added, and False for a duplicate code or any exception.
    ''' </summary>
    Private Function SetTestTrayFromResult(ByVal iRow As Integer) As Boolean
        Dim dsResult As DataSet
        Dim tblResult As DataTable
        dsResult = DirectCast(dgResult.DataSource, DataSet)
        tblResult = dsResult.Tables(dgResult.DataMember)

        Dim dsWel As DataSet
        Dim tblTray As DataTable
        dsWel = DirectCast(dgWel.DataSource, DataSet)
        tblTray = dsWel.Tables(dgWel.DataMember)

        'データセットの整合性チェック
        Dim iStrIndex As Integer
        Dim bRet As Boolean = False

        Dim sData() As String

        Try
            ' sData gets the same upper bound as the mapping table so each grid column index is
            ' also its array index; element 0 is never filled because the loop starts at LBound+1.
            ReDim sData(UBound(mdlCommon.pb_sMappingNameTbl1))
            '文字列を配列にセット
            '8/8追加
            For iStrIndex = LBound(sData) + 1 To UBound(sData)
                sData(iStrIndex) = GetStringFromDataGrid(dgResult, iRow, iStrIndex)
            Next
            ' An empty or blank current condition is stored as a single space in the
            ' search-condition column; otherwise pv_sNowJK is stored as is.
            If Trim(pv_sNowJK) = vbNullString Then
                sData(pv_iColumnKensakuJoken) = " "
            Else
                sData(pv_iColumnKensakuJoken) = pv_sNowJK
            End If

            ' The leading True fills tray column 0 (the check box), which shifts sData(n) into
            ' tray column n; so sData(22) lands in tray column 22, the column CheckDoubleBooking
            ' scans. The call reads sData(1) to sData(26), so a mapping bound below 26 raises
            ' here, and the Catch then shows a message and returns False.
            If CheckDoubleBooking(sData(22)) Then
                tblTray.Rows.Add(True _
                    , sData(1), sData(2), sData(3), sData(4), sData(5), sData(6), sData(7), sData(8), sData(9), sData(10), sData(11) _
                    , sData(12), sData(13), sData(14), sData(15), sData(16), sData(17), sData(18), sData(19), sData(20), sData(21), sData(22), sData(23), sData(24), sData(25), sData(26))
                ' Rebinding dgWel to "t_Wel" makes the grid show the appended row.
                dgWel.SetDataBinding(dsWel, "t_Wel")
                bRet = True
            End If
        Catch Ex As Exception
            ' Err.Number and Err.Description describe the exception that was caught; bRet stays
            ' False whenever this path runs.
            MessageBox.Show("frmMain:SetTestTrayFromResult：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Plays the click sound, then sets the check column of every eligible result row to True.
    ''' </summary>
    Private Sub btnAllChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllChecked.Click
        PlaySound("Click4.wav")
        Call AllRowCheckControl(True)
    End Sub

    ''' <summary>
    ''' Plays the click sound, then clears the check column of every eligible result row.
    ''' </summary>
    Private Sub btnAllUnChecked_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllUnChecked.Click
        PlaySound("Click4.wav")
        Call AllRowCheckControl(False)
    End Sub

    ''' <summary>
    ''' Sets the ﾁｪｯｸ column of each dgResult row to bFlg, but only for rows whose 年度 passes
    ''' IsDataSetup; other rows keep their value. Form controls are disabled and the wait cursor is
    ''' shown during the loop, and both are restored on the success path and on the error path.
    ''' </summary>
    Private Sub AllRowCheckControl(ByVal bFlg As Boolean)
        Dim iRow As Integer
        Dim iMaxRow As Integer
        Dim dsTemp As DataSet
        Dim tblResult As DataTable
        Dim iNendo As Integer
        Try

            'フォーカスを外す
            Call DelFocus()
            'フォームのコントロールを制御させない
            Call EnabledFormControl(False)
            'マウスカーソルを砂時計にする
            Me.Cursor = Cursors.WaitCursor
            'テーブルのポインタをセット
            dsTemp = DirectCast(dgResult.DataSource, DataSet)
            ' The grid's DataMember selects the table, so this edits the same rows that dgResult
            ' displays.
            tblResult = dsTemp.Tables(dgResult.DataMember)

            ' The count is taken once; the loop only changes values and never adds or removes
            ' rows.
            iMaxRow = tblResult.Rows.Count

            ' The grid is disabled while rows change and re-enabled after the rebind; the Catch
            ' re-enables it as well.
            dgResult.Enabled = False

            '全行
            For iRow = 0 To iMaxRow - 1
                '年度を取得
                iNendo = DirectCast(tblResult.Rows(iRow).Item("年度"), Integer)
                '年度がインストールされているか？
                If IsDataSetup(iNendo) = True Then
                    ' Only rows whose value differs are written. Rows already equal to bFlg are
                    ' left untouched.
                    If tblResult.Rows(iRow).Item("ﾁｪｯｸ") <> bFlg Then
                        tblResult.Rows(iRow).Item("ﾁｪｯｸ") = bFlg
                    End If
                End If
            Next

            ' Rebinding to "t_MainIndex" redraws the grid with the bulk changes.
            dgResult.SetDataBinding(dsTemp, "t_MainIndex")
            dgResult.Enabled = True

            'マウスカーソルを元に戻す
            Me.Cursor = Cursors.Default
            'フォームのコントロールを制御させる
            Call EnabledFormControl(True)

        Catch Ex As Exception
            'マウスカーソルを元に戻す
            Me.Cursor = Cursors.Default
            ' Rows changed before the exception keep their new value; nothing is rolled back.
            dgResult.Enabled = True
            'フォームのコントロールを制御させる
            Call EnabledFormControl(True)
            MessageBox.Show("(btnAllChecked_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Makes dgResult the active grid. The colours are swapped only when pv_iActiveGrid was not
    ''' already 0, and the return value is True only in that case. The preview refresh and focus
    ''' happen on every call. Assumes both grids have a TableStyles(0).
    ''' </summary>
    Private Function grdResultActive() As Boolean
        Dim bRet As Boolean = False
        Try
            'すでに検索結果シートがアクティブの場合は処理を行わない
            If pv_iActiveGrid <> 0 Then
                'ActiveGrid判定フラグを検索結果シートがアクティブであることを設定
                pv_iActiveGrid = 0

                ' The inactive grid's selection turns grey on black text, so only one grid shows
                ' the blue highlight at a time.
                With dgWel '単元シートをデアクティブにする。
                    .TableStyles(0).SelectionBackColor = Color.LightGray
                    .TableStyles(0).SelectionForeColor = Color.Black
                End With

                With dgResult  '検索結果をアクティブ表示にする
                    .TableStyles(0).SelectionBackColor = Color.RoyalBlue
                    .TableStyles(0).SelectionForeColor = Color.White
                End With
                bRet = True
            End If
            'プレビュー表示
            ShowCurrentPreview(dgResult, IsOtherSelectedResult(dgResult.CurrentCell.RowNumber))

            'フォーカスをセット
            dgResult.Focus()
        Catch Ex As Exception
            MessageBox.Show("frmMain:grdResultActive：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' 問題コードが未登録か判断
    ''' </summary>
    ''' <param name="sMondaiCode">問題コード</param>
    ''' <returns>True-登録されていない、False-登録済み</returns>
    ''' <remarks>登録されていない場合にTrueを返す</remarks>
    Private Function CheckDoubleBooking(ByVal sMondaiCode As String) As Boolean
        Dim bRet As Boolean
        Dim dsWel As DataSet
        Dim tblTray As DataTable

        'テーブルのポインタをセット
        dsWel = DirectCast(dgWel.DataSource, DataSet)
        tblTray = dsWel.Tables(dgWel.DataMember)

        Dim iRow As Integer
        Dim iMaxRow As Integer

        Try
            iMaxRow = tblTray.Rows.Count

            For iRow = 0 To iMaxRow - 1
                If tblTray.Rows(iRow).Item(22) = sMondaiCode Then
                    bRet = False
                    ' Exit Try skips the assignment after the loop, so a match leaves bRet False.
                    Exit Try
                End If
            Next
            bRet = True
        Catch Ex As Exception
            MessageBox.Show("(CheckDoubleBooking)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
        Return bRet
    End Function

    ''' <summary>
    ''' Works out the year from sMondaiCode and returns True when that year has no data directory.
    ''' Otherwise it returns the pb_bRefNone flag for that year. Years outside 2000 to 2017 match no
    ''' Case and return False.
    ''' </summary>
    Private Function CheckNendoNotInstall(ByVal sMondaiCode As String) As Boolean
        'メニュー［非設定年度を表示しない］を考慮して、出力可能かチェック
        Dim b As Boolean = False

        Try
            'sMondaiCode からデータのディレクトリー文字列があるかをチェック
            If "" = mdlCommon.strctMySubject.sDataDir(mdlCommon.GetYearByFileName(sMondaiCode) - 2000) Then
                b = True
                Exit Try
            End If

            Select Case mdlCommon.GetYearByFileName(sMondaiCode)
                Case 2017
                    b = pb_bRefNone2017
                Case 2016
                    b = pb_bRefNone2016
                Case 2015
                    b = pb_bRefNone2015
                Case 2014
                    b = pb_bRefNone2014
                Case 2013
                    b = pb_bRefNone2013
                Case 2012
                    b = pb_bRefNone2012
                Case 2011
                    b = pb_bRefNone2011
                Case 2010
                    b = pb_bRefNone2010
                Case 2009
                    b = pb_bRefNone2009
                Case 2008
                    b = pb_bRefNone2008
                Case 2007
                    b = pb_bRefNone2007
                Case 2006
                    b = pb_bRefNone2006
                Case 2005
                    b = pb_bRefNone2005
                Case 2004
                    b = pb_bRefNone2004
                Case 2003
                    b = pb_bRefNone2003
                Case 2002
                    b = pb_bRefNone2002
                Case 2001
                    b = pb_bRefNone2001
                Case 2000
                    b = pb_bRefNone2000
            End Select
        Catch ex As Exception
            MessageBox.Show("(CheckNendoNotInstall)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

        Return b
    End Function

    ''' <summary>
    ''' Records where the mouse was pressed for dgWel_MouseUp and, on a right click, sets up the
    ''' tray context menu. An empty tray disables five menu items and exits before anything is
    ''' recorded.
    ''' </summary>
    Private Sub dgWel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgWel.MouseDown
        Dim iRow As Integer                     'マウスダウン時の選択行番号
        Dim iMaxRow As Integer                  'レコード数
        Dim bEnabled As Boolean
        Dim htiTrayHitTest As System.Windows.Forms.DataGrid.HitTestInfo

        Dim bAllChecked As Boolean
        Try
            'ヘッダーのときは何もしない
            If GetRecordsCount(dgWel) = 0 Then
                conMenuTray_TrayDel.Enabled = False         'コンテキストメニュー使用不可（単元シート）
                conMenuTray_PDF.Enabled = False             'コンテキストメニュー使用不可（単元シート）
                conMenuTray_Text.Enabled = False            'コンテキストメニュー使用不可（単元シート）
                conMenuTray_WpTan.Enabled = False           'コンテキストメニュー使用不可（単元シート）
                conMenuTray_WpAll.Enabled = False           'コンテキストメニュー使用不可（単元シート）
                Exit Sub
            End If
            'カーソルが当たっているセルの行番号・列番号を取得
            htiTrayHitTest = DirectCast(sender, DataGrid).HitTest(e.X, e.Y)
            'マウスが押されているセルの行番号を格納
            pv_iWelMouseDownRow = htiTrayHitTest.Row
            ' A HitTest row of -1 means the press was below or outside the data rows; a column of
            ' -1 means the row header.
            pv_iWelMouseDownCol = htiTrayHitTest.Column

            '選択されている行
            iRow = dgWel.CurrentCell.RowNumber
            iMaxRow = GetRecordsCount(dgWel)

            '押したボタンによって処理を変える
            Select Case e.Button
                Case MouseButtons.Right
                    bAllChecked = False
                    If pv_iWelMouseDownRow = -1 Then
                        bEnabled = False
                    Else
                        ' A right click on the row header switches to the bulk check menu when
                        ' Shift or Ctrl is held, or when IsMultiSelectedTray reports a multi-row
                        ' selection. Otherwise UnselectedTray is called with the pressed row. A
                        ' right click on a data cell always gives the per-row menu.
                        If pv_iWelMouseDownCol = -1 Then
                            'シフトor コントロールキーが押されているか？
                            If My.Computer.Keyboard.ShiftKeyDown OrElse My.Computer.Keyboard.CtrlKeyDown Then
                                bAllChecked = True
                            ElseIf IsMultiSelectedTray() Then
                                bAllChecked = True
                            Else
                                Call UnselectedTray(pv_iWelMouseDownRow)
                            End If
                        End If
                        bEnabled = True
                        ' Moves the current row to the clicked row, so the context menu works on
                        ' the row under the pointer.
                        dgWel.CurrentRowIndex = pv_iWelMouseDownRow
                    End If
                    ' In bulk mode only visibility changes; the Enabled states set by an earlier
                    ' click stay as they were.
                    If bAllChecked Then
                        conMenuTray_PDF.Visible = False             'コンテキストメニュー使用不可（単元シート）
                        conMenuTray_Text.Visible = False            'コンテキストメニュー使用不可（単元シート）
                        conMenuTray_WpTan.Visible = False
                        conMenuTray_WpAll.Visible = False
                        conMenuTray_AllCheckOn.Visible = True
                        conMenuTray_AllCheckOff.Visible = True
                    Else
                        conMenuTray_PDF.Visible = True              'コンテキストメニュー使用不可（単元シート）
                        conMenuTray_Text.Visible = True             'コンテキストメニュー使用不可（単元シート）
                        conMenuTray_WpTan.Visible = True
                        conMenuTray_WpAll.Visible = True
                        conMenuTray_AllCheckOn.Visible = False
                        conMenuTray_AllCheckOff.Visible = False

                        conMenuTray_TrayDel.Enabled = bEnabled      'コンテキストメニュー使用不可（単元シート）
                        conMenuTray_PDF.Enabled = bEnabled          'コンテキストメニュー使用不可（単元シート）

                        If pv_iWelMouseDownRow <> -1 Then
                            ' Text output is disabled when column 4 of the clicked row holds 2000.
                            ' A value CInt cannot convert raises, and the Catch reports it.
                            If CInt(dgWel.Item(pv_iWelMouseDownRow, 4)) = 2000 Then
                                conMenuTray_Text.Enabled = False    'コンテキストメニュー使用不可（単元シート）
                            Else
                                conMenuTray_Text.Enabled = True     'コンテキストメニュー使用可能（単元シート）
                            End If
                        Else
                            conMenuTray_Text.Enabled = False        'コンテキストメニュー使用不可（単元シート）
                        End If

                        conMenuTray_WpTan.Enabled = bEnabled
                        conMenuTray_WpAll.Enabled = bEnabled
                    End If
                    '左クリックの時
                Case MouseButtons.Left
                    'グリッド外の場合
                    If pv_iWelMouseDownRow = -1 Then
                        Exit Sub
                        'グリッド内の場合
                    Else
                        ' A left press on a data column (not column 0) of another row moves the
                        ' current row there. A press on the check column leaves the current row
                        ' alone, so MouseUp can toggle the check.
                        If pv_iWelMouseDownCol > 0 AndAlso iRow <> pv_iWelMouseDownRow Then
                            dgWel.UnSelect(iRow)
                            dgWel.CurrentRowIndex = pv_iWelMouseDownRow
                        End If
                    End If
            End Select

            'アクティブグリッド判定
            grdWelActive()

        Catch Ex As Exception
            ' A left press outside the rows has already exited; every other path reaches
            ' grdWelActive above.
            MessageBox.Show("frmMain:dgWel_MouseDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Handles a left release. If it is on a different row than the press, the two rows are
    ''' exchanged by SwapRecord and the release row becomes current; for example, press on row 2 and
    ''' release on row 5 swaps 2 and 5 and selects row 5. If it is on the same row in column 0, the
    ''' check value is toggled.
    ''' </summary>
    Private Sub dgWel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgWel.MouseUp
        Dim iCol As Integer
        Dim iRow As Integer

        Dim htiWelHitTest As System.Windows.Forms.DataGrid.HitTestInfo

        Try
            'ヘッダーのときは何もしない
            If GetRecordsCount(dgWel) = 0 Then Exit Sub

            htiWelHitTest = DirectCast(sender, DataGrid).HitTest(e.X, e.Y)
            iRow = htiWelHitTest.Row
            iCol = htiWelHitTest.Column

            Select Case e.Button
                Case MouseButtons.Left '左クリックのとき
                    'グリッド外の場合
                    If iRow < 0 Then
                        Exit Sub
                        'グリッド内の場合
                    Else
                        'クリックしたレコードが単元シートの、どこの行か取得
                        If iRow <> pv_iWelMouseDownRow Then
                            Dim lDataGrid As DataGridExLib.clsDataGridEx

                            ' The last argument passes the mapping table's upper bound to
                            ' SwapRecord, the same bound used elsewhere for tray row width.
                            Call SwapRecord(pv_iWelMouseDownRow, iRow, dgWel, UBound(mdlCommon.pb_sMappingNameTbl1))

                            'マウスダウン時とマウスアップ時の行番号が違う場合、レコードを入替え
                            If pv_iWelMouseDownRow <> iRow Then
                                'マウスボタン押下時の行の選択を解除
                                'マウスボタンを押上時の行を選択状態にする
                                lDataGrid = dgWel
                                lDataGrid.UnSelect(pv_iWelMouseDownRow)
                                lDataGrid.CurrentRowIndex = iRow
                                lDataGrid = Nothing
                                Exit Sub
                            End If
                        Else
                            ' Release on the pressed row in column 0 inverts that row's check
                            ' value.
                            If 0 = iCol Then
                                'クリックチェックボックスの反転
                                dgWel.Item(iRow, 0) = Not dgWel.Item(iRow, 0)
                                Exit Sub
                            End If
                        End If
                    End If
            End Select
        Catch Ex As Exception
            MessageBox.Show("frmMain:dgWel_MouseUp：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    ''' <summary>
    ''' Re-selects the current row on every repaint, so a selected row stays selected for the
    ''' context menu. Any exception here, for example with no current cell, is ignored without a
    ''' message.
    ''' </summary>
    Private Sub dgWel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgWel.Paint
        Try
            'カレントセルがある行でないとコンテキストメニュを開く事ができない為、セルの選択を解除（単元シート）
            'ただし、前選択状態を保つ
            dgWel.Select(dgWel.CurrentCell.RowNumber)
        Catch ex As Exception
        End Try
    End Sub


    '単元シートのカレントセルが変わった時
    Private Sub dgWel_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgWel.CurrentCellChanged
        Try
            ' While pv_bMultiRowAccessed is set, cell changes do not switch grids or refresh the
            ' preview.
            If pv_bMultiRowAccessed Then Exit Sub
            'M0001 ADD START
            If 8 < dgWel.CurrentCell.ColumnNumber Then
                ' A current cell beyond column 8 moves to column 0 of the same row; for example,
                ' cell (3,10) becomes (3,0). Setting CurrentCell raises this event again, and that
                ' second run sees column 0 and goes on normally.
                dgWel.CurrentCell = New DataGridCell(dgWel.CurrentCell.RowNumber, 0)
            End If
            'M0001 End
            'アクティブなグリッド判定
            grdWelActive()
            'M0001 Change(2) START
            'ﾌﾟﾚﾋﾋｭｰ表示
            ShowCurrentPreview(dgWel, IsOtherSelectedTray(dgWel.CurrentCell.RowNumber))
            'M0001 End
        Catch Ex As Exception
            MessageBox.Show("frmMain:dgWel_CurrentCellChanged：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Whenever the tray's data source changes, the stored previous preview grid and row are reset.
    ''' </summary>
    Private Sub dgWel_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgWel.DataSourceChanged
        Try
            '表示クリア
            pv_grdPrevDataBef = Nothing
            pv_iPrevRowBef = 0
        Catch Ex As Exception
            MessageBox.Show("frmMain:dgWel_DataSourceChanged：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of grdResultActive for the tray: it sets pv_iActiveGrid to 1, recolours the grids
    ''' only on that change, and always refreshes the preview and sets focus. It returns True only
    ''' when it switched.
    ''' </summary>
    Private Function grdWelActive() As Boolean
        Dim bRet As Boolean
        Try
            bRet = False

            'すでに単元シートがアクティブの場合は処理を行わない
            If pv_iActiveGrid <> 1 Then
                'ActiveGrid判定フラグを単元シートがアクティブであることを設定
                pv_iActiveGrid = 1

                With dgResult  '検索結果をデアクティブにする。
                    .TableStyles(0).SelectionBackColor = Color.LightGray
                    .TableStyles(0).SelectionForeColor = Color.Black
                End With

                With dgWel '単元シートをアクティブ表示にする
                    .TableStyles(0).SelectionBackColor = Color.RoyalBlue
                    .TableStyles(0).SelectionForeColor = Color.White
                End With
                bRet = True
            End If
            'M0001 Change(1) START
            'プレビュー表示
            ShowCurrentPreview(dgWel, IsOtherSelectedTray(dgWel.CurrentCell.RowNumber))
            'M0001 End

            'フォーカスをセット
            dgWel.Focus()
        Catch Ex As Exception
            MessageBox.Show("frmMain:grdWelActive：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
        Return bRet
    End Function
    '単元シートの上へボタン
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        '' 現在のフォーカスをはずす
        ActiveControl = txtDummy
        ' Focus moves to txtDummy and pending messages are processed before the current row is
        ' read, so focus-change handling finishes first.
        Application.DoEvents()

        Dim iRow As Integer
        Dim iMaxRow As Integer
        Try
            'レコードがない場合終了
            If GetRecordsCount(dgWel) = 0 Then Exit Sub

            iMaxRow = GetRecordsCount(dgWel)
            'マウスダウンされている場所の取得
            iRow = dgWel.CurrentCell.RowNumber

            ' Swaps the current row with the one above and follows it; for example, row 3 swaps
            ' with row 2, and row 2 becomes current. On row 0 nothing moves, but the tray is still
            ' activated.
            If iMaxRow > 0 And iRow > 0 Then
                PlaySound("Click4.wav")
                'レコードのスワップ
                Call SwapRecord(iRow, iRow - 1, dgWel, UBound(mdlCommon.pb_sMappingNameTbl1))
                'セルの選択解除
                dgWel.UnSelect(iRow)
                'カレントセルをクリックしたセルに移動
                dgWel.CurrentRowIndex -= 1
            End If
            'アクティブなグリッドの判定
            grdWelActive()
        Catch Ex As Exception
            MessageBox.Show("frmMain:btnUp_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    '単元シートの下へボタン
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        '' 現在のフォーカスをはずす
        ActiveControl = txtDummy
        ' Same focus hand-off as the Up button, done before the current row is read.
        Application.DoEvents()
        Dim iRow As Integer
        Dim iMaxRow As Integer
        Try
            'レコードが0件の時は、処理を抜ける
            If GetRecordsCount(dgWel) = 0 Then Exit Sub

            iMaxRow = GetRecordsCount(dgWel)
            'マウスダウンされている場所の取得
            iRow = dgWel.CurrentCell.RowNumber

            ' Swaps the current row with the one below it and follows it. On the last row (iMaxRow
            ' - 1) nothing moves; for example, with 5 rows, row 4 stays put.
            If iMaxRow > 0 And iRow < iMaxRow - 1 Then
                PlaySound("Click4.wav")
                'レコードのスワップ
                Call SwapRecord(iRow, iRow + 1, dgWel, UBound(mdlCommon.pb_sMappingNameTbl1))
                'セルの選択解除
                dgWel.UnSelect(iRow)
                'カレントセルをクリックしたセルに移動
                dgWel.CurrentRowIndex += 1
            End If
            'アクティブなグリッドの判定
            grdWelActive()
        Catch Ex As Exception
            MessageBox.Show("frmMain:btnDown_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub


    Private Sub CleartvHistory()
        tvHistory.Nodes.Clear()

    End Sub

    ''' <summary>
    ''' Rebuilds tvHistory from GetAllHistory on three levels: a date node, under it a test node,
    ''' and under that one item line per record. A new date or test node is made only when the value
    ''' differs from the previous record's, so the grouping depends on the records arriving ordered
    ''' by date and then test ID. iDateOnePer and iTestIDOnePer hold the indexes of the last nodes
    ''' added.
    ''' </summary>
    Private Sub SetHistoryTree()
        Dim sRet As String
        Dim sDataBase As String = ""

        Dim strctHisRec() As HISTORYINDEX = Nothing

        Dim iRow As Integer
        Dim iMax As Integer
        Dim sDateWork As String
        Dim sDatePre As String = ""
        Dim iDateOnePer As Integer
        Dim iTestID As Integer
        Dim iTestIDPre As Integer
        Dim iTestIDOnePer As Integer = 0

        Try
            Call CleartvHistory()
            tvHistory.Refresh()

            'すべてのヒストリーを取得
            sRet = GetAllHistory(strctHisRec, sDataBase)
            ' A non-empty return is an error code, shown with the sDataBase text; the tree is then
            ' left empty.
            If sRet <> vbNullString Then
                MessageBox.Show("(SetHistoryTree)エラー番号：" & sRet & vbCrLf & sDataBase, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' If the array comes back Nothing, UBound raises, and the Catch shows the error.
            iMax = UBound(strctHisRec)
            iDateOnePer = -1
            For iRow = 0 To iMax
                '正式名称に変換
                sDateWork = Mid(strctHisRec(iRow).dateDate.ToString("yyyy/MM/dd"), 1, 10)
                '日付の取得
                If sDatePre <> sDateWork Then
                    'ノードの追加
                    tvHistory.Nodes.Add(sDateWork)
                    sDatePre = sDateWork
                    iDateOnePer += 1
                    ' Resetting the previous test ID makes the next nonzero test ID start a new
                    ' test node under the new date.
                    iTestIDPre = 0 'TestID初期化
                    iTestIDOnePer = -1 'TestID初期化
                End If

                ' Consecutive records with the same test ID under one date share one test node.
                iTestID = strctHisRec(iRow).iTestID
                If iTestIDPre <> iTestID Then
                    'テスト名称を設定
                    If Trim(strctHisRec(iRow).sSetName) = vbNullString Then
                        ' When the set name is blank, the numeric test ID is used as the node
                        ' label.
                        tvHistory.Nodes(iDateOnePer).Nodes.Add(CStr(iTestID))
                    Else
                        tvHistory.Nodes(iDateOnePer).Nodes.Add(Trim(strctHisRec(iRow).sSetName))
                    End If
                    iTestIDPre = iTestID
                    iTestIDOnePer += 1
                End If
                '商品を設定
                tvHistory.Nodes(iDateOnePer).Nodes(iTestIDOnePer).Nodes.Add _
                                            (strctHisRec(iRow).sDaimonNo & _
                                     "|" & strctHisRec(iRow).sNendoCode & _
                                     "|" & strctHisRec(iRow).sKousyuName & _
                                     "|" & strctHisRec(iRow).sPrefName & _
                                     "|" & strctHisRec(iRow).sDaigakumei & _
                                     "|" & strctHisRec(iRow).sGakubuGakka & _
                                     "|" & strctHisRec(iRow).sNitteiHoushiki)
            Next
        Catch ex As Exception
            MessageBox.Show("(SetHistoryTree)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

End Class
