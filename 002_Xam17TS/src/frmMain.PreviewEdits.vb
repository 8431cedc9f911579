' Keeps the main form's preview pane in step with the grids. It fills the pane and sets its
' buttons for the current row, writes edits from the memo, simple-display and extra-memo boxes
' back to two databases, shows or hides the pane, and sets up the result grid's columns. Two
' pieces of shared state link these parts. ShowCurrentPreview uses pv_grdPrevDataBef and
' pv_iPrevRowBef to skip redraws for an unchanged selection. pv_iActiveGrid (0 for dgResult, 1 for
' dgWel, set to 0 by SetDataGrid1) tells each LostFocus handler which grid's current row to save
' against. The toggle button moves focus away before hiding the pane, so a pending edit is saved
' first.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports DataGridExLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' 3-3-1-1-8-2.プレビューの表示
    '''		3-1-1-1-8のFromout処理を使用する. 
    '''		情報：ファイルオープン情報
    ''' </summary>
    Private Sub ShowCurrentPreview(ByRef grdData As clsDataGridEx, Optional ByVal bMultiSelect As Boolean = False)
        ' Each flag holds whether one Disp/Open probe found that content for the row. Each flag
        ' picks its button's look: image 1 and enabled when true, image 0 and disabled when false.
        Dim bCanOpenPDF As Boolean, bCanOpenText As Boolean, bCanOpenWordAll As Boolean, bCanOpenSound As Boolean
        Dim bCanOpenQ As Boolean, bCanOpenA As Boolean, bCanOpenInfo As Boolean
        Dim bCanOpenDoc As Boolean, bCanOpenDocAns As Boolean
        Dim iCurRow As Integer, iFileID As Integer, iDaimonID As Integer

        ' Any exception in the steps below goes to the message box at the end. Controls changed
        ' before the failing step keep their new state.
        Try
            '複数選択時
            If bMultiSelect Then
                ' With several rows selected no single row can be previewed, so the pane is
                ' cleared and every editor, button and edit menu is switched off.
                ClearPreview()

                '簡易表示のリードオンリーをON
                rtxtKaniHyouji.ReadOnly = True
                btnLockKaniHyouji.Enabled = False
                btnSizeKaniHyouji.Enabled = False

                '備考のリードオンリーをON
                txtBikou.Enabled = False
                btnLockBikou.Enabled = False

                'メモのリードオンリーをON
                txtMemo.Enabled = False
                btnLockMemo.Enabled = False

                '定型文のリードオンリーをON
                txtSourceText.Enabled = False

                'ボタン制御
                With btnMondai
                    .BackgroundImage = imgShowMondai.Images(0)
                    .Enabled = False
                End With
                With btnKaitou
                    .BackgroundImage = imgShowKaitou.Images(0)
                    .Enabled = False
                End With
                With btnListenSound
                    .BackgroundImage = imgListenSound.Images(0)
                    .Enabled = False
                End With
                With btnDispPDF
                    .BackgroundImage = imgShowPDF.Images(0)
                    .Enabled = False
                End With
                With btnDispText
                    .BackgroundImage = imgShowText.Images(0)
                    .Enabled = False
                End With
                With btnDispWpAppAll
                    .BackgroundImage = imgShowWpAppAll.Images(0)
                    .Enabled = False
                End With
                With btnDispWpApp
                    .BackgroundImage = imgShowWpApp.Images(0)
                    .Enabled = False
                End With
                With btnDispWpAppAns
                    .BackgroundImage = imgShowWpAppAns.Images(0)
                    .Enabled = False
                End With
                With btnDispInfo
                    .BackgroundImage = imgShowInfo.Images(0)
                    .Enabled = False
                End With
                MenuEEditPDF.Enabled = False
                MenuEEditText.Enabled = False
                MenuEEditDoc.Enabled = False

                ' Setting the remembered row to -1 means the next single-selection call on any row
                ' 0 or above is not taken as unchanged, so it redraws.
                pv_iPrevRowBef = -1

                Exit Sub
            Else
                '単一選択時

                '簡易表示のリードオンリーをON/OFF
                rtxtKaniHyouji.ReadOnly = (ToolTip1.GetToolTip(btnLockKaniHyouji) = TIPS_BTNLOCK)
                ' The read-only state set just above comes from the lock button's tooltip. The box
                ' stays read-only while that tooltip equals TIPS_BTNLOCK, so the tooltip text
                ' serves as the lock flag.
                btnLockKaniHyouji.Enabled = True
                btnSizeKaniHyouji.Enabled = True

                '備考のリードオンリーをOFF
                txtBikou.Enabled = True
                btnLockBikou.Enabled = True

                'メモのリードオンリーをOFF
                txtMemo.Enabled = True
                btnLockMemo.Enabled = True

                '定型文のリードオンリーをOFF
                txtSourceText.Enabled = True

                ' These menus are turned on here for each single selection. Further down they can
                ' be turned off again: Text for a type-2000 row, and all three when IsDataSetup
                ' rejects the row's type.
                MenuEEditPDF.Enabled = True
                MenuEEditText.Enabled = True
                MenuEEditDoc.Enabled = True
            End If

            'カレント行の取得
            iCurRow = grdData.CurrentCell.RowNumber

            '行が変わっていない場合は何もしない
            If pv_grdPrevDataBef Is Nothing Then
            ElseIf (grdData Is pv_grdPrevDataBef And iCurRow = pv_iPrevRowBef) Then
                ' Reached when the grid object and row match the last call. The editor states
                ' above have already been set, but nothing below runs. On the first call
                ' pv_grdPrevDataBef is Nothing, so the check is passed over.
                Exit Sub
            End If

            ' The grid and row are remembered before the ID check. A row with no usable IDs is
            ' therefore also recorded, and selecting it again exits early.
            pv_grdPrevDataBef = grdData
            pv_iPrevRowBef = iCurRow

            'カレント行が指定されている場合のみプレビューを表示する
            If 0 <= iCurRow Then

                'ファイルLIDの取得
                GetFileID(grdData, iCurRow, iFileID, iDaimonID)
                ' GetFileID returns -1 for an ID it cannot read. The preview is cleared only when
                ' both IDs are negative. If either one is valid, the method goes on.
                If iFileID < 0 And iDaimonID < 0 Then
                    ClearPreview()

                    Exit Sub
                End If
                btnListenSound.Visible = False
                MenuEOpenSound.Enabled = False

                '音声データ取得
                If btnListenSound.Visible = True Then
                    bCanOpenSound = OpenFileSound(grdData, False)
                End If

                'プレビュー表示可能かの判定＆プレビュー開く
                bCanOpenPDF = DispFile("PDF", grdData, True)
                bCanOpenText = DispTxtFile(grdData, True)
                bCanOpenWordAll = DispWpFile(True, grdData, True, False)
                bCanOpenQ = DispWpFile(False, grdData, True, False)
                ' VB gives '=' higher precedence than 'And', so this is the probe result And
                ' (pv_sKaitou_Exist = grid column 3 text). Both sides are always evaluated, and
                ' the answer button needs both to be true.
                bCanOpenA = DispWpFile(False, grdData, True, True) And pv_sKaitou_Exist = GetStringFromDataGrid(grdData, iCurRow, 3)
                bCanOpenInfo = DispFileInfo(grdData, True)

                ' The second argument picks the answer document (True) or the question document
                ' (False). The third asks only for a preview-time check.
                bCanOpenDoc = OpenDocFile(grdData, False, True)
                bCanOpenDocAns = OpenDocFile(grdData, True, True)

                DispPreView(iFileID, iDaimonID)

                'ボタン制御
                '問題
                With btnMondai
                    If bCanOpenDoc Then
                        .BackgroundImage = imgShowMondai.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowMondai.Images(0)
                        .Enabled = False
                    End If
                End With
                '解答
                With btnKaitou
                    If bCanOpenDocAns Then
                        .BackgroundImage = imgShowKaitou.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowKaitou.Images(0)
                        .Enabled = False
                    End If
                End With

                'PDF
                With btnDispPDF
                    If bCanOpenPDF Then
                        .BackgroundImage = imgShowPDF.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowPDF.Images(0)
                        .Enabled = False
                    End If
                End With

                'テキスト
                With btnDispText
                    If bCanOpenText Then
                        .BackgroundImage = imgShowText.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowText.Images(0)
                        .Enabled = False
                    End If
                End With

                'WP文章
                With btnDispWpAppAll
                    If bCanOpenWordAll Then
                        .BackgroundImage = imgShowWpAppAll.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowWpAppAll.Images(0)
                        .Enabled = False
                    End If
                End With
                'WP問題
                With btnDispWpApp
                    If bCanOpenQ Then
                        .BackgroundImage = imgShowWpApp.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowWpApp.Images(0)
                        .Enabled = False
                    End If
                End With
                'WP解答
                With btnDispWpAppAns
                    If bCanOpenA Then
                        .BackgroundImage = imgShowWpAppAns.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowWpAppAns.Images(0)
                        .Enabled = False
                    End If
                End With

                'INFO
                With btnDispInfo
                    If bCanOpenInfo Then
                        .BackgroundImage = imgShowInfo.Images(1)
                        .Enabled = True
                    Else
                        .BackgroundImage = imgShowInfo.Images(0)
                        .Enabled = False
                    End If
                End With

                Dim iDBType As Integer
                ' CInt on column 4 throws for non-numeric text. The catch then skips the type
                ' overrides below and the ClearUndo call, but keeps the buttons already set from
                ' the flags.
                iDBType = CInt(grdData(iCurRow, 4))
                '音声ファイルはテキスト非対象とする
                If iDBType = 2000 Then
                    With btnDispText
                        .BackgroundImage = imgShowText.Images(0)
                        .Enabled = False
                    End With
                    MenuEEditText.Enabled = False
                End If

                'ファイルデータの登録状況を判定する
                If IsDataSetup(iDBType) = False Then
                    '問題
                    With btnMondai
                        ' Reached when IsDataSetup returns False for this row type. Every button
                        ' and edit menu is forced off here, even where a probe above found
                        ' content.
                        .BackgroundImage = imgShowMondai.Images(0)
                        .Enabled = False
                    End With
                    '解答
                    With btnKaitou
                        .BackgroundImage = imgShowKaitou.Images(0)
                        .Enabled = False
                    End With
                    'PDF
                    With btnDispPDF
                        .BackgroundImage = imgShowPDF.Images(0)
                        .Enabled = False
                    End With
                    'テキスト
                    With btnDispText
                        .BackgroundImage = imgShowText.Images(0)
                        .Enabled = False
                    End With
                    'WP文章
                    With btnDispWpAppAll
                        .BackgroundImage = imgShowWpAppAll.Images(0)
                        .Enabled = False
                    End With
                    'WP問題
                    With btnDispWpApp
                        .BackgroundImage = imgShowWpApp.Images(0)
                        .Enabled = False
                    End With
                    'WP解答
                    With btnDispWpAppAns
                        .BackgroundImage = imgShowWpAppAns.Images(0)
                        .Enabled = False
                    End With
                    'INFO
                    With btnDispInfo
                        .BackgroundImage = imgShowInfo.Images(0)
                        .Enabled = False
                    End With
                    MenuEEditPDF.Enabled = False
                    MenuEEditText.Enabled = False
                    MenuEEditDoc.Enabled = False
                End If
            Else
                ' A negative current row means no row is current. The pane is cleared and every
                ' button and edit menu is disabled, but the text editors stay enabled as set
                ' above.
                ClearPreview()

                '問題
                With btnMondai
                    .BackgroundImage = imgShowMondai.Images(0)
                    .Enabled = False
                End With
                '解答
                With btnKaitou
                    .BackgroundImage = imgShowKaitou.Images(0)
                    .Enabled = False
                End With
                'PDF
                With btnDispPDF
                    .BackgroundImage = imgShowPDF.Images(0)
                    .Enabled = False
                End With
                'テキスト
                With btnDispText
                    .BackgroundImage = imgShowText.Images(0)
                    .Enabled = False
                End With
                'WP文章
                With btnDispWpAppAll
                    .BackgroundImage = imgShowWpAppAll.Images(0)
                    .Enabled = False
                End With
                'WP問題
                With btnDispWpApp
                    .BackgroundImage = imgShowWpApp.Images(0)
                    .Enabled = False
                End With
                'WP解答
                With btnDispWpAppAns
                    .BackgroundImage = imgShowWpAppAns.Images(0)
                    .Enabled = False
                End With
                'INFO
                With btnDispInfo
                    .BackgroundImage = imgShowInfo.Images(0)
                    .Enabled = False
                End With
                MenuEEditPDF.Enabled = False
                MenuEEditText.Enabled = False
                MenuEEditDoc.Enabled = False
            End If

            ' Runs on every path that reaches here without exiting early. It clears the simple
            ' display's undo history, so undo cannot step back past this refresh.
            rtxtKaniHyouji.ClearUndo()

        Catch ex As Exception
            ' Inside a VB Catch the Err object is filled from the caught exception, so Err.Number
            ' and Err.Description describe ex.
            MessageBox.Show("(ShowCurrentPreview)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Saves the memo box for the current row. It writes the trimmed text to MainIndex.MainMemo in
    ''' the database from CreateDBConnStr, then in the one from CreateMasterDBConnStr, matching on
    ''' the row's DaimonNo. It then changes the bound DataTables of both grids, so they show the new
    ''' memo without a reload.
    ''' </summary>
    Private Sub txtMemo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.LostFocus
        Dim dbCn As New OleDbConnection()
        Dim dbCMD As OleDbCommand

        Dim sSQL As String
        Dim sDaimonNo As String = ""
        Dim sNewValue As String
        Dim iRow As Integer

        Dim dtsMainTable As DataTable
        Dim dtsMainIndex As DataTable
        Dim iRow_Mtb As Integer

        ' A locked box (ReadOnly) saves nothing. In multi-select the box is disabled instead, so
        ' it cannot take focus or raise this event.
        If txtMemo.ReadOnly Then
            Exit Sub
        End If

        Try
            ' Any pv_iActiveGrid value other than 0 or 1 leaves without saving.
            Select Case pv_iActiveGrid
                Case 0
                    iRow = dgResult.CurrentCell.RowNumber
                Case 1
                    iRow = dgWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            sNewValue = Trim(txtMemo.Text)
            ' Trimming runs first, so text made only of spaces becomes "" and is stored as a
            ' single space. The database never gets an empty memo from here.
            If sNewValue = "" Then
                sNewValue = " "
            End If

            ' OleDb binds '?' placeholders by position, not by name. The AddWithValue calls must
            ' stay in the order memo value, then DaimonNo. The parameter names are only labels.
            sSQL = "UPDATE MainIndex SET MainMemo=? "

            Select Case pv_iActiveGrid
                Case 0
                    sDaimonNo = GetStringFromDataGrid(dgResult, iRow, 22)
                Case 1
                    sDaimonNo = GetStringFromDataGrid(dgWel, iRow, 22)
            End Select

            sSQL = sSQL & "WHERE DaimonNo=?"

            '問題Index更新
            dbCn.ConnectionString = CreateDBConnStr()
            ' The same connection object is opened, used and closed once for each database in
            ' turn. If the second update throws, the first has already been applied and the
            ' DataTables below are left unchanged.
            dbCn.Open()
            dbCMD = New OleDbCommand(sSQL, dbCn)
            dbCMD.Parameters.AddWithValue("@MainMemo", sNewValue)
            dbCMD.Parameters.AddWithValue("@DaimonNo", sDaimonNo)
            dbCMD.ExecuteNonQuery()
            dbCn.Close()

            'MainIndexテーブル更新
            dbCn.ConnectionString = CreateMasterDBConnStr()
            dbCn.Open()
            dbCMD = New OleDbCommand(sSQL, dbCn)
            dbCMD.Parameters.AddWithValue("@MainMemo", sNewValue)
            dbCMD.Parameters.AddWithValue("@DaimonNo", sDaimonNo)
            dbCMD.ExecuteNonQuery()
            dbCn.Close()

            Me.SuspendLayout()

            ' Both grids must be bound to a DataSet whose table is named by DataMember, or the
            ' CType fails and control goes to the catch.
            dtsMainTable = CType(dgResult.DataSource, DataSet).Tables(dgResult.DataMember)
            dtsMainIndex = CType(dgWel.DataSource, DataSet).Tables(dgWel.DataMember)

            Select Case pv_iActiveGrid
                Case 0
                    ' The sortable grid's row is found through its list, not by the table's row order.
                    CType(CType(BindingContext(dgResult.DataSource, dgResult.DataMember), CurrencyManager).List(iRow), DataRowView).Item(20) = sNewValue
                    ' Every tray-table row whose column 22 equals the DaimonNo gets the new memo
                    ' in column 21. Duplicates are all updated, and no match leaves the table as
                    ' it was.
                    For iRow_Mtb = 0 To dtsMainIndex.Rows.Count - 1
                        If dtsMainIndex.Rows(iRow_Mtb).Item(22) = sDaimonNo Then
                            dtsMainIndex.Rows(iRow_Mtb).Item(21) = sNewValue
                        End If
                    Next
                Case 1
                    ' The tray's table (check column first) holds memo and DaimonNo in columns 21
                    ' and 22, the result's in 20 and 21, as in Case 0.
                    dtsMainIndex.Rows(iRow).Item(21) = sNewValue
                    ' In this case iRow indexes dtsMainIndex.Rows directly, so it picks the table
                    ' row at that position. The loop then copies the memo to every result-table
                    ' row whose DaimonNo matches.
                    For iRow_Mtb = 0 To dtsMainTable.Rows.Count - 1
                        If dtsMainTable.Rows(iRow_Mtb).Item(21) = sDaimonNo Then
                            dtsMainTable.Rows(iRow_Mtb).Item(20) = sNewValue
                        End If
                    Next
            End Select

            Me.ResumeLayout()

        Catch ex As Exception
            MessageBox.Show("frmMain:txtMemo_LostFocus：" & CStr(Err.Number) & vbCrLf & _
                            Err.Description, "Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the simple-display text to MainIndex.ExamText in both databases, keyed by the current
    ''' row's DaimonNo. The parameter order and the blank-to-space rule are the same as for the
    ''' memo. No DataTable is changed here, so the grids keep their loaded values.
    ''' </summary>
    Private Sub rtxtKaniHyouji_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtKaniHyouji.LostFocus
        'フォームの終了処理中なら
        If pb_bClosingForm Then
            Exit Sub
        End If

        Dim dbCn As New OleDbConnection()
        Dim dbCMD As OleDbCommand
        Dim sDaimonNo As String = ""
        Dim sSQL As String
        Dim sNewValue As String
        Dim iRow As Integer

        If rtxtKaniHyouji.ReadOnly = True Then
            Exit Sub
        End If

        Try
            Select Case pv_iActiveGrid
                Case 0
                    iRow = dgResult.CurrentCell.RowNumber
                Case 1
                    iRow = dgWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            sNewValue = Trim(rtxtKaniHyouji.Text)

            '空文字時にスペースを挿入 2006.03.15
            If sNewValue = "" Then
                sNewValue = " "
            End If

            ' The SQL text and parameter order must line up as in the memo handler, because OleDb
            ' placeholders are positional.
            sSQL = "UPDATE MainIndex SET ExamText=? "

            Select Case pv_iActiveGrid
                Case 0
                    sDaimonNo = GetStringFromDataGrid(dgResult, iRow, 22)
                Case 1
                    sDaimonNo = GetStringFromDataGrid(dgWel, iRow, 22)
            End Select

            sSQL = sSQL & "WHERE DaimonNo=?"

            '問題Index更新
            dbCn.ConnectionString = CreateDBConnStr()
            dbCn.Open()
            dbCMD = New OleDbCommand(sSQL, dbCn)
            dbCMD.Parameters.AddWithValue("@ExamText", sNewValue)
            dbCMD.Parameters.AddWithValue("@DaimonNo", sDaimonNo)
            dbCMD.ExecuteNonQuery()
            dbCn.Close()

            'MainIndexテーブル更新
            dbCn.ConnectionString = CreateMasterDBConnStr()
            dbCn.Open()
            dbCMD = New OleDbCommand(sSQL, dbCn)
            dbCMD.Parameters.AddWithValue("@ExamText", sNewValue)
            dbCMD.Parameters.AddWithValue("@DaimonNo", sDaimonNo)
            dbCMD.ExecuteNonQuery()
            dbCn.Close()

        Catch ex As Exception
            MessageBox.Show("frmMain:rtxtKaniHyouji_LostFocus：" & CStr(Err.Number) & vbCrLf & _
                            Err.Description, "Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the extra-memo box to MainIndex.ExtraMemo in both databases for the current row's
    ''' DaimonNo. It follows the same steps as the memo handler, but changes no DataTable.
    ''' </summary>
    Private Sub txtBikou_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBikou.LostFocus
        Dim dbCn As New OleDbConnection()
        Dim dbCMD As OleDbCommand

        Dim sSQL As String
        Dim sDaimonNo As String = ""
        Dim sNewValue As String
        Dim iRow As Integer

        ' A locked box (ReadOnly) is skipped. Multi-select disables the box instead, so this event
        ' cannot fire then.
        If txtBikou.ReadOnly = True Then
            Exit Sub
        End If

        Try
            Select Case pv_iActiveGrid
                Case 0
                    iRow = dgResult.CurrentCell.RowNumber
                Case 1
                    iRow = dgWel.CurrentCell.RowNumber
                Case Else
                    Exit Sub
            End Select

            sNewValue = Trim(txtBikou.Text)

            '空文字時にスペースを挿入 2006.03.15
            If sNewValue = "" Then
                sNewValue = " "
            End If

            ' The SET and WHERE placeholders are filled in AddWithValue order below: first the
            ' extra memo, then DaimonNo.
            sSQL = "UPDATE MainIndex SET ExtraMemo=? "

            Select Case pv_iActiveGrid
                Case 0
                    sDaimonNo = GetStringFromDataGrid(dgResult, iRow, 22)
                Case 1
                    sDaimonNo = GetStringFromDataGrid(dgWel, iRow, 22)
            End Select

            sSQL = sSQL & "WHERE DaimonNo=?"

            '問題Index更新
            dbCn.ConnectionString = CreateDBConnStr()
            dbCn.Open()
            dbCMD = New OleDbCommand(sSQL, dbCn)
            dbCMD.Parameters.AddWithValue("@ExtraMemo", sNewValue)
            dbCMD.Parameters.AddWithValue("@DaimonNo", sDaimonNo)
            dbCMD.ExecuteNonQuery()
            dbCn.Close()

            'MainIndexテーブル更新
            dbCn.ConnectionString = CreateMasterDBConnStr()
            dbCn.Open()
            dbCMD = New OleDbCommand(sSQL, dbCn)
            dbCMD.Parameters.AddWithValue("@ExtraMemo", sNewValue)
            dbCMD.Parameters.AddWithValue("@DaimonNo", sDaimonNo)
            dbCMD.ExecuteNonQuery()
            dbCn.Close()

        Catch ex As Exception
            MessageBox.Show("frmMain:txtBikou_LostFocus：" & CStr(Err.Number) & vbCrLf & _
                            Err.Description, "Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' プレビューのEnable処理を制御します
    ''' </summary>
    Private Sub SetPreViewEnable()

        Try
            ' The setting is compared case-insensitively with "normal". Any other value hides the
            ' simple display, disables free-word search and its option boxes, and lets the preview
            ' tabs fill the panel instead of docking at the bottom.
            If strctMySubject.sZenbunKensakuPreView.ToLower = "normal" Then
                lblTitleKanihyouji.Visible = True
                rtxtKaniHyouji.Visible = True
                cboFreeWord.Enabled = True
                btnGo.Enabled = True
                gboxKensakuTaisyou.Enabled = True
                gboxListJunjo.Enabled = True
                TabCtrPreview.Dock = DockStyle.Bottom
            Else
                lblTitleKanihyouji.Visible = False
                rtxtKaniHyouji.Visible = False
                cboFreeWord.Enabled = False
                btnGo.Enabled = False
                gboxKensakuTaisyou.Enabled = False
                gboxListJunjo.Enabled = False
                TabCtrPreview.Dock = DockStyle.Fill
            End If

        Catch ex As Exception
            MessageBox.Show("(SetPreViewEnable)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    '=============================================================================
    '機能：ファイルのLidを取得する
    '引数：oDataGrid    [I/ ] データグリッド
    'Ver ：1.3
    Public Sub GetFileID(ByVal oDataGrid As clsDataGridEx, ByVal iRow As Integer, ByRef iFileID As Integer, ByRef iDaimonID As Integer)

        ' Both outputs start at -1, so any failure leaves -1. A throw while reading the file ID
        ' ends the method before the DaimonNo is read. Example: non-numeric text in the file-ID
        ' column makes CInt throw, both stay -1, and ShowCurrentPreview clears the pane.
        iFileID = -1
        iDaimonID = -1

        Try
            ' The column positions come from pv_iColumnFileID and pv_ciColumnDaimonID, not fixed
            ' numbers.
            iFileID = CInt(GetStringFromDataGrid(oDataGrid, iRow, pv_iColumnFileID))

            iDaimonID = CInt(GetStringFromDataGrid(oDataGrid, iRow, pv_ciColumnDaimonID))

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' PerformClick sends the double-click through the same click path as the maximize/minimize
    ''' menu item.
    ''' </summary>
    Private Sub rtxtKaniHyouji_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtxtKaniHyouji.DoubleClick
        MenuEMaxMin.PerformClick()
    End Sub

    Private Sub PanelPreviewControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewControl.Click
        ControlPreview()
    End Sub

    ''' <summary>
    ''' Image indexes 0 and 1 are the normal and hover looks while the preview is shown. Indexes 2
    ''' and 3 are the same pair while it is hidden. These handlers and the button's own hover
    ''' handlers use the same pairs, so either control gives the same look.
    ''' </summary>
    Private Sub PanelPreviewControl_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewControl.MouseEnter
        If MenuEPreView.Checked = True Then
            btnPreviewControl.ImageIndex = 1
        Else
            btnPreviewControl.ImageIndex = 3
        End If
    End Sub

    Private Sub PanelPreviewControl_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelPreviewControl.MouseLeave
        If MenuEPreView.Checked = True Then
            btnPreviewControl.ImageIndex = 0
        Else
            btnPreviewControl.ImageIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Moving focus to txtDummy raises LostFocus on any editor that had focus, so its save handler
    ''' runs before the pane changes. DoEvents lets the pending window messages, including repaints,
    ''' run before ControlPreview.
    ''' </summary>
    Private Sub btnPreviewControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewControl.Click
        '1.8 ダミーコントロールにフォーカスを移す
        ActiveControl = txtDummy

        'フォーカスを画面表示する
        System.Windows.Forms.Application.DoEvents()

        '滞留データグリッドのプレビュー動作
        ControlPreview()


    End Sub

    ''' <summary>
    ''' These handlers are attached to btnPreviewControl despite their names. They repeat the
    ''' panel's hover logic for the button itself.
    ''' </summary>
    Private Sub btnPreviewClose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewControl.MouseEnter
        If MenuEPreView.Checked = True Then
            btnPreviewControl.ImageIndex = 1
        Else
            btnPreviewControl.ImageIndex = 3
        End If
    End Sub

    Private Sub btnPreviewClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreviewControl.MouseLeave
        If MenuEPreView.Checked = True Then
            btnPreviewControl.ImageIndex = 0
        Else
            btnPreviewControl.ImageIndex = 2
        End If
    End Sub

    ''' <summary>
    ''' Flips the pane between shown and hidden, using MenuEPreView.Checked as the state. Hiding
    ''' saves PanelRight's width in pv_iPreviewWidth, and showing puts that width back. Only the
    ''' show path calls ResizePreviewArea. Both paths finish with ResizeSearchTree.
    ''' </summary>
    Private Sub ControlPreview()

        '[Ver1.3]Gridの高さ調整
        ControlGridArea()

        If MenuEPreView.Checked = True Then
            pv_iPreviewWidth = PanelRight.Width

            PanelRight.Visible = False
            btnPreviewControl.ImageIndex = 2
            ToolTip1.SetToolTip(btnPreviewControl, TIPS_PREVHIDE)
            ToolTip1.SetToolTip(PanelPreviewControl, TIPS_PREVHIDE)

            MenuEPreView.Checked = False
            ' The maximize/minimize menu has no effect while the pane is hidden, so it is
            ' disabled. Showing the pane re-enables it.
            MenuEMaxMin.Enabled = False
        Else
            PanelRight.Width = pv_iPreviewWidth

            PanelRight.Visible = True

            btnPreviewControl.ImageIndex = 0
            ToolTip1.SetToolTip(btnPreviewControl, TIPS_PREVSHOW)
            ToolTip1.SetToolTip(PanelPreviewControl, TIPS_PREVSHOW)

            MenuEPreView.Checked = True
            MenuEMaxMin.Enabled = True

            '21→28 プレビューエリアをリサイズする
            ResizePreviewArea()
        End If

        ResizeSearchTree()
    End Sub

    Private Sub ControlGridArea()
        Try
        Catch ex As Exception
            MessageBox.Show("frmMain:ControlGridArea：" & CStr(Err.Number) & vbCrLf & _
                            Err.Description, "Error", MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
        End Try

    End Sub

    '=============================================================================
    '機能：表示用Gridのカラム設定
    'Ver ：2.2
    Private Sub SetDataGrid1()
        ' The array holds 27 widths, for indexes 0 to 26. pb_sMappingNameTbl1 must have an upper
        ' bound of 26 or less, or iColWidthList(i) throws. Index 0 is replaced by a measured width
        ' below, and the last four widths are 0.
        Dim iColWidth() As Integer = {35, 35, 35, 35, 35, 50, 50, 80, 90, 80, 35, 100, 100, 100, 100, 100, _
                                      100, 100, 100, 50, 50, 100, 60, 0, 0, 0, 0}
        Dim iColWidthList() As Integer
        Dim i As Integer
        Dim objClmStl() As DataGridColumnStyle
        Dim objTblStl As DataGridTableStyle

        iColWidthList = iColWidth

        With dgResult
            .CaptionVisible = False
            .RowHeadersVisible = False
            .RowHeaderWidth = 20
        End With

        objTblStl = New DataGridTableStyle
        ' A DataGrid applies a table style only when its MappingName equals the bound table's
        ' name, so the result grid's DataMember must be "t_MainIndex" for these columns to appear.
        objTblStl.MappingName = "t_MainIndex"
        objTblStl.SelectionBackColor = Color.RoyalBlue
        objTblStl.SelectionForeColor = Color.White
        '20060613 ソート機能追加
        objTblStl.AllowSorting = True

        '20060328 ReDim objClmStl(UBound(pb_sHeaderTextTbl1)) から修正
        ReDim objClmStl(UBound(pb_sMappingNameTbl1))

        ' Column 0 is a check-box column and all the others are text columns. Columns 1 to 4 are
        ' centered. Each header shows its mapping name.
        For i = LBound(objClmStl) To UBound(objClmStl)
            If i = 0 Then
                objClmStl(i) = New DataGridBoolColumn
            Else
                objClmStl(i) = New DataGridTextBoxColumn
            End If

            '順
            '年度
            '回
            '番号
            If i = 1 Or i = 2 Or i = 3 Or i = 4 Then
                objClmStl(i).Alignment = HorizontalAlignment.Center
            End If

            objClmStl(i).MappingName = pb_sMappingNameTbl1(i)    '問題集
            objClmStl(i).HeaderText = pb_sMappingNameTbl1(i)    '問題集

            If i = 0 Then
                ' The check column is made just wide enough for its header text in the grid's
                ' font, plus 2 pixels.
                objClmStl(i).Width = TextRenderer.MeasureText(pb_sMappingNameTbl1(i), dgResult.Font).Width + 2
            Else
                objClmStl(i).Width = iColWidthList(i)
            End If

            ' A single space replaces DataGrid's default null text, so database nulls show as
            ' blank cells. Every column is read-only, so the grid itself cannot edit the data.
            objClmStl(i).NullText = " "
            '20060328 追加
            objClmStl(i).ReadOnly = True

            objTblStl.GridColumnStyles.Add(objClmStl(i))

        Next
        dgResult.TableStyles.Add(objTblStl)
        dgResult.AllowDrop = False

        '20060613 ソート機能追加
        dgResult.AllowSorting = True

        ' Makes the result grid the active one. The LostFocus save handlers read dgResult's
        ' current row until pv_iActiveGrid is set to 1.
        pv_iActiveGrid = 0

    End Sub

End Class
