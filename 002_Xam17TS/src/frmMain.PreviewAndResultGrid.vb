' Fills the form's preview and result-grid area from an OLE DB database and from per-year data
' folders. DispPreView reads one problem row through the preView source and copies its columns
' into text boxes. When the full-text preview mode is "normal" and the year folder for the
' problem's leading letter is configured, it puts the exam text in the rich box and lets
' HilightKeyword mark the search word taken from the current search-tree entry. Result-grid events
' keep the record counter and preview in step with the current cell, and a multi-row flag stops
' these updates during batch work; the text-file and setup helpers all pick a folder from
' strctMySubject.sDataDir by year minus 2000.
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "プライベート変数"

    '' dataGridで現在直前に選ばれていたdataSetデータテーブルの情報

#End Region

#Region "プライベート関数"

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''   選択された問題文のプレビュー表示
    '' 返り値
    ''   なし
    '' 機能説明
    ''
    ''　コントロールクリックで呼ばれる
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub DispPreView(ByVal iFileID As Integer, ByVal iDaimonID As Integer)
        Dim dw As DataRow

        Dim cn As New OleDbConnection
        ' A new DataSet on each call holds only the t_PreView table that Fill creates below, so no
        ' rows from an earlier preview remain.
        Dim dst As New DataSet("ds_PreView")
        '' dbdataSetデータテーブルからXMLへ
        Dim dat As OleDbDataAdapter
        Dim buf As String

        Dim dtbl As DataTable
        Try
            ' プレビューデータクリア
            ClearPreview()

            ' DBオープン設定
            cn.ConnectionString = CreateDBConnStr()

            '' DBquery作成(メイン用語情報テーブルより問題文用語を求める。)
            buf = "SELECT "
            ' The column order here fixes the row indexes read below: DaimonNo is 0, the eight
            ' BunruiName columns are 5 to 12, ExamText is 15, ExtraMemo 16, UnivName 17 and
            ' SourceText 18. Inserting or moving a column shifts every later index.
            buf = buf & "MainIndex.DaimonNo,"
            buf = buf & "FileIndex.NitteiInfo,"
            buf = buf & "FileIndex.GakubuInfo,"
            buf = buf & "NanidoIndex.NanidoName,"
            buf = buf & "KaihouIndex.KaihouName,"
            buf = buf & "BunruiIndex.BunruiName,"                       'FileIndexの大分類用語
            buf = buf & "BunruiIndex_1.BunruiName,"                     'FileIndexの中分類用語
            buf = buf & "BunruiIndex_2.BunruiName,"
            buf = buf & "BunruiIndex_3.BunruiName,"
            buf = buf & "BunruiIndex_4.BunruiName,"
            buf = buf & "BunruiIndex_5.BunruiName,"
            buf = buf & "BunruiIndex_6.BunruiName,"
            buf = buf & "BunruiIndex_7.BunruiName,"
            buf = buf & "MainIndex.MainMemo,"
            buf = buf & "FileIndex.NyushiInfo,"
            buf = buf & "MainIndex.ExamText,"
            buf = buf & "MainIndex.ExtraMemo,"
            buf = buf & "UnivName, "                            'FileIndexの大学名
            buf = buf & "MainIndex.SourceText "
            buf = buf & "FROM preView "

            '' Where句作成
            buf = buf & "WHERE MainIndex.FileID=" & iFileID
            ' FileID and DaimonID together select the problem, and only the first returned row is
            ' used.
            buf = buf & "  AND MainIndex.DaimonID=" & iDaimonID

            '' dataSetデータテーブル
            dat = New OleDbDataAdapter(buf, cn)
            ' Fill opens the connection when it is closed and closes it again, so no explicit Open
            ' is needed before this call.
            dat.Fill(dst, "t_PreView")
            '' データテーブルを取得
            dtbl = dst.Tables("t_PreView")

            ' With no matching row the controls keep whatever state ClearPreview left, and the
            ' rich box is not touched.
            If 0 < dtbl.Rows.Count Then
                dw = dtbl.Rows(0)
                ' Appending "" turns a DBNull column into an empty string under VB's & operator,
                ' so nullable columns can be assigned to Text without a null check.
                Me.txtNittei.Text = dw(1) & ""
                Me.txtGakubu.Text = dw(2) & ""
                Me.txtNanido.Text = dw(3) & ""
                Me.txtKaitoHousiki.Text = dw(4) & ""
                Me.txtBunrui1.Text = dw(5) & ""
                Me.txtBunrui2.Text = dw(6) & ""
                Me.txtBunrui3.Text = dw(7) & ""
                Me.txtBunrui4.Text = dw(8) & ""
                Me.txtBunrui5.Text = dw(9) & ""
                Me.txtBunrui6.Text = dw(10) & ""
                Me.txtBunrui7.Text = dw(11) & ""
                Me.txtBunrui8.Text = dw(12) & ""
                ' Only the memo is trimmed; the other fields keep any surrounding spaces.
                Me.txtMemo.Text = Trim(dw(13) & "")
                ' The problem number and university name are joined by one space, so a null
                ' university name leaves a trailing space.
                Me.txtPreTitle.Text = dw(0) & " " & dw(17)              ' 問題文番号
                Me.txtBikou.Text = dw(16) & ""                         ' 備考
                Me.txtSourceText.Text = dw(18) & ""                    ' 問題文元データ

                ' ToLower makes the mode check case-insensitive, so "Normal" also passes. Any
                ' other value leaves the rich box as ClearPreview left it.
                If strctMySubject.sZenbunKensakuPreView.ToLower = "normal" Then
                    Dim strExamText As String = ""
                    strExamText = Trim(dw(15) & "")

                    '' Examデータなし!!!
                    If strExamText = "" Then
                        Me.rtxtKaniHyouji.Keyword = ""
                    Else
                        Dim strExamNo As String
                        strExamNo = "" & dw(0)
                        strExamNo = strExamNo.Substring(0, 1)
                        ' Text is shown only when the letter is one of these eighteen and that
                        ' year's directory entry is non-empty. A lowercase letter, I, O or any
                        ' other character takes the Else branch.
                        If (strExamNo = "T" And strctMySubject.sDataDir(17) <> "") Or _
                            (strExamNo = "S" And strctMySubject.sDataDir(16) <> "") Or _
                            (strExamNo = "R" And strctMySubject.sDataDir(15) <> "") Or _
                            (strExamNo = "Q" And strctMySubject.sDataDir(14) <> "") Or _
                            (strExamNo = "P" And strctMySubject.sDataDir(13) <> "") Or _
                            (strExamNo = "N" And strctMySubject.sDataDir(12) <> "") Or _
                            (strExamNo = "M" And strctMySubject.sDataDir(11) <> "") Or _
                            (strExamNo = "L" And strctMySubject.sDataDir(10) <> "") Or _
                            (strExamNo = "K" And strctMySubject.sDataDir(9) <> "") Or _
                            (strExamNo = "J" And strctMySubject.sDataDir(8) <> "") Or _
                            (strExamNo = "H" And strctMySubject.sDataDir(7) <> "") Or _
                            (strExamNo = "G" And strctMySubject.sDataDir(6) <> "") Or _
                            (strExamNo = "F" And strctMySubject.sDataDir(5) <> "") Or _
                            (strExamNo = "E" And strctMySubject.sDataDir(4) <> "") Or _
                            (strExamNo = "D" And strctMySubject.sDataDir(3) <> "") Or _
                            (strExamNo = "C" And strctMySubject.sDataDir(2) <> "") Or _
                            (strExamNo = "B" And strctMySubject.sDataDir(1) <> "") Or _
                            (strExamNo = "A" And strctMySubject.sDataDir(0) <> "") Then

                            Me.rtxtKaniHyouji.Text = strExamText
                            ' Runs after Text is assigned, so the keyword is applied to the new
                            ' problem text.
                            Me.HilightKeyword()
                        Else
                            ' Clearing both text and keyword leaves no earlier problem or
                            ' highlight on screen for a year that is not set up.
                            With Me.rtxtKaniHyouji
                                .Text = ""
                                .Keyword = ""
                            End With
                        End If
                    End If
                End If
            End If

            ' DBクローズ
            cn.Close()
        Catch ex As System.Exception
            MessageBox.Show("(DispPreView)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the current search-tree entry. If it has the form "&gt;" + STR_TREEFREEMONDAI + word +
    ''' "]" or "&gt;" + STR_TREESAKUIN + word + "]", that word becomes the rich box keyword and
    ''' ShowKeyword is called. A long enough entry in neither form sets an empty keyword, and a
    ''' shorter entry leaves the keyword unchanged.
    ''' </summary>
    Private Sub HilightKeyword()
        Try
            Dim sSTText As String
            sSTText = Me.pv_sSTColumn(pb_iSearchTreeIndex)

            With Me.rtxtKaniHyouji
                ' An entry passes when it is longer than the marker, either prefix and "]"
                ' combined, so at least one character can sit between the prefix and the closing
                ' bracket.
                If ((">".Length + STR_TREEFREEMONDAI.Length) + "]".Length < sSTText.Length) Or _
                    ((">".Length + STR_TREESAKUIN.Length) + "]".Length < sSTText.Length) Then
                    If Microsoft.VisualBasic.Left(sSTText, ">".Length + STR_TREEFREEMONDAI.Length) = ">" & STR_TREEFREEMONDAI And _
                        Microsoft.VisualBasic.Right(sSTText, "]".Length) = "]" Then
                        Dim sFireWord As String
                        ' Mid is 1-based, so the word starts just after the marker and prefix. For
                        ' example, with a 4-character prefix and a 10-character entry it starts at
                        ' position 6 and takes 10 - 6 = 4 characters, stopping before "]".
                        sFireWord = Mid(sSTText, ">".Length + STR_TREEFREEMONDAI.Length + 1, _
                                       sSTText.Length - (">".Length + STR_TREEFREEMONDAI.Length + "]".Length))

                        ' A quoted phrase followed by an exclusion term, such as "heart rate"
                        ' -adult, keeps only the quoted part. The replace removes the spaces and
                        ' the trailing -adult.
                        If Regex.IsMatch(sFireWord, "^""[^""]+.*"" *-[^ ""]+$") Then
                            sFireWord = Regex.Replace(sFireWord, " *-[^ ""]+$", "")
                        ElseIf Regex.IsMatch(sFireWord, "^-[^ ""]+ .+""$") Then
                            ' This is the mirror case: an exclusion term comes first and the
                            ' phrase ends in a quote, such as -adult "heart rate". The leading
                            ' "-adult " is dropped.
                            sFireWord = Regex.Replace(sFireWord, "^-[^ ""]+ ", "")
                        ElseIf Regex.IsMatch(sFireWord, "^-[^ ""]+$") Then
                            ' An entry that is only an exclusion term leaves nothing to highlight,
                            ' so the keyword is cleared. Exit Sub still runs the Finally block.
                            .Keyword = ""
                            Exit Sub
                        End If
                        ' A word matching none of the three patterns is used unchanged, quotes
                        ' included.
                        .Keyword = sFireWord
                        .ShowKeyword()
                    ElseIf Microsoft.VisualBasic.Left(sSTText, ">".Length + STR_TREESAKUIN.Length) = ">" & STR_TREESAKUIN And _
                        Microsoft.VisualBasic.Right(sSTText, "]".Length) = "]" Then
                        ' 索引でのキーワードによる行
                        Dim sSTSakuin As String
                        ' This uses the same 1-based extraction as above, with the length of the
                        ' index prefix.
                        sSTSakuin = Mid(sSTText, ">".Length + STR_TREESAKUIN.Length + 1, _
                                        sSTText.Length - (">".Length + STR_TREESAKUIN.Length + "]".Length))
                        .Keyword = sSTSakuin
                        .ShowKeyword()
                    Else
                        ' This entry is long enough but lacks both prefixes or the closing "]", so
                        ' highlighting is switched off.
                        .Keyword = ""
                    End If
                End If
            End With
        Catch ex As System.Exception
            ' empty!!
        Finally
            ' Undo history is cleared whether or not an exception occurred, so the rich box cannot
            ' be undone back to an earlier problem's text.
            Me.rtxtKaniHyouji.ClearUndo()
        End Try
    End Sub


#End Region


#Region "単語画像、テキストファイルチェック"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''   単語テキストファイルが存在するかをチェック
    '' 返り値
    ''   boolean(単語テキストファイルが存在するか? True:あり、False:なし)
    '' 機能説明
    '' 備考
    ''   ファイル名に対応する、
    ''       txt\？        が存在するか？
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function ExistText(ByVal sFileName As String) As Boolean
        ' A blank or whitespace-only name returns False before any path is built.
        If Trim(sFileName) = "" Then
            Return False
        End If

        Dim sSub As String 'ETMP/TXT/xxxx
        ' The first four characters of the name give the subfolder. For example, the name ABCD0001
        ' in year 2016 resolves to sDataDir(16) & "\TXT\ABCD\ABCD0001.TXT". A name shorter than
        ' four characters uses the whole name.
        sSub = Microsoft.VisualBasic.Left(sFileName, 4)

        Dim sSub2 As String
        Dim sSub3 As String
        Dim sFullText As String
        sSub2 = "\TXT\"
        ' C:/Program Files/medical/Xam16E/DATA_2016T
        sSub3 = strctMySubject.sDataDir(GetYearByFileName(sFileName) - 2000)
        ' A year from GetYearByFileName outside the array bounds throws while the folder is read,
        ' and this function does not catch the exception.
        sFullText = sSub3 & sSub2 & sSub & "\" & sFileName & ".TXT"
        ' Dir returns an empty string when no file matches, so a non-empty result means the file
        ' exists.
        If Dir(sFullText) <> "" Then
            Return True
        End If
        Return False
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''   単語テキストファイルを読み込み、簡易表示に追加する
    '' 返り値
    ''   なし
    '' 機能説明
    '' 備考
    ''   ファイル名に対応する、
    ''       txt\？        が存在する場合、その内容を読み込む
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub ReadText(ByVal sFileName As String)
        ' This builds the same path as ExistText, so a True from ExistText means this call finds
        ' the same file.
        If Trim(sFileName) = "" Then
            Exit Sub
        End If
        Dim sSub As String 'ETMP/TXT/xxxx
        sSub = Microsoft.VisualBasic.Left(sFileName, 4)

        Dim sSub2 As String
        Dim sSub3 As String
        Dim sFullText As String
        sSub2 = "\TXT\"
        ' C:/Program Files/medical/Xam16E/DATA_2016T
        sSub3 = strctMySubject.sDataDir(GetYearByFileName(sFileName) - 2000)
        sFullText = sSub3 & sSub2 & sSub & "\" & sFileName & ".TXT"
        If Dir(sFullText) <> "" Then
            ' Encoding.Default is the system ANSI code page, so the file is decoded with that page
            ' rather than as UTF-8.
            Dim sr As StreamReader = New StreamReader( _
                sFullText, System.Text.Encoding.Default)
            Dim sLine As String
            sLine = sr.ReadLine()
            While Not sLine Is Nothing
                ' Lines are appended to whatever the rich box already holds. Only when the box is
                ' empty is the first line assigned without a leading CrLf. For example, an empty
                ' box and the lines "x" and "y" give "x" & vbCrLf & "y". A caller that wants just
                ' the file's text must clear the box first.
                If Me.rtxtKaniHyouji.Text = "" Then
                    Me.rtxtKaniHyouji.Text = sLine
                Else
                    Me.rtxtKaniHyouji.Text = Me.rtxtKaniHyouji.Text & vbCrLf & sLine
                End If
                sLine = sr.ReadLine()
            End While
            sr.Close()
        End If
    End Sub
#End Region


#Region "結果表グリッド関連処理"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''  結果表（データグリッド）の選択されている行が異なった時に呼ばれる
    '' 返り値
    ''      なし
    '' 機能説明
    '' 備考
    ''  1) データ行がない場合、該当の行がない 
    ''　2) 0Rowデータグリッド・カラムで不正箇所選択時にエラーがある
    ''　　　この場合、カラム0にカーソルを移動する
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub dgResult_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgResult.CurrentCellChanged
        Try
            '' ガード
            ' 複数行連続処理中は、データ処理が終わった段階でクリアする
            If pv_bMultiRowAccessed = True Then
                ' While pv_bMultiRowAccessed is set, cell changes update neither the counter nor
                ' the preview.
                Exit Sub
            End If

            ''///0行目のカラム移動での対応-------------------------
            Const CIROWCOUNT_DFIFFERENTCOLUMN As Integer = 21
            ' Any column index above 21 is moved back to column 0 of the same row before the
            ' counter and preview are updated.
            If ((CIROWCOUNT_DFIFFERENTCOLUMN < Me.dgResult.CurrentCell.ColumnNumber)) Then
                '' カラム0に移動
                Me.dgResult.CurrentCell = New DataGridCell(Me.dgResult.CurrentCell.RowNumber, 0)
            End If

            ''' 右下のレコード№表示
            Me.txtRecCount.Text = Me.dgResult.CurrentCell.RowNumber + 1
            ' grdResultActive runs before the preview refresh. The current row number goes to
            ' IsOtherSelectedResult, and its result is passed to ShowCurrentPreview along with the
            ' grid.
            grdResultActive()
            Me.ShowCurrentPreview(Me.dgResult, Me.IsOtherSelectedResult(Me.dgResult.CurrentCell.RowNumber))
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("frmMain:dgResult_CurrentCellChanged：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''  結果表（データグリッド）のデータがセットされた場合に呼ばれる
    '' 返り値
    ''      なし
    '' 機能説明
    '' 備考
    ''  プレビューデータを読み込む
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub dgResult_DataSourceChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgResult.DataSourceChanged
        ' Unlike CurrentCellChanged, this handler has no multi-row guard and no column correction.
        Try
            ' dataSetデータテーブル選択行バッファークリア
            pv_grdPrevDataBef = Nothing
            ' The stored previous grid data and row are reset so the new data source starts with
            ' no remembered selection. The counter below is RowNumber + 1, so the first row shows
            ' 1.
            pv_iPrevRowBef = 0
            ''' 右下のレコード№表示
            Me.txtRecCount.Text = Me.dgResult.CurrentCell.RowNumber + 1
            Me.ShowCurrentPreview(Me.dgResult, Me.IsOtherSelectedResult(Me.dgResult.CurrentCell.RowNumber))
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("frmMain:dgResult_DataSourceChanged：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''''''''''''''''''''''''''''''''''''''''''''''
    '''' RowやColumnが選択された後に、その行が選択中であることを示すデータグリッドデザイン変更
    ''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub dgResult_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles dgResult.Paint
        ' The current row is reselected on every paint so it stays highlighted after a cell
        ' change. With no current row the exception is ignored and painting continues.
        Try
            ' RowやColumnが選択された後に、その行が選択中であることを示す
            Me.dgResult.Select(Me.dgResult.CurrentCell.RowNumber)
        Catch ex As System.Exception
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''  結果表（データグリッド）のキーが押された場合に呼ばれる
    '' 返り値
    ''      なし
    '' 機能説明
    '' 備考
    ''  利用者の入力を控える処理
    ''　deleteキー：行削除状態になるのをガード
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub dgResult_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgResult.KeyDown
        Try
            '' Deleteキー押下：ガード
            If e.KeyCode = Keys.Delete Then
                ' Only Delete is suppressed; every other key reaches the grid's normal handling.
                e.Handled = True
            End If
        Catch ex As System.Exception
            System.Windows.Forms.MessageBox.Show("frmMain:dgResult_KeyDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region


#Region "データセットアップチェック"
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' 機能
    ''   あるデータがセットアップされているかをチェック
    '' 返り値
    ''   boolean(データセットされている時True)
    '' 機能説明
    ''   あるデータが以下の条件以外でセットアップされている時に使用可能
    ''       Trim(sSetupDir) = ""
    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Function IsDataSetup(ByRef iYear As Integer) As Boolean
        ' A directory entry counts as not set up when it is empty after Trim.
        Const STR_Setup_Condition As String = ""

        ' Year 2000 maps to sDataDir(0), rising to sDataDir(17) for 2017. For example, iYear 2016
        ' with sDataDir(16) = "  " returns False.
        If _
            (iYear = 2017 And Trim(strctMySubject.sDataDir(17)) = STR_Setup_Condition) Or _
            (iYear = 2016 And Trim(strctMySubject.sDataDir(16)) = STR_Setup_Condition) Or _
            (iYear = 2015 And Trim(strctMySubject.sDataDir(15)) = STR_Setup_Condition) Or _
            (iYear = 2014 And Trim(strctMySubject.sDataDir(14)) = STR_Setup_Condition) Or _
            (iYear = 2013 And Trim(strctMySubject.sDataDir(13)) = STR_Setup_Condition) Or _
            (iYear = 2012 And Trim(strctMySubject.sDataDir(12)) = STR_Setup_Condition) Or _
            (iYear = 2011 And Trim(strctMySubject.sDataDir(11)) = STR_Setup_Condition) Or _
            (iYear = 2010 And Trim(strctMySubject.sDataDir(10)) = STR_Setup_Condition) Or _
            (iYear = 2009 And Trim(strctMySubject.sDataDir(9)) = STR_Setup_Condition) Or _
            (iYear = 2008 And Trim(strctMySubject.sDataDir(8)) = STR_Setup_Condition) Or _
            (iYear = 2007 And Trim(strctMySubject.sDataDir(7)) = STR_Setup_Condition) Or _
            (iYear = 2006 And Trim(strctMySubject.sDataDir(6)) = STR_Setup_Condition) Or _
            (iYear = 2005 And Trim(strctMySubject.sDataDir(5)) = STR_Setup_Condition) Or _
            (iYear = 2004 And Trim(strctMySubject.sDataDir(4)) = STR_Setup_Condition) Or _
            (iYear = 2003 And Trim(strctMySubject.sDataDir(3)) = STR_Setup_Condition) Or _
            (iYear = 2002 And Trim(strctMySubject.sDataDir(2)) = STR_Setup_Condition) Or _
            (iYear = 2001 And Trim(strctMySubject.sDataDir(1)) = STR_Setup_Condition) Or _
            (iYear = 2000 And Trim(strctMySubject.sDataDir(0)) = STR_Setup_Condition) Then
            Return False
        End If

        ' Any year outside 2000 to 2017 returns True without reading sDataDir. iYear is not
        ' changed here despite being passed ByRef.
        Return True
    End Function
#End Region

End Class
