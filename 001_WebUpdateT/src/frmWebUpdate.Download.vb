' Builds the list of downloadable updates and then runs the download. SetFlg_ForUpdate and
' SetFlg_ForAdd mark entries in strctWebUpdate whose files are newer than, or absent from, the
' update log in strctUpdateLog, filtered by the per-year switches that ChkYear reads.
' DspEnableUpdateData reloads the NoLoad table through SetUnLoad, turns the marked entries into a
' twelve-column table and binds it to dgWebUpdate. btnDownLoad_Click reads that bound table back
' by column index, rewrites NoLoad from the unchecked rows, downloads each checked row's file into
' pv_sWorkDir, moves it on and records it with AddUpdateLog. btnStop_Click only raises
' pv_bStopFlg, which the download loop polls between rows.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.IO
Imports System.Net
Imports System.ComponentModel
Imports System.Windows.Forms

Partial Public Class frmWebUpdate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Flags entries whose file already has a log row for the same XamYear but a newer web date,
    ''' provided ChkYear allows the entry's year. Names are compared case-insensitively and only the
    ''' first matching log row is compared. A run of consecutive entries with the same name is
    ''' judged once, by its first entry. Entries with no log row are left for SetFlg_ForAdd, and
    ''' flags are only ever set to True here, never cleared.
    ''' </summary>
    Private Sub SetFlg_ForUpdate()
        Dim i As Integer
        Dim j As Integer
        Dim sFileName As String = ""

        Try
            ' With no log rows nothing is flagged, not even the "-" entries.
            If pv_iUpdatelogNum = 0 Then Exit Sub

            For i = 0 To UBound(strctWebUpdate)
                ' Entries named "-" are flagged unconditionally; they carry no file, and the
                ' download loop later skips any URL ending in "-".
                If Trim(strctWebUpdate(i).sFileName) = "-" Then
                    '所見文処理フラグ対応
                    strctWebUpdate(i).bFlg = True
                Else
                    ' sFileName holds the last name handled, lowercased, so an entry repeating the
                    ' previous name is skipped; e.g. entries a.mdb, A.MDB, b.mdb evaluate only the
                    ' first and third. "-" entries do not update it.
                    If sFileName <> strctWebUpdate(i).sFileName.ToLower Then
                        For j = 0 To UBound(strctUpdateLog)
                            If strctWebUpdate(i).iXamYear = strctUpdateLog(j).iXamYear And
                               strctWebUpdate(i).sFileName.ToLower = strctUpdateLog(j).sFileName.ToLower Then
                                ' A same or older web date means the installed copy is current;
                                ' e.g. web 2017/04/01 against log 2017/04/01 is not flagged.
                                If strctWebUpdate(i).dDate <= strctUpdateLog(j).dDate Then
                                    Exit For
                                Else
                                    If ChkYear(strctWebUpdate(i).iYear) = True Then
                                        strctWebUpdate(i).bFlg = True
                                    End If
                                    Exit For
                                End If
                            End If
                        Next j
                        sFileName = strctWebUpdate(i).sFileName.ToLower
                    End If
                End If

            Next i

        Catch ex As Exception
            MessageBox.Show("(SetFlg_ForUpdate)エラー番号：" & Err.Number & vbNewLine & Err.Description, pb_csMsgTitle_01)
        End Try
    End Sub

    ''' <summary>
    ''' Flags entries whose XamYear and file name (case-insensitive) do not appear in the update log
    ''' at all, subject to ChkYear and with the same skipping of consecutive repeated names as
    ''' SetFlg_ForUpdate. When pv_iUpdatelogNum is 0 the log is not scanned, so every entry of an
    ''' enabled year is flagged.
    ''' </summary>
    Private Sub SetFlg_ForAdd()
        Dim i As Integer
        Dim j As Integer
        Dim bFlg As Boolean
        Dim sFileName As String = ""

        Try
            For i = 0 To UBound(strctWebUpdate)

                If Trim(strctWebUpdate(i).sFileName) = "-" Then
                    '所見文処理フラグ対応
                    strctWebUpdate(i).bFlg = True
                Else

                    If sFileName <> strctWebUpdate(i).sFileName.ToLower Then
                        ' bFlg here means "found in the log"; it is reset for each new name so an
                        ' earlier match does not carry over.
                        bFlg = False
                        If pv_iUpdatelogNum > 0 Then
                            For j = 0 To UBound(strctUpdateLog)
                                If strctWebUpdate(i).iXamYear = strctUpdateLog(j).iXamYear And
                                   strctWebUpdate(i).sFileName.ToLower = strctUpdateLog(j).sFileName.ToLower Then
                                    bFlg = True
                                    Exit For
                                End If
                            Next j
                        End If
                        If bFlg = False Then
                            If ChkYear(strctWebUpdate(i).iYear) = True Then
                                strctWebUpdate(i).bFlg = True
                            End If
                        End If
                        sFileName = strctWebUpdate(i).sFileName.ToLower
                    End If
                End If
            Next i

        Catch ex As Exception
            MessageBox.Show("(SetFlg_ForAdd)エラー番号：" & Err.Number & vbNewLine & Err.Description, pb_csMsgTitle_01)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the switch in pv_strctEnabled for the years 2000 to 2017; any other year, including
    ''' 0, falls through to False, so entries of unlisted years are never flagged.
    ''' </summary>
    Private Function ChkYear(iYear As Integer) As Boolean
        Dim bFlg As Boolean = False

        Select Case iYear

            Case Is = 2017
                bFlg = pv_strctEnabled.b2017

            Case Is = 2016
                bFlg = pv_strctEnabled.b2016

            Case Is = 2015
                bFlg = pv_strctEnabled.b2015

            Case Is = 2014
                bFlg = pv_strctEnabled.b2014

            Case Is = 2013
                bFlg = pv_strctEnabled.b2013

            Case Is = 2012
                bFlg = pv_strctEnabled.b2012

            Case Is = 2011
                bFlg = pv_strctEnabled.b2011

            Case Is = 2010
                bFlg = pv_strctEnabled.b2010

            Case Is = 2009
                bFlg = pv_strctEnabled.b2009

            Case Is = 2008
                bFlg = pv_strctEnabled.b2008

            Case Is = 2007
                bFlg = pv_strctEnabled.b2007

            Case Is = 2006
                bFlg = pv_strctEnabled.b2006

            Case Is = 2005
                bFlg = pv_strctEnabled.b2005

            Case Is = 2004
                bFlg = pv_strctEnabled.b2004

            Case Is = 2003
                bFlg = pv_strctEnabled.b2003

            Case Is = 2002
                bFlg = pv_strctEnabled.b2002

            Case Is = 2001
                bFlg = pv_strctEnabled.b2001

            Case Is = 2000
                bFlg = pv_strctEnabled.b2000
        End Select

        Return bFlg
    End Function

    '表示対象のアップデートデータセットを作成します。
    Private Sub DspEnableUpdateData()

        ' The grid source is rebuilt from scratch on each call: NoLoad is reread first, then only
        ' entries already flagged by the SetFlg routines become rows, so unflagged entries never
        ' appear.
        Dim DS_SourceData As New DataSet(pv_csDS_WebUpdate)
        Dim DT_temp As DataTable
        Dim i As Integer

        Try
            SetUnLoad()
            ' The table name added here is the DataMember passed to SetDataBinding, which
            ' btnDownLoad_Click uses to fetch the table back.
            DT_temp = DS_SourceData.Tables.Add(pv_csDT_WebUpdate)

            'DataTableにカラム名を設定
            DT_temp.Columns.Add(pv_sTbl1MappingName(0), Type.GetType("System.String"))
            ' Column order matters: btnDownLoad_Click reads cells by index (0 priority text, 1
            ' check flag, 4 file name, 5 text, 6 path, 7 ID, 8 date, 9 XamYear, 10 version, 11
            ' release), so reordering these Adds breaks it.
            DT_temp.Columns.Add(pv_sTbl1MappingName(1), Type.GetType("System.Boolean"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(2), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(3), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(4), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(5), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(6), Type.GetType("System.String"))

            DT_temp.Columns.Add(pv_sTbl1MappingName(7), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(8), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(9), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(10), Type.GetType("System.String"))
            DT_temp.Columns.Add(pv_sTbl1MappingName(11), Type.GetType("System.String"))

            For i = 0 To UBound(strctWebUpdate)
                If strctWebUpdate(i).bFlg = True Then
                    '使用者がダウンロードしていないもの。
                    If Load_or_UnLoad(strctWebUpdate(i).iXamYear, strctWebUpdate(i).iID) = False Then
                        ' A flagged entry for which Load_or_UnLoad returns False still gets a row
                        ' below, but unchecked.
                        strctWebUpdate(i).bFlg = False
                    End If

                    '優先度　１～４のみ　データの設定
                    If 1 <= strctWebUpdate(i).iPriority And strctWebUpdate(i).iPriority <= 4 Then
                        ' Only priorities 1 to 4 are shown; the priority becomes text through
                        ' pb_sPriorityText at index priority-1, e.g. priority 3 uses element 2,
                        ' and btnDownLoad_Click reverses this lookup. The ID goes into both
                        ' columns 2 and 7, the download code reads column 7, and the date is
                        ' stored as yyyy/MM/dd text.
                        With DT_temp.Rows
                            .Add(pb_sPriorityText(strctWebUpdate(i).iPriority - 1), strctWebUpdate(i).bFlg,
                                strctWebUpdate(i).iID, strctWebUpdate(i).iYear, strctWebUpdate(i).sFileName,
                                strctWebUpdate(i).sText, strctWebUpdate(i).sPath, strctWebUpdate(i).iID,
                                Format(strctWebUpdate(i).dDate, "yyyy/MM/dd"), strctWebUpdate(i).iXamYear,
                                strctWebUpdate(i).iVersion, strctWebUpdate(i).iRelease
                                 )
                        End With
                    End If
                End If
            Next i

            'DataGridにデータ設定
            dgWebUpdate.SetDataBinding(DS_SourceData, pv_csDT_WebUpdate)

        Catch ex As Exception
            MessageBox.Show("(DspEnableUpdateData)エラー番号：" & Err.Number & vbNewLine & Err.Description, pb_csMsgTitle_01)
        End Try
    End Sub

    ''' <summary>
    ''' Moves focus onto txtDummy and processes pending messages so focus is off the grid and
    ''' buttons before the calling handler carries on.
    ''' </summary>
    Private Sub DelFocus()
        txtDummy.Focus()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the whole download: check that something is selected, rewrite NoLoad from the unchecked
    ''' rows, then walk the checked rows from last to first, downloading, moving and logging each
    ''' file. A download or log-write failure ends the run through the outer Catch; a failed move is
    ''' only counted and the loop goes on.
    ''' </summary>
    Private Sub btnDownLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownLoad.Click
        Dim i As Integer  'カウンタ
        Dim j As Integer  ''OKのファイル数
        Dim k As Integer  '実行するファイル数
        Dim nYesNo As Integer
        Dim sFileName As String = ""
        Dim sResponse As String
        Dim sFullDLFileName As String
        Dim strctLog As UPDATE_LOG
        Dim ds As DataSet
        Dim dt As DataTable
        Dim iNumofFlg As Integer  'ダウンロード対象数

        Try
            ' The bound DataSet and table are read straight from the grid, so this relies on
            ' DspEnableUpdateData having bound it.
            ds = dgWebUpdate.DataSource
            dt = ds.Tables(dgWebUpdate.DataMember)

            Call DelFocus()

            Cursor = Cursors.WaitCursor
            If pv_bSilentMode = True Then
                ' In silent mode the Download button is swapped for Stop unless pv_sUpdateFile
                ' starts with "001"; outside silent mode the grid is locked so checks cannot
                ' change mid-run.
                If pv_sUpdateFile.Substring(0, 3) <> "001" Then
                    btnDownLoad.Visible = False
                    btnStop.Visible = True
                End If
            Else
                dgWebUpdate.Enabled = False
            End If

            btnHistory.Enabled = False
            btnDownLoad.Enabled = False
            btnStop.Enabled = True
            btnClose.Enabled = False

            k = GetMaxRow(dgWebUpdate)

            ProgressBar1.Minimum = 0
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = k

            iNumofFlg = 0
            For i = 0 To k - 1
                If dt.Rows(i)(1) = True And 7 < Trim(" " & dt.Rows(i)(6)).Length Then
                    iNumofFlg = iNumofFlg + 1
                    Exit For
                End If

            Next i

            ' Nothing to download: every control is restored and NoLoad is left untouched.
            If iNumofFlg = 0 Then
                Cursor = Cursors.Default
                If pv_bSilentMode = False Then
                    MessageBox.Show(pv_csMsg_04, pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If

                dgWebUpdate.Enabled = True
                btnHistory.Enabled = True
                btnDownLoad.Enabled = True
                btnStop.Enabled = False
                btnClose.Enabled = True
                Exit Sub
            End If

            '既存のNoLoadテーブル内レコードを全て削除
            sResponse = DelNoLoad()
            ' If NoLoad cannot be cleared the run stops before any download, with controls
            ' restored.
            If sResponse <> "" Then
                Cursor = Cursors.Default
                If pv_bSilentMode = False Then
                    MessageBox.Show(sResponse)
                End If
                dgWebUpdate.Enabled = True
                btnHistory.Enabled = True
                btnDownLoad.Enabled = True
                btnStop.Enabled = False
                btnClose.Enabled = True
                Exit Sub
            End If
            ' Every unchecked row is recorded in NoLoad by XamYear (column 9) and ID (column 7);
            ' SetUnLoad reads these back into strctUnLoadTag the next time the list is built.
            For i = 0 To k - 1
                If dt.Rows(i)(1) <> True Then
                    'NoLoadテーブルにレコードを追加
                    sResponse = AddNoLoad(dt.Rows(i)(9), dt.Rows(i)(7)) ' iNendo(拡張２０１０年),NoLoad, IDをNoLoadに設定。
                    If sResponse <> "" Then
                        Cursor = Cursors.Default
                        If pv_bSilentMode = False Then
                            MessageBox.Show(sResponse)
                        End If
                        dgWebUpdate.Enabled = True
                        btnHistory.Enabled = True
                        btnDownLoad.Enabled = True
                        btnStop.Enabled = False
                        btnClose.Enabled = True
                        Exit Sub
                    End If
                End If
            Next i

            ' j and nTotalDoneCount both count successful files and nTotalErrCount counts failed
            ' moves. The stop flag is cleared so a press from an earlier run does not cancel this
            ' one.
            j = 0  'OKカウンタクリア
            nTotalDoneCount = 0
            nTotalErrCount = 0
            pv_bStopFlg = False

            ' Rows run from last to first. The stop flag is polled at the start of each row and
            ' can only change during the DoEvents at the end of the previous row; a stop leaves
            ' Download disabled, and files already done stay logged.
            For i = k - 1 To 0 Step -1
                If pv_bStopFlg = True Then
                    Cursor = Cursors.Default
                    MessageBox.Show("アップデートを中止します。", pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ProgressBar1.Value = 0
                    btnHistory.Enabled = True
                    btnStop.Enabled = False
                    btnClose.Enabled = True
                    dgWebUpdate.Enabled = True
                    Exit Sub
                End If

                If dt.Rows(i)(1) = True Then  'ﾁｪｯｸｸﾘｯｸON
                    ' Only rows for the current year pv_clNendo are redirected from /Update/ to
                    ' /Test/ in test mode; other years always use the path as given.
                    If dt.Rows(i)(9) = pv_clNendo Then  '年度（拡張：２０１７、年度を含む）↑
                        sFullDLFileName = IIf(pv_bIsTestMode, Replace(CStr(dt.Rows(i)(6)), "/Update/", "/Test/"), dt.Rows(i)(6)) & IsAppendSeparator(dt.Rows(i)(6)) & dt.Rows(i)(4)
                    Else
                        sFullDLFileName = dt.Rows(i)(6) & IsAppendSeparator(dt.Rows(i)(6)) & dt.Rows(i)(4)
                    End If

                    '一旦ﾀﾞｳﾝﾛｰﾄﾞして移動させることにした
                    'まず、テンポラリフォルダからファイルを削除
                    If Dir(pv_sWorkDir & dt.Rows(i)(4), FileAttribute.Normal) <> "" Then
                        ' Attributes are reset first because File.Delete throws on a read-only
                        ' file; the stale copy is removed so the download writes a fresh one.
                        IO.File.SetAttributes(pv_sWorkDir & dt.Rows(i)(4), IO.FileAttributes.Normal)
                        IO.File.Delete(pv_sWorkDir & dt.Rows(i)(4))
                    End If


                    ' A URL ending in "-" (the "-" entries) is not downloaded, moved, logged or
                    ' counted.
                    If Strings.Right(sFullDLFileName, 1) <> "-" Then
                        'ネットから直接ダウンロードする処理
                        Try
                            webClient.DownloadFile(sFullDLFileName, pv_sWorkDir & dt.Rows(i)(4))
                        Catch ex As Exception
                            ' A download failure fills the progress bar, builds the message
                            ' (adding a pointer to the history if j files already succeeded),
                            ' disables Stop and rethrows to the outer Catch, ending the run.
                            ProgressBar1.Value = ProgressBar1.Maximum
                            sResponse = "アップデートに失敗しました。Xam2017がインストールされたドライブを確認してください。" & vbNewLine & vbNewLine & "エラーの詳細：" & vbNewLine & vbNewLine & "「" & dt.Rows(i)(4) & "」のダウンロードに失敗。"
                            If j > 0 Then
                                sResponse = sResponse & vbNewLine & vbNewLine & "アップデートに成功したファイルについては履歴を確認してください。"
                            End If
                            btnStop.Enabled = False ' StopボタンをDisabledにして、エラーが発生したものについてはStopできなくする
                            Throw New System.Exception(sResponse)
                        End Try

                        'そして、テンポラリフォルダから該当フォルダにファイルを移動
                        sResponse = MoveDocumentFiles()
                        ' MoveDocumentFiles returns an empty string on success; a failure is only
                        ' counted and the loop continues with the next row.
                        If sResponse <> "" Then
                            nTotalErrCount = nTotalErrCount + 1

                        Else
                            '正常移動　＞　アップデートログ生成
                            'Update履歴ログへの追加
                            With strctLog
                                ' The log entry is built from the grid row, so it records what was
                                ' displayed rather than reading strctWebUpdate.
                                .iXamYear = dt.Rows(i)(9)
                                .iVersion = dt.Rows(i)(10)
                                .iRelease = dt.Rows(i)(11)
                                .iID = dt.Rows(i)(7)
                                .dDate = "#" & dt.Rows(i)(8) & "#"
                                .sFileName = dt.Rows(i)(4)
                                .sText = dt.Rows(i)(5)
                                ' Reverses the priority text mapping: the index of the matching
                                ' pb_sPriorityText element plus one; e.g. the text at index 0
                                ' gives priority 1.
                                For nYesNo = LBound(pb_sPriorityText) To UBound(pb_sPriorityText)
                                    If pb_sPriorityText(nYesNo) = dt.Rows(i)(0) Then
                                        .iPriority = nYesNo + 1
                                        Exit For
                                    End If
                                Next
                            End With

                            ' A log-write failure ends the run through the outer Catch even though
                            ' this file has already been moved.
                            sResponse = AddUpdateLog(strctLog)
                            If sResponse <> "" Then
                                'エラー処理
                                ProgressBar1.Value = ProgressBar1.Maximum
                                Cursor = Cursors.Default
                                Throw New System.Exception(sResponse)
                            End If
                            j = j + 1  'OKカウンタ＋１
                            nTotalDoneCount = nTotalDoneCount + 1
                        End If
                    End If
                End If

                ' Progress counts rows done from the end: with k = 5, row i = 4 gives 1 and row 0
                ' gives 5, the maximum. DoEvents keeps the form responsive and lets a Stop click
                ' set pv_bStopFlg.
                ProgressBar1.Value = k - i
                System.Windows.Forms.Application.DoEvents()
            Next i
            ProgressBar1.Value = ProgressBar1.Maximum

            Cursor = Cursors.Default

            ' With failed moves both counts are shown; otherwise j, equal to nTotalDoneCount here,
            ' is reported.
            If nTotalErrCount > 0 Then
                MessageBox.Show(nTotalDoneCount & "個のファイルをダウンロードしましたが、" & vbNewLine & nTotalErrCount & "個のファイルのダウンロードに失敗しました。", pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(j & "個のファイルをダウンロードしました。", pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            btnHistory.Enabled = True
            ' After a completed run Download stays disabled, and the list is reset through
            ' InitTable and Del_AllWork below.
            btnDownLoad.Enabled = False
            btnStop.Enabled = False
            btnClose.Enabled = True

            dgWebUpdate.Enabled = True
            ProgressBar1.Value = 0

            Cursor = Cursors.WaitCursor

            '再計算　-OKボタン押下後の画面再計算-
            'チェックボックスをON、取込完了リストはなし
            sResponse = InitTable()  'テーブルの値を初期化
            Del_AllWork()
            Cursor = Cursors.Default

        Catch ex As Exception
            ' Reached from a failed download or log write, using the message built there, or from
            ' any other exception; the grid and Download are left disabled.
            Cursor = Cursors.Default
            MessageBox.Show(ex.Message, pb_csMsgTitle_01)
            btnHistory.Enabled = True
            btnDownLoad.Enabled = False
            btnStop.Enabled = False
            btnClose.Enabled = True

            dgWebUpdate.Enabled = False

        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Call DelFocus()

        pv_bStopFlg = True

    End Sub

    ''' <summary>
    ''' Appends one row to WebUpdateLog in the Jet database at pv_sLogFillName and returns "" on
    ''' success or "number:description" on failure. The insert names no columns, so values must
    ''' follow the table's column order: XamYear, ID, date, file name, write time, text, priority,
    ''' version, release.
    ''' </summary>
    Private Function AddUpdateLog(strctLog As UPDATE_LOG) As String
        'UpdateLogへの追記
        Dim sSQL As String
        Dim sErrMsg As String
        Dim sText As String
        Dim cn As New OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand

        Try

            sSQL = "INSERT INTO WebUpdateLog"
            sSQL = sSQL & " VALUES ("
            sSQL = sSQL & strctLog.iXamYear & ","  ''ファイル　NO
            sSQL = sSQL & strctLog.iID & ","
            ' Dates are written as Jet date literals between # signs, and the current time is
            ' stamped as the write time.
            sSQL = sSQL & "#" & strctLog.dDate.ToString("yyyy/MM/dd") & "#,"
            ' OleDb parameters are positional: the first ? takes the file name and the second the
            ' text, so the AddWithValue calls below must stay in that order; their names play no
            ' part in matching.
            sSQL = sSQL & "?,"
            sSQL = sSQL & "#" & Now.ToString("yyyy/MM/dd HH:mm:ss") & "#,"


            ' Text is cut to 255 characters and then trimmed; e.g. 300 characters become the first
            ' 255 minus any trailing spaces.
            If strctLog.sText.Length > 255 Then
                sText = Trim(Strings.Left(strctLog.sText, 255))
            Else
                sText = Trim(strctLog.sText)
            End If
            sSQL = sSQL & "?,"

            sSQL = sSQL & strctLog.iPriority & ","  ''　優先順位
            sSQL = sSQL & strctLog.iVersion & ","  ''　県Ver.
            sSQL = sSQL & strctLog.iRelease & ")"  ''　市Ver.

            cn.ConnectionString =
                "Provider=Microsoft.Jet.OLEDB.4.0;" &
                "Data Source=" & pv_sLogFillName & ";" &
                "Persist Security Info=False"

            cn.Open()
            cmd = New OleDb.OleDbCommand(sSQL, cn)
            ' If() substitutes an empty string when sFileName is Nothing.
            cmd.Parameters.AddWithValue("@sFileName", If(strctLog.sFileName, ""))
            cmd.Parameters.AddWithValue("@sText", sText)
            cmd.ExecuteNonQuery()
            cn.Close()

            Return ""

        Catch ex As Exception
            sErrMsg = Err.Number & ":" & Err.Description

            ' Close is also called here so a connection opened before the failure is released.
            cn.Close()

            Return sErrMsg

        End Try

    End Function

    ''' <summary>
    ''' Inserts one (Nendo, ID) row into NoLoad. A failure of the insert itself is swallowed and
    ''' still returns "", so a rejected row does not stop the download; only errors such as failing
    ''' to open the database come back as "number:description".
    ''' </summary>
    Private Function AddNoLoad(iYear As Integer, iID As Integer) As String
        'Update未購入テーブルへの追記

        Dim sSQL As String
        Dim sErrMsg As String
        Dim cn As New OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand

        Try
            sSQL = "INSERT INTO NoLoad"
            sSQL = sSQL & " (Nendo,ID)"
            sSQL = sSQL & " VALUES ("
            sSQL = sSQL & iYear & ","  '年度
            sSQL = sSQL & iID & ")"  ''　ID

            cn.ConnectionString =
                "Provider=Microsoft.Jet.OLEDB.4.0;" &
                "Data Source=" & pv_sLogFillName & ";" &
                "Persist Security Info=False"

            cn.Open()
            Try
                cmd = New OleDb.OleDbCommand(sSQL, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                '複数のユーザが同時にダウンロードした可能性があるので、エラーをクリアしてそのまま進む
            End Try
            cn.Close()

            Return ""

        Catch ex As Exception
            sErrMsg = Err.Number & ":" & Err.Description

            cn.Close()

            Return sErrMsg

        End Try

    End Function

    ''' <summary>
    ''' Deletes every NoLoad row with the same error handling as AddNoLoad: a failed DELETE is
    ''' ignored and only connection errors are returned. It runs before the AddNoLoad calls so the
    ''' table ends up holding only the current selection.
    ''' </summary>
    Private Function DelNoLoad() As String
        'Update未購入テーブルの全レコード削除

        Dim sSQL As String
        Dim sErrMsg As String
        Dim cn As New OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand

        Try

            sSQL = "DELETE FROM NoLoad"

            cn.ConnectionString =
                "Provider=Microsoft.Jet.OLEDB.4.0;" &
                "Data Source=" & pv_sLogFillName & ";" &
                "Persist Security Info=False"

            cn.Open()
            Try
                cmd = New OleDb.OleDbCommand(sSQL, cn)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                '複数のユーザが同時にダウンロードした可能性があるので、エラーをクリアしてそのまま進む
            End Try
            cn.Close()

            Return ""

        Catch ex As Exception
            sErrMsg = Err.Number & ":" & Err.Description

            cn.Close()

            Return sErrMsg

        End Try

    End Function

    ''' <summary>
    ''' Reads NoLoad into strctUnLoadTag, one element per row, with XamYear taken from Nendo. The
    ''' adapter opens and closes the connection itself. With no rows, ReDim to -1 leaves an empty
    ''' array; an error before the ReDim shows a message and leaves the previous array in place.
    ''' </summary>
    Private Sub SetUnLoad()
        'Update未購入テーブル情報を配列にセット
        Dim dr As DataRow
        Dim i As Integer

        Dim cn As New OleDb.OleDbConnection
        Dim ds As New DataSet("DS_RESULT")
        Dim dt As DataTable
        Dim da As OleDb.OleDbDataAdapter
        Dim sSQL As String
        Dim cnt As Integer

        Try
            sSQL = "SELECT Nendo, ID FROM NoLoad"

            cn.ConnectionString =
                "Provider=Microsoft.Jet.OLEDB.4.0;" &
                "Data Source=" & pv_sLogFillName & ";" &
                "Persist Security Info=False"
            da = New OleDb.OleDbDataAdapter(sSQL, cn)
            da.Fill(ds, pv_csDT_NoLoad)
            dt = ds.Tables(pv_csDT_NoLoad)

            cnt = dt.Rows.Count
            ReDim strctUnLoadTag(cnt - 1)
            For i = 0 To cnt - 1
                dr = dt.Rows(i)
                strctUnLoadTag(i).iXamYear = dr.Item(0)
                strctUnLoadTag(i).iID = dr.Item(1)
            Next i

            cn.Close()

        Catch ex As System.Exception
            MsgBox(Err.Number & ":" & Err.Description)
        End Try

    End Sub

End Class
