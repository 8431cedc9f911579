' Fills a history record with a question's attached details and its test log data from an OLE DB
' database, and handles the main form's option dialog, result grid navigation, help page and
' free-word search triggers. GetHistoryETC_Info runs two queries in turn on one connection object.
' It writes each returned column into the passed HISTORYINDEX, and blanks those fields when a
' query finds no row. The four navigation handlers share one pattern: call DelFocus, unselect the
' row that GetSelectedLine_dbResult reports, then move dgResult's current row within the table
' bounds. MenuTOption_Click starts a new instance with a REBOOT command line when
' pb_bChangeConfigFlag is set after the option dialog closes.
Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Failures never propagate as exceptions: the caller must test the returned string, and any
    ''' fields written before the failure keep their new values.
    ''' </summary>
    Private Function GetHistoryETC_Info(ByRef strctHis As HISTORYINDEX) As String

        Dim strReturn As String = ""
        '========================================================================================
        '機能：問題の付属情報と履歴情報を取得する
        '引数：strctHis   履歴情報     R/W
        '戻値：エラーメッセージ。"" = 正常終了。
        '変更：20090911：SQL文を作り変えた。クエリ内で文字列に替えていた部分をSELECT文内に移動してもらった。
        '========================================================================================

        '変数定義
        Dim odbConn As New OleDbConnection
        ' Both query results go into this one DataSet under separate table names, t_MainIndex_TV
        ' and t_TestLogIndex.
        Dim ds_TV As New DataSet("DS_RESULT_TV")
        Dim olddCursol As Cursor

        Dim r_oDR As DataRow
        Dim r_oDS As DataSet
        Dim r_oDT As DataTable
        Dim r_iNum As Integer
        Dim wk_iCnt As Integer

        ' The cursor is saved so that both the success path and the Catch path can restore it, and
        ' DoEvents lets the wait cursor appear before the blocking queries run.
        olddCursol = System.Windows.Forms.Cursor.Current
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()


        Try
            '----------------------------------------
            '基本情報はMainIndexから得る
            '----------------------------------------
            ReDim Preserve strctHis.sBunrui(7)
            ReDim Preserve strctHis.sBunruiNew(7)

            'SELECT文の生成
            Dim strSQL As String = ""
            ' The column order matters because the row is read by index: 0 is FileID, 1 to 8 are
            ' the bunruiName columns, 9 and 10 are the two ExistName columns, 11 is NanidoName, 12
            ' is KaihouName, 13 is DaimonID, 14 is CommonNo and 15 is NyushiInfo. Inserting a
            ' column shifts every later index.
            strSQL = "SELECT MainIndex.FileID,"
            strSQL += "BunruiIndex.bunruiName,"
            strSQL += "BunruiIndex_1.bunruiName,"
            strSQL += "BunruiIndex_2.bunruiName,"
            strSQL += "BunruiIndex_3.bunruiName,"
            strSQL += "BunruiIndex_4.bunruiName,"
            strSQL += "BunruiIndex_5.bunruiName,"
            strSQL += "BunruiIndex_6.bunruiName,"
            strSQL += "BunruiIndex_7.bunruiName,"
            strSQL += "ExistIndex.ExistName,"
            strSQL += "ExistIndex_1.ExistName,"
            strSQL += "NanidoIndex.NanidoName,"
            strSQL += "KaihouIndex.KaihouName,"
            strSQL += "MainIndex.DaimonID,"
            strSQL += "MainIndex.CommonNo,"
            strSQL += "FileIndex.NyushiInfo "
            strSQL += "FROM 検索結果表示用クエリ "
            strSQL += "WHERE MainIndex.DaimonNo=?"

            'DBへ接続
            odbConn.ConnectionString = CreateDBConnStr()

            'DataSet作成
            Dim adp_MainIndex_TV As New OleDbDataAdapter(strSQL, odbConn)
            ' OLE DB binds ? placeholders by position, not by the name given here. Appending an
            ' empty string turns a Nothing sDaimonNo into "".
            adp_MainIndex_TV.SelectCommand.Parameters.AddWithValue("DaimonNo", strctHis.sDaimonNo & "")
            adp_MainIndex_TV.Fill(ds_TV, "t_MainIndex_TV")
            r_oDT = ds_TV.Tables("t_MainIndex_TV")
            r_iNum = r_oDT.Rows.Count

            ' If several rows match the same DaimonNo, only the first is used.
            If r_iNum > 0 Then
                r_oDR = r_oDT.Rows(0)
                'FileID
                strctHis.sFileID = r_oDR(0) & ""

                '分類(中分類ー小分類)
                For wk_iCnt = 0 To 7
                    ' The offset of one skips FileID, so wk_iCnt = 7 reads column 8, the last
                    ' bunruiName. Appending "" turns a DBNull into an empty string instead of
                    ' throwing.
                    strctHis.sBunrui(wk_iCnt) = r_oDR(wk_iCnt + 1) & ""
                    strctHis.sBunruiNew(wk_iCnt) = ""
                Next

                'ストーリーの有無
                strctHis.sHenshu = r_oDR(9) & ""

                'ストーリーファイルの有無は 検索結果IndexのKaitouArrayにて判定する

                '解説の有無(IndexのKaitouArrayにて判定)
                strctHis.sKaitou = r_oDR(10) & ""

                '難易度
                strctHis.sNannido = r_oDR(11) & ""

                '制作方法
                strctHis.sHoshiki = r_oDR(12) & ""

                '通し問題№
                strctHis.iDaimonID = r_oDR(13) & ""

                strctHis.sCommonNo = r_oDR(14) & ""

                '入試情報
                strctHis.sNyushiInfo = r_oDR(15) & ""
            Else
                'FileID
                strctHis.sFileID = ""

                '分類(中分類ー小分類)
                For wk_iCnt = 0 To 7
                    strctHis.sBunrui(wk_iCnt) = ""
                    strctHis.sBunruiNew(wk_iCnt) = ""
                Next

                'ストーリーの有無
                strctHis.sHenshu = ""

                'ストーリーファイルの有無は 検索結果IndexのKaitouArrayにて判定する

                '解説の有無(IndexのKaitouArrayにて判定)
                strctHis.sKaitou = ""

                '難易度
                strctHis.sNannido = ""

                '制作方法
                strctHis.sHoshiki = ""

                '通し問題№
                strctHis.iDaimonID = 0
                strctHis.sCommonNo = ""

                '入試情報
                strctHis.sNyushiInfo = ""

            End If

            'DBのクローズ
            '（条件によってエラー発生時やリターン時にクローズされなくなるため）
            odbConn.Close()


            '----------------------------------------
            'DATAは日付、SETNAME、DAIMON№をキーとして検索する
            '----------------------------------------

            'SELECT文の生成
            strSQL = "SELECT TestMemo,"
            strSQL += "FindItems "
            strSQL += "FROM TestLogIndex "
            ' The date goes into the text as a #-delimited literal rather than a parameter, and
            ' LEFT(Date,10) compares only the first ten characters of the stored value, so the
            ' text form of dateDate decides whether a row matches.
            strSQL += "WHERE LEFT(Date,10)=#" & strctHis.dateDate & "# "
            strSQL += "AND SetName=? "
            strSQL += "AND DaimonNo=? "

            'DBへ接続
            odbConn.ConnectionString = CreateDBConnStr()

            'DataSet作成
            Dim adp_TestLogIndex_TV As New OleDbDataAdapter(strSQL, odbConn)
            ' These two parameters must be added in the same order as SetName=? and DaimonNo=?
            ' appear in the WHERE clause; swapping the lines would swap the bound values.
            adp_TestLogIndex_TV.SelectCommand.Parameters.AddWithValue("SetName", strctHis.sSetName & "")
            adp_TestLogIndex_TV.SelectCommand.Parameters.AddWithValue("DaimonNo", strctHis.sDaimonNo & "")
            adp_TestLogIndex_TV.Fill(ds_TV, "t_TestLogIndex")
            r_oDT = ds_TV.Tables("t_TestLogIndex")
            r_iNum = r_oDT.Rows.Count

            ' As with the first query, only the first matching log row is read.
            If r_iNum > 0 Then
                r_oDR = r_oDT.Rows(0)

                'Memo有無
                strctHis.sMemo = r_oDR(0) & ""

                'FindItems
                strctHis.sFindItems = r_oDR(1) & ""
            Else
                strctHis.sMemo = ""

                'FindItems
                strctHis.sFindItems = ""
            End If

            'DBのクローズ
            '（条件によってエラー発生時やリターン時にクローズされなくなるため）
            odbConn.Close()

            System.Windows.Forms.Cursor.Current = olddCursol
            ' Assigning to the function name sets the return value, here "" for success.
            GetHistoryETC_Info = strReturn

        Catch ex As System.Exception
            System.Windows.Forms.Cursor.Current = olddCursol
            ' Err still holds the caught exception here, so the caller gets a non-empty
            ' "number:message" string as the failure signal.
            GetHistoryETC_Info = Err.Number & ":" & Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Shows frmOption modally, then offers a restart only when pb_bChangeConfigFlag is True;
    ''' DefaultButton2 makes No the default answer.
    ''' </summary>
    Private Sub MenuTOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTOption.Click
        Dim r_oform As New frmOption
        r_oform.ShowDialog()

        ' Brings the main form back to the foreground after the modal dialog closes.
        Activate()

        '検索対象年度が変更された場合、初めからやり直す　20090921 追加
        If pb_bChangeConfigFlag = True Then
            If MsgBoxResult.Yes = MsgBox("検索対象年度を反映するにはプログラムを一旦終了する必要があります。" & vbCrLf & _
                    "今すぐ終了してプログラムを再起動しますか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "確認") Then
                Dim args() As String
                Dim cmd As String
                Dim iNxt As Integer
                args = Environment.GetCommandLineArgs

                'コマンドライン生成
                cmd = "REBOOT"
                ' Index 0 of GetCommandLineArgs is the executable path, so copying starts at index
                ' 1. Any existing REBOOT argument is dropped so the flag appears once: for the
                ' arguments exe, REBOOT, /x the new command line is "REBOOT /x".
                If args.GetUpperBound(0) > 0 Then
                    For iNxt = LBound(args) + 1 To UBound(args)
                        If "REBOOT" <> Trim(args(iNxt)) Then
                            cmd = cmd & " " & Trim(args(iNxt))
                        End If
                    Next
                End If

                '再起動処理
                Diagnostics.Process.Start(Application.ExecutablePath, cmd)
                Me.Close()
                Exit Sub
            End If
        End If
    End Sub

    '------------------------------------------------------------------------
    '機能：検索画面キーを保持する
    '------------------------------------------------------------------------
    Private Sub SetJokenColumn()
        Try
            ' If GetSearchTreeJK throws, the error is shown in a message box and pv_sNowJK keeps
            ' its previous value.
            pv_sNowJK = GetSearchTreeJK()
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(SetJokenColumn)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

#Region "ナビゲートボタンイベント"

    Private Sub btnMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoveFirst.Click
        Try
            Dim intTarget As Integer
            DelFocus()
            ' The currently selected row is unselected first so that only the target row stays
            ' highlighted.
            intTarget = GetSelectedLine_dbResult(dgResult)
            dgResult.UnSelect(intTarget)
            intTarget = 0
            dgResult.Select(intTarget)
            dgResult.CurrentRowIndex = intTarget
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(btnMoveFirst_Click)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    Private Sub btnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        Try
            Dim intTarget As Integer
            Dim myDataSet As DataSet
            Dim myTable As DataTable
            DelFocus()
            ' The handler expects dgResult to be bound to a DataSet with DataMember naming its
            ' table; any other binding fails here and ends in the Catch.
            myDataSet = dgResult.DataSource
            myTable = myDataSet.Tables(dgResult.DataMember)

            '選択行があればその行を非選択にする
            intTarget = GetSelectedLine_dbResult(dgResult)
            dgResult.UnSelect(intTarget)

            ' Count - 1 is the last row index, for example 4 for a five-row table; for an empty
            ' table it is -1.
            intTarget = myTable.Rows.Count - 1
            dgResult.Select(intTarget)
            dgResult.CurrentRowIndex = intTarget
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(btnMoveFirst_Click)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    Private Sub btnMovePre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMovePre.Click
        Try
            Dim intTarget As Integer
            DelFocus()

            '選択行があればその行を非選択にする
            intTarget = GetSelectedLine_dbResult(dgResult)
            dgResult.UnSelect(intTarget)

            ' The target moves back one row and is clamped at 0, so from row 0 it stays at 0.
            intTarget = intTarget - 1
            If intTarget < 0 Then
                intTarget = 0
            End If
            dgResult.CurrentRowIndex = intTarget
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(btnMoveFirst_Click)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            Dim intTarget As Integer
            Dim myDataSet As DataSet
            Dim myTable As DataTable
            DelFocus()
            myDataSet = dgResult.DataSource
            myTable = myDataSet.Tables(dgResult.DataMember)

            '選択行があればその行を非選択にする
            intTarget = GetSelectedLine_dbResult(dgResult)
            dgResult.UnSelect(intTarget)

            ' The target moves forward one row and is clamped to the last index: with 5 rows,
            ' moving from row 4 gives 5, which is set back to 4.
            intTarget = intTarget + 1
            If intTarget >= myTable.Rows.Count Then
                intTarget = myTable.Rows.Count - 1
            End If
            dgResult.CurrentRowIndex = intTarget
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(btnMoveFirst_Click)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

#End Region


    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        ' The same search also runs when Enter is pressed in cboFreeWord.
        ZenbunKensaku()
    End Sub

    Private Sub btnGoHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoHelp.Click
        Try
            Dim strPDF As String

            ' The help page is found relative to the folder that holds the executable.
            strPDF = Application.StartupPath & "\Files\search_tips.htm"
            If Not System.IO.File.Exists(strPDF) Then
                MessageBox.Show("ヘルプファイルが見つかりません" & vbCrLf & vbCrLf & strPDF, _
                    "エラー", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Exclamation)

                ' The handler returns after the message, so nothing is launched.
                Exit Sub

            Else
                ' Opens the page with its associated program. A failure to launch ends in the
                ' error message below.
                System.Diagnostics.Process.Start(strPDF)
            End If
        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(btnGoHelp_Click)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")

        End Try
    End Sub

    Private Sub cboFreeWord_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFreeWord.KeyPress

        Try
            Dim i As Integer
            ' Asc gives the character code, and 13 is the carriage return sent by the Enter key.
            i = Asc(e.KeyChar)

            If i = 13 Then
                ' Marking the key as handled stops the combo box from processing Enter itself
                ' before the search runs.
                e.Handled = True
                ZenbunKensaku()
            End If

        Catch ex As Exception
            Windows.Forms.MessageBox.Show("(cboFreeWord_KeyPress)" & "エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

End Class
