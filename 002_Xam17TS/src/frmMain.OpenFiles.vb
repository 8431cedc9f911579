' Builds the dgWel grid and handles the buttons that open the files behind the selected row of
' whichever grid is active: dgResult when pv_iActiveGrid is 0, dgWel when it is 1. Each button
' handler moves focus to txtDummy, pumps pending messages, plays a click sound, checks that the
' active grid has rows, and then passes that grid to a helper. The helpers read the current row's
' file name from column 22 and get a year from it with GetYearByFileName. They pick a data folder
' from strctMySubject.sDataDir indexed by year minus 2000, then either build a path, test that it
' exists and launch it through the shell, or hand off to the DispWpFile_A, _B, _C or _A2004
' routines. Failures are shown in a message box and returned as False, and the saved cursor is
' restored on every path.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports DataGridExLib
Imports System.IO

'----------------------------------------------------------------------------------------
'   共通部
'----------------------------------------------------------------------------------------
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    '------------------------------------------------------------------------------------------------------------------------
    '   メンバー変数定義
    '------------------------------------------------------------------------------------------------------------------------
    '------------------------------------------------------------------------------------------------------------------------
    '   グリッドと該当テーブル用定数定義
    '------------------------------------------------------------------------------------------------------------------------
    ' 以下において、添え字の値はpb_sMappingNamesテーブルと合わせてある

    '------------------------------------------------------------------------------------------------------------------------
    '   t_File用定数定義
    '------------------------------------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------------
    'Ｗｅｌ用データグリッドを初期設定
    '----------------------------------------------------------------------------------------------------
    Private Sub SetDataGrid2()
        ' The upper bound 26 gives 27 widths.
        ' pb_sMappingNameTbl1 must have no more entries than that, or iaColWid(iRow) throws in the
        ' loop and only the message is shown.
        Dim iaColWid(26) As Integer
        Dim dsDS As DataSet
        Dim dt As DataTable
        Dim iRow As Integer
        Dim ts() As DataGridColumnStyle
        Dim TablSt As DataGridTableStyle
        ' Columns 0 to 4 are narrow, 5 and 6 are medium and 7 to 9 are wider. Columns 10 to 26 get
        ' width 0, so they exist in the table and hold data but are not visible. Entry 0 is never
        ' used, because column 0 is sized from its header text further down.
        iaColWid(0) = 35
        iaColWid(1) = 35
        iaColWid(2) = 35
        iaColWid(3) = 35
        iaColWid(4) = 35
        iaColWid(5) = 50
        iaColWid(6) = 50
        iaColWid(7) = 80
        iaColWid(8) = 90
        iaColWid(9) = 80
        iaColWid(10) = 0
        iaColWid(11) = 0
        iaColWid(12) = 0
        iaColWid(13) = 0
        iaColWid(14) = 0
        iaColWid(15) = 0
        iaColWid(16) = 0
        iaColWid(17) = 0
        iaColWid(18) = 0
        iaColWid(19) = 0
        iaColWid(20) = 0
        iaColWid(21) = 0
        iaColWid(22) = 0
        iaColWid(23) = 0
        iaColWid(24) = 0
        iaColWid(25) = 0
        iaColWid(26) = 0
        ' The table name t_Wel must match both TablSt.MappingName and the data member passed to
        ' SetDataBinding, or the column styles below are not applied to the bound table.
        dsDS = New DataSet("ts_Wel")
        Try
            With dgWel
                .CaptionVisible = False
                .RowHeadersVisible = False
                .RowHeaderWidth = 20
            End With

            dt = dsDS.Tables.Add("t_Wel")
            TablSt = New DataGridTableStyle
            TablSt.MappingName = "t_Wel"
            TablSt.SelectionBackColor = Color.LightGray
            TablSt.SelectionForeColor = Color.Black
            TablSt.AllowSorting = False
            ' ts is sized from pb_sMappingNameTbl1, so there is exactly one column style and one
            ' DataTable column per mapping name, added in the same order and with the same index.
            ReDim ts(UBound(pb_sMappingNameTbl1))
            For iRow = LBound(ts) To UBound(ts)
                ' Only column 0 is Boolean and drawn as a check box; every other column is a text
                ' column holding strings.
                If iRow = 0 Then
                    ts(iRow) = New DataGridBoolColumn
                    dt.Columns.Add(pb_sMappingNameTbl1(iRow), Type.GetType("System.Boolean"))

                Else
                    ts(iRow) = New DataGridTextBoxColumn
                    dt.Columns.Add(pb_sMappingNameTbl1(iRow), Type.GetType("System.String"))
                End If
                ' Only columns 1 to 4 are centred; the rest keep the default alignment.
                If iRow = 1 Or iRow = 2 Or iRow = 3 Or iRow = 4 Then
                    ts(iRow).Alignment = HorizontalAlignment.Center
                End If

                '添え字はpb_sMappingNamesテーブルと合わせてある
                ts(iRow).MappingName = pb_sMappingNameTbl1(iRow)
                ts(iRow).HeaderText = pb_sMappingNameTbl1(iRow)
                If iRow = 0 Then
                    ' The check-box column is as wide as its caption measured in the grid's font,
                    ' plus 2 pixels, instead of taking a value from iaColWid.
                    ts(iRow).Width = TextRenderer.MeasureText(pb_sMappingNameTbl1(iRow), dgWel.Font).Width + 2
                Else
                    ts(iRow).Width = iaColWid(iRow)
                End If
                ' A single space replaces the default "(null)" text, so DBNull cells show as
                ' blank.
                ts(iRow).NullText = " "
                ' Every column is read-only, the check box included, so the grid only displays
                ' data.
                ts(iRow).ReadOnly = True
                TablSt.GridColumnStyles.Add(ts(iRow))
            Next iRow
            dgWel.TableStyles.Add(TablSt)
            ' Binding to dsDS with member t_Wel is what makes the table style added above apply to
            ' this grid.
            dgWel.SetDataBinding(dsDS, "t_Wel")
            dgWel.AllowDrop = True                                          'ドラッグを可能とする
            dgWel.AllowSorting = False                                          'ソートを禁止
        Catch exc As Exception
            ' Any failure, including the width index overflow described at the top of this method,
            ' leaves dgWel partly configured and is reported only by this message.
            MessageBox.Show("frmMain:SetDataGrid2：" + Err.Number.ToString + vbCrLf + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '----------------------------------------------------------------------------------------------------
    '   データグリッドの行数を取得
    '----------------------------------------------------------------------------------------------------
    Function GetMaxRow(ByRef DataGrid As clsDataGridEx) As Integer
        'データグリッドの行数を取得
        '-----------------------------------------------------
        Dim oDataSet As DataSet
        Dim oTable As DataTable

        ' These two lines sit outside the Try. A DataSource that is not a DataSet, or that is
        ' Nothing, throws straight to the caller.
        oDataSet = DataGrid.DataSource
        oTable = oDataSet.Tables(DataGrid.DataMember)

        Try
            ' If the DataMember names no table, oTable is Nothing and the error is caught here.
            ' The function then returns the Integer default 0, so callers treat the grid as empty.
            Return oTable.Rows.Count
        Catch exc As Exception
            MessageBox.Show("(GetMaxRow)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Function
    '----------------------------------------------------------------------------------------------------
    'データグリッドの選択レコードを取得
    '----------------------------------------------------------------------------------------------------
    Private Function GetSelectedLine_dbResult(ByRef DataGrid As clsDataGridEx) As Integer
        Try
            ' On failure the message is shown and 0 is returned, so callers go on using row 0.
            Return DataGrid.CurrentRowIndex
        Catch exc As Exception
            MessageBox.Show("(GetSelectedLine_dbResult)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Function
    '----------------------------------------------------------------------------------------------------
    'btnMondaiボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnMondai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMondai.Click
        Dim iMaxRow As Integer
        ' Every button handler below starts with the same three steps: park focus on txtDummy, let
        ' pending messages run, and play the click sound before any file work begins.
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        ' Only the values 0 and 1 are handled; any other value of pv_iActiveGrid makes the click
        ' do nothing.
        Select Case pv_iActiveGrid
            Case 0
                iMaxRow = GetMaxRow(Me.dgResult)
                If iMaxRow > 0 Then
                    ' btnKaitou makes the same call with True as the second argument; the two
                    ' handlers differ only in that flag.
                    Call OpenDocFile(Me.dgResult, False, False)
                End If
            Case 1
                iMaxRow = GetMaxRow(Me.dgWel)
                If iMaxRow > 0 Then
                    Call OpenDocFile(Me.dgWel, False, False)
                End If
        End Select
    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnKaitouボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnKaitou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKaitou.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                iMaxRow = GetMaxRow(Me.dgResult)
                If iMaxRow > 0 Then
                    Call OpenDocFile(Me.dgResult, True, False)
                End If
            Case 1
                iMaxRow = GetMaxRow(Me.dgWel)
                If iMaxRow > 0 Then
                    Call OpenDocFile(Me.dgWel, True, False)
                End If
        End Select
    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnListenSoundボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnListenSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListenSound.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = GetMaxRow(Me.dgResult)
                If iMaxRow > 0 Then
                    ' bOpen is left at its default True, so the file is launched and a missing
                    ' file gives a message.
                    Call OpenFileSound(Me.dgResult)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = GetMaxRow(Me.dgWel)
                If iMaxRow > 0 Then
                    Call OpenFileSound(Me.dgWel)
                End If
        End Select
    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnDispPDFボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDispPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispPDF.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = GetRecordsCount(Me.dgResult)
                If iMaxRow > 0 Then
                    ' bExistCheck defaults to False, so DispFile opens the file or reports that it
                    ' is missing.
                    Call DispFile("PDF", Me.dgResult)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = GetRecordsCount(Me.dgWel)
                If iMaxRow > 0 Then
                    Call DispFile("PDF", Me.dgWel)
                End If
        End Select
    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnDispTextボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDispText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispText.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = GetRecordsCount(Me.dgResult)
                If iMaxRow > 0 Then
                    ' DispTxtFile receives the same grid choice, with False as its second
                    ' argument.
                    Call DispTxtFile(Me.dgResult, False)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = GetRecordsCount(Me.dgWel)
                If iMaxRow > 0 Then
                    Call DispTxtFile(Me.dgWel, False)
                End If
        End Select
    End Sub
    '----------------------------------------------------------------------------------------------------
    '音声ファイルを開く
    '----------------------------------------------------------------------------------------------------
    Private Function OpenFileSound(ByRef grdData As clsDataGridEx, _
                                   Optional ByVal bOpen As Boolean = True) As Boolean
        'ファイルを開く
        '-----------------------------------------------------
        Dim iCurrentLine As Integer
        ' The result starts True and becomes False only when the file is missing or an exception
        ' occurs.
        Dim bRet As Boolean = True
        ' The saved cursor is put back before each message box as well as at the end, so no dialog
        ' appears under the wait cursor.
        Dim cur As Cursor = Cursor.Current
        Cursor.Current = Cursors.WaitCursor

        Dim sDataDir As String

        Dim sFileName As String
        Dim sMp3File As String
        Dim sDir As String

        Try
            iCurrentLine = GetSelectedLine_dbResult(grdData)

            sFileName = GetStringFromDataGrid(grdData, iCurrentLine, 22)
            ' The first four characters of the column 22 file name name the voice subfolder. A
            ' name shorter than four characters throws here and is reported by the outer Catch.
            sDir = GetStringFromDataGrid(grdData, iCurrentLine, 22).Substring(0, 4)

            ' The year picks the data folder by offset from 2000, so a year of 2012 reads
            ' sDataDir(12). A year outside the array's bounds throws and is caught below.
            sDataDir = strctMySubject.sDataDir(GetYearByFileName(sFileName) - 2000)
            ' For a file name ABCD5 the path becomes <data folder>\voice\ABCD\ABCD5.mp3.
            sMp3File = sDataDir & "\" & "voice" & "\" & sDir & "\" & sFileName & ".mp3"
            If Not File.Exists(sMp3File) Then
                bRet = False
                ' With bOpen False the method only probes for the file: a missing file returns
                ' False with no message.
                If Not bOpen Then GoTo EXIT_PROC
                Windows.Forms.Cursor.Current = cur
                MessageBox.Show("指定されたファイルが存在しません。" & vbCrLf & "ファイル名：" & sMp3File, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo EXIT_PROC
            End If
            If bOpen Then
                Try
                    ' The file is opened by the shell's association for .mp3. A launch failure is
                    ' reported as a missing player and returns False.
                    System.Diagnostics.Process.Start(sMp3File)              'ファイルを開く
                Catch ex As Exception
                    bRet = False
                    Windows.Forms.Cursor.Current = cur
                    MessageBox.Show("mp3ファイルを再生できるプレーヤーがインストールされていません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
' The GoTo statements jump to this label at the end of the Try, skipping the remaining steps while
' still reaching the cursor restore after End Try.
EXIT_PROC:
        Catch exc As Exception
            bRet = False
            Windows.Forms.Cursor.Current = cur
            MessageBox.Show("frmMain:OpenFileSound：" + Err.Number.ToString + vbCrLf + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Cursor.Current = cur
        Return bRet
    End Function
    '----------------------------------------------------------------------------------------------------
    '過去問PDFファイルを表示する
    '----------------------------------------------------------------------------------------------------
    Private Function DispFile(ByVal sFileType As String, _
                            ByRef DataGrid As clsDataGridEx, _
                            Optional ByVal bExistCheck As Boolean = False) As Boolean
        'PDFファイルを表示する
        '-----------------------------------------------------
        Dim iCurrentLine As Integer
        Dim sDataDir As String
        Dim sPDFFile As String = ""
        Dim sPDFFile2 As String = ""
        Dim sDir As String
        Dim sType As String = ""
        Dim sSubType As String = ""
        Dim bRet As Boolean = True
        ' Each known file type maps to a folder and a file suffix. Any other sFileType leaves both
        ' empty, so the path is built without a type folder or suffix.
        sType = ""
        sSubType = ""
        If sFileType = "PDF" Then
            sType = "\PDF\"
            sSubType = "0.PDF"
        End If
        If sFileType = "TXT" Then
            sType = "\TXT0\"
            sSubType = "0.TXT"
        End If
        If sFileType = "Word" Then
            sType = "\Word\"
            sSubType = "0.DOC"
        End If
        If sFileType = "Ichitaro" Then
            sType = "\Ichitaro\"
            sSubType = "0.jtd"
        End If
        Try
            Me.Cursor = Cursors.WaitCursor
            iCurrentLine = GetSelectedLine_dbResult(DataGrid)
            ' The first six characters of the column 22 name form the file's base name and are
            ' also what the year is read from. The first four characters name the subfolder.
            sDir = GetStringFromDataGrid(DataGrid, iCurrentLine, 22).Substring(0, 6)
            sPDFFile2 = mdlCommon.GetStringFromDataGrid(DataGrid, iCurrentLine, 22).Substring(0, 4)
            sDataDir = strctMySubject.sDataDir(mdlCommon.GetYearByFileName(sDir) - 2000)
            ' For a name starting ABCDEF and type PDF the path becomes <data
            ' folder>\PDF\ABCD\ABCDEF0.PDF.
            sPDFFile = sDataDir & sType & sPDFFile2 & "\" & sDir & sSubType

            If Not File.Exists(sPDFFile) Then
                Me.Cursor = Cursors.Default
                ' In existence-check mode a missing file returns False silently; otherwise a
                ' message is shown and the result stays True.
                If bExistCheck Then
                    bRet = False
                    GoTo EXIT_PROC
                End If
                MessageBox.Show("指定されたファイルが存在しません。" & vbCrLf & "ファイル名：" & sPDFFile, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GoTo EXIT_PROC
            End If

            ' The file exists and only a check was asked for, so True is returned without opening
            ' anything.
            If bExistCheck Then
                GoTo EXIT_PROC
            End If
            Try
                System.Diagnostics.Process.Start(sPDFFile)              'ファイルを開く
            Catch ex As Exception
                ' A launch failure is reported only for PDF; for other types it is silent. In both
                ' cases the result stays True.
                If sFileType = "PDF" Then
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Acrobat Readerがインストールされていません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End Try

EXIT_PROC:
        Catch exc As Exception
            bRet = False
            MessageBox.Show("(DispFile)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
        ' Me.Cursor is reset to the default here rather than to a saved value, unlike the other
        ' helpers.
        Me.Cursor = Cursors.Default
        Return bRet
    End Function

    '----------------------------------------------------------------------------------------------------
    'btnDispWpAppボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDispWpApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispWpApp.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgResult)
                If iMaxRow > 0 Then
                    ' bZenmon False asks for the selected part only; because bExistCheck is False,
                    ' DispWpFile shows ShowDialogDocOpened after a successful open.
                    Call DispWpFile(False, Me.dgResult, False)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgWel)
                If iMaxRow > 0 Then
                    Call DispWpFile(False, Me.dgWel, False)
                End If
        End Select

    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnDispWpAppAllボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDispWpAppAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispWpAppAll.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgResult)
                If iMaxRow > 0 Then
                    ' Same as btnDispWpApp but with bZenmon True, which selects the whole-document
                    ' routes in DispWpFile.
                    Call DispWpFile(True, Me.dgResult, False)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgWel)
                If iMaxRow > 0 Then
                    Call DispWpFile(True, Me.dgWel, False)
                End If
        End Select

    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnDispWpAppAnsボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDispWpAppAns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispWpAppAns.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgResult)
                If iMaxRow > 0 Then
                    ' Passes bJumpAns True, which reaches DispWpFile_A or DispWpFile_A2004 only on
                    ' the not-whole-document routes.
                    Call DispWpFile(False, Me.dgResult, False, True)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgWel)
                If iMaxRow > 0 Then
                    Call DispWpFile(False, Me.dgWel, False, True)
                End If
        End Select

    End Sub
    '----------------------------------------------------------------------------------------------------
    'btnDispInfoボタンクリックイベントプロシージャー
    '----------------------------------------------------------------------------------------------------
    Private Sub btnDispInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispInfo.Click
        Dim iMaxRow As Integer
        Me.ActiveControl = txtDummy
        Application.DoEvents()                                      'ビジー状態解除
        Call PlaySound("Type.wav")
        Select Case pv_iActiveGrid
            Case 0
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgResult)
                If iMaxRow > 0 Then
                    ' Shows information for the selected row through DispFileInfo, with False as
                    ' its second argument.
                    Call DispFileInfo(Me.dgResult, False)
                End If
            Case 1
                'シーンデータのレコードがない時は実行しない
                iMaxRow = Me.GetRecordsCount(Me.dgWel)
                If iMaxRow > 0 Then
                    Call DispFileInfo(Me.dgWel, False)
                End If
        End Select

    End Sub
    '----------------------------------------------------------------------------------------------------
    '過去問Wordファイルを表示する
    '----------------------------------------------------------------------------------------------------
    Private Function DispWpFile(ByVal bZenmon As Boolean, ByRef DataGrid As clsDataGridEx, ByVal bExistCheck As Boolean, Optional ByVal bJumpAns As Boolean = False) As Boolean
        ' bRet is overwritten on every route below, and bOK takes its value only if no exception
        ' occurs.
        Dim bRet As Boolean = False
        Dim bOK As Boolean = True
        '-----------------------------------------------------
        Dim iCurrentLine As Integer
        Dim iFileID As Integer
        Dim sDaimonID As String
        Dim sYearInfo As String
        Dim iYear As Integer
        Dim cur As Cursor
        Dim sFileName As String

        cur = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Dim sOptInfo As String
        Try
            iCurrentLine = GetSelectedLine_dbResult(DataGrid)

            sFileName = GetStringFromDataGrid(DataGrid, iCurrentLine, 22)
            sDaimonID = GetStringFromDataGrid(DataGrid, iCurrentLine, pv_ciColumnDaimonID)
            ' CInt throws if the FileID cell is not numeric; the Catch then reports it and the
            ' method returns False.
            iFileID = CInt(GetStringFromDataGrid(DataGrid, iCurrentLine, pv_iColumnFileID))
            iYear = GetYearByFileName(sFileName)
            ' The year taken from the file name splits the work into routes for 2004 and later and
            ' for earlier years, with bZenmon choosing the route inside each.
            If 2004 <= iYear Then
                '2004年度以降は、問題の所にある場合のみページナビゲーター設定可能
                If bZenmon Then
                    '2004年以降は、小問を開いた場合でも、最初の小問の入口にナビゲーター設定
                    '小問を開いて、ナビゲーターを表示している時に全問表示した場合は、該当のページにナビゲーターを表示
                    sYearInfo = VB.Left(sFileName, sFileName.Length - 1) + "0" + vbCrLf
                    ' The header passed to DispWpFile_C has three lines: the file name with its
                    ' last character replaced by 0 (ABC3 becomes ABC0), then the year, subject
                    ' name and column 24 joined by full-width spaces, then a blank line. An empty
                    ' file name makes VB.Left throw, which is caught below.
                    sYearInfo = sYearInfo + iYear.ToString + "年" + "　" + strctMySubject.sSubjectNameJP + "　" + GetStringFromDataGrid(DataGrid, iCurrentLine, 24) + vbCrLf
                    sYearInfo = sYearInfo + vbCrLf
                    '2004年以降は、常にフォルダーの中で判断
                    bRet = DispWpFile_C(sFileName, iYear, sYearInfo, bExistCheck)
                Else
                    ' Column 23 is read only on this route and is used only by DispWpFile_A2004.
                    sOptInfo = GetStringFromDataGrid(DataGrid, iCurrentLine, 23)
                    ' An existence check goes to DispWpFile_A, while an actual open goes to
                    ' DispWpFile_A2004 with the column 23 text.
                    If bExistCheck Then
                        '2004年以降は、常にフォルダーの中で判断
                        bRet = DispWpFile_A(sFileName, iYear, bExistCheck, bJumpAns)
                    Else
                        '2004年以降は、常にフォルダーの中で判断
                        bRet = DispWpFile_A2004(sFileName, iYear, bJumpAns, sOptInfo)
                    End If
                End If
            Else
                If bZenmon Then
                    '2003年以前は、小問を開いた場合でも、全問を開く
                    bRet = DispWpFile_A(sFileName, iYear, bExistCheck, bJumpAns)
                Else
                    '2003年以前は、小問を開いた場合は、小問のみ
                    sYearInfo = sFileName + vbCrLf
                    ' Unlike the 2004-and-later header, this one keeps the file name unchanged on
                    ' its first line.
                    sYearInfo = sYearInfo + iYear.ToString + "年" + "　" + strctMySubject.sSubjectNameJP + "　" + GetStringFromDataGrid(DataGrid, iCurrentLine, 24) + vbCrLf
                    sYearInfo = sYearInfo + vbCrLf

                    ' Only this route passes the DaimonID column value on, to DispWpFile_B.
                    bRet = DispWpFile_B(sFileName, iYear, sDaimonID, sYearInfo, bExistCheck, bJumpAns)
                End If
            End If
            bOK = bRet
        Catch exc As Exception
            Windows.Forms.Cursor.Current = cur
            MessageBox.Show("(DispWpFile)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
            bOK = False
        End Try
        Windows.Forms.Cursor.Current = cur
        ' The opened-document dialog appears only after a successful real open, never for an
        ' existence check or a failure.
        If bOK And Not bExistCheck Then
            Call ShowDialogDocOpened()
        End If
        Return bOK
    End Function
    '----------------------------------------------------------------------------------------------------
    '過去問Wordファイルをラインナンバーにより表示する
    '----------------------------------------------------------------------------------------------------
    Private Function DispWpFileWithLine(ByVal bZenmon As Boolean, ByRef DataGrid As clsDataGridEx, ByVal iLineNum As Integer, Optional ByVal bExistCheck As Boolean = False) As Boolean
        'Wordファイルを表示する
        '-----------------------------------------------------
        Dim bRet As Boolean
        Dim bOK As Boolean = True
        Dim iFileID As Integer
        Dim sDaimonID As String
        Dim iYear As Integer
        Dim sYearInfo As String
        Dim cur As Cursor
        Dim sFileName As String

        cur = Cursor.Current
        Cursor.Current = Cursors.WaitCursor
        Try
            ' The row comes from iLineNum rather than from the grid's current selection, so a
            ' caller can target any row. Errors from reading that row are caught below and return
            ' False.
            sFileName = GetStringFromDataGrid(DataGrid, iLineNum, 22)

            sDaimonID = GetStringFromDataGrid(DataGrid, iLineNum, pv_ciColumnDaimonID)
            iFileID = CInt(GetStringFromDataGrid(DataGrid, iLineNum, pv_iColumnFileID))
            iYear = GetYearByFileName(sFileName)
            ' Same year split as DispWpFile, with two differences: bJumpAns is always False, and
            ' the 2004-and-later route without bZenmon uses DispWpFile_A, so column 23 is never
            ' read.
            If iYear >= 2004 Then
                If bZenmon Then
                    '小問を開いた場合でも、最初の小問を開いてここに来ている
                    'また、その場合は全文のフォルダーで存在チェックを行うのではない
                    sYearInfo = VB.Left(sFileName, sFileName.Length - 1) + "0" + vbCrLf
                    sYearInfo = sYearInfo + iYear.ToString + "年" + "　" + strctMySubject.sSubjectNameJP + "　" + GetStringFromDataGrid(DataGrid, iLineNum, 24) + vbCrLf
                    sYearInfo = sYearInfo + vbCrLf
                    'このプロシージャーを呼んでいる所では常に小問から呼んでいる
                    bRet = DispWpFile_C(sFileName, iYear, sYearInfo, bExistCheck)
                Else
                    bRet = DispWpFile_A(sFileName, iYear, bExistCheck, False)
                End If
            Else
                If bZenmon Then
                    '小問を開いた場合でも、全問を開く
                    bRet = DispWpFile_A(sFileName, iYear, bExistCheck, False)
                Else
                    '小問を開いた場合は、小問のみ
                    sYearInfo = sFileName + vbCrLf
                    sYearInfo = sYearInfo + iYear.ToString + "年" + "　" + strctMySubject.sSubjectNameJP + "　" + GetStringFromDataGrid(DataGrid, iLineNum, 24) + vbCrLf
                    sYearInfo = sYearInfo + vbCrLf

                    bRet = DispWpFile_B(sFileName, iYear, sDaimonID, sYearInfo, bExistCheck, False)
                End If
            End If
            bOK = bRet
        Catch exc As Exception
            Windows.Forms.Cursor.Current = cur
            MessageBox.Show("(DispWpFileWithLine)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
            bOK = False
        End Try
        ' Unlike DispWpFile, this method never shows ShowDialogDocOpened; it only restores the
        ' cursor and returns the result.
        Windows.Forms.Cursor.Current = cur
        Return bOK
    End Function
End Class
