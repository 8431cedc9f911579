' Builds a search query against a Jet database one piece at a time and shows its result in a data
' grid. InitSQL runs first: it fills the shared field, FROM, WHERE and ORDER BY strings, resets
' the history counter and composes pb_sSQLstring through MakeBaseSQL. Each MakeJoken routine then
' appends one more condition to the shared WHERE text, joined with AND when text is already there,
' and composes the full statement again the same way. GetRecords then opens the database named by
' pb_sIndexFilePath, runs pb_sSQLstring, adds a Boolean selection column and binds the rows to the
' grid. Because these steps share the module-level strings, the order of the calls decides the
' final query.
Imports System.Data.OleDb

Partial Module mdlCommon

#Region "データ関連"
    'テーブル名
    Public Const DT_MAININDEX As String = "t_MainIndex"

    '使用するIndex.mdbのフィーにおけるパス
    Public pb_sIndexFilePath As String

    'SQL文格納用
    Public pb_sSQLstring As String                  '最終的なSQL文
    ''' <summary>
    ''' Comma-separated column list placed after SELECT; InitSQL rebuilds it from scratch, and its
    ''' last entry carries no trailing comma.
    ''' </summary>
    Public pb_sSQLstringField As String             'Select部
    ''' <summary>
    ''' Table or saved query name placed after FROM; InitSQL sets it to the display query.
    ''' </summary>
    Public pb_sSQLstringFrom As String              'From部
    ''' <summary>
    ''' Placed after ORDER BY exactly as stored; MakeBaseSQL leaves the whole clause out when this
    ''' is empty.
    ''' </summary>
    Public pb_sSQLstringOrder As String             'Order by部(Order by は付けない。カラム::スペース::タイプ,・・・の形式で)
    ''' <summary>
    ''' InitSQL resets this to -1 just before it composes the first statement of a new search.
    ''' </summary>
    Public pb_iSQLHistoryCount As Integer       'SQLヒストリーのカウンタ
    'DataSet Table（T_MainIndex）の内容をMapping Name Table(1)に適応するための配列（Mapping Name Table(1)No=0に位置するＦｏｃｕｓカラム名）
    Public pb_sMappingNameTbl1() As String    'Mapping Name Table(1)の各ﾌｨｰﾙﾄﾞ名

    '科目データ
    Public strctMySubject As SUBJECT
#End Region

    ''' <summary>
    ''' Looks the sound file up by name in the application's startup folder. A missing file is
    ''' skipped without notice, and any exception thrown during playback is caught and ignored, so
    ''' the caller carries on.
    ''' </summary>
    Public Sub PlaySound(ByVal sFileName As String)
        Dim Snd As New clsSound()
        Dim WavFile As String = sFileName

        ' Dir returns an empty string when nothing matches, so playback is attempted only for a
        ' file that exists.
        If Dir(Application.StartupPath & "\" & WavFile) <> "" Then
            Try
                Snd.PlaySoundFile(Application.StartupPath & "\" & WavFile)
            Catch exp As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Connection string for the index database at pb_sIndexFilePath, which must be set before
    ''' GetRecords or any other caller uses it.
    ''' </summary>
    Public Function CreateDBConnStr() As String
        Dim dbConnStr As String

        dbConnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pb_sIndexFilePath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        Return dbConnStr
    End Function

    ''' <summary>
    ''' Connection string for the companion master database, found beside the index file by its
    ''' name.
    ''' </summary>
    Public Function CreateMasterDBConnStr() As String
        Dim dbConnStr As String

        ' Drops the last four characters, such as .mdb, and appends _Master.mdb, so Index.mdb
        ' becomes Index_Master.mdb; a path shorter than four characters makes Left throw.
        dbConnStr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Left(pb_sIndexFilePath, pb_sIndexFilePath.Length - 4) & "_Master.mdb;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
        Return dbConnStr
    End Function

#Region "Dataset取得"
    '-----------------------------------------------------------------
    ' 処理概要 : 検索結果を取得してグリッドに表示する
    ' 戻 り 値 : 検索結果件数
    '-----------------------------------------------------------------
    Public Function GetRecords(ByRef grdData As DataGridExLib.clsDataGridEx) As Integer
        ' Runs the current pb_sSQLstring and binds its rows to grdData. InitSQL or a MakeJoken
        ' routine must have composed that statement first, and pb_sMappingNameTbl1(0) must hold
        ' the name to give the added selection column.
        Dim dbConnection As New OleDb.OleDbConnection
        Dim ds As New DataSet("DS_RESULT")
        Dim da As OleDbDataAdapter

        Dim i As Integer

        Dim iDtRowCount As Integer

        ' Fill opens the connection itself and closes it again when it was closed beforehand, so
        ' the explicit Close below finds it already closed on the normal path.
        Try
            ''接続文字列の設定
            dbConnection.ConnectionString = CreateDBConnStr()

            'SQL文の設定
            da = New OleDbDataAdapter(pb_sSQLstring, dbConnection)

            'dbからのデータの取得
            da.Fill(ds, DT_MAININDEX)

            '選択列を追加する
            ds.Tables(DT_MAININDEX).Columns.Add(pb_sMappingNameTbl1(0), Type.GetType("System.Boolean"))

            '取得レコード数
            iDtRowCount = ds.Tables(DT_MAININDEX).Rows.Count

            ' The grid is rebound only when rows came back; with zero rows it keeps showing
            ' whatever it was bound to before, and the method returns 0.
            If iDtRowCount > 0 Then
                '選択列を未選択にする
                For i = 0 To iDtRowCount - 1
                    ' The added column starts out as DBNull in every row, so each row is set to
                    ' False to give the check column a definite unselected state.
                    ds.Tables(DT_MAININDEX).Rows(i)(pb_sMappingNameTbl1(0)) = False
                Next i
                'データバインドする
                grdData.SetDataBinding(ds, DT_MAININDEX)
            End If

            '接続を閉じる
            dbConnection.Close()

        Catch ex As Exception
            ' Any failure in connecting, querying or binding lands here; VB fills the Err object
            ' when the exception is caught, and the count is forced to 0.
            MessageBox.Show("mdlCommon:GetRecords：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            iDtRowCount = 0
        End Try

        ' Callers get the number of rows fetched, which is 0 both when the query found nothing and
        ' when it failed.
        Return iDtRowCount
    End Function
#End Region

#Region "SQL文生成"
    '-----------------------------------------------------------------
    ' 処理概要 : SQL文生成の見本（必要に応じて、他にも作ってくれるとありがたい）
    ' 付随情報 : H9/6/12
    ' 備考 　  : ここで作る関数はすべて「注目していない情報」に対してWHERE句をそのまま出力する仕様の関数とする
    '-----------------------------------------------------------------
    Public Sub MakeBaseSQL()
        '検索結果表示に必要なソース文字列
        pb_sSQLstring = "SELECT " & pb_sSQLstringField & " FROM " & pb_sSQLstringFrom
        ' The WHERE keyword is added only when some condition text exists, so an empty
        ' pb_sSQLstringWhere yields an unfiltered query.
        If (pb_sSQLstringWhere <> "") Then
            pb_sSQLstring = pb_sSQLstring & " WHERE " & pb_sSQLstringWhere
        End If

        ' Example: field list a,b, FROM 検索結果表示用クエリ, WHERE MainIndex.FileID<>0 and order
        ' FileID,DaimonID give SELECT a,b FROM 検索結果表示用クエリ WHERE MainIndex.FileID<>0 ORDER BY
        ' FileID,DaimonID.
        If (pb_sSQLstringOrder <> "") Then
            pb_sSQLstring = pb_sSQLstring & " ORDER BY " & pb_sSQLstringOrder
        End If
        ' Every composition ends here, including each intermediate statement produced as the
        ' MakeJoken routines append conditions one by one.
        AddSQLhistory()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 検索初期処理
    ' 付随情報 : H9/6/12 H9/7/24生成
    ' 　　　　   SQL生成:strctMySubject使用
    Public Sub InitSQL()
        '------ 変数・定数定義 ------
        Dim strAnd As Boolean

        Dim sKey As Integer            '科目年度を西暦２桁に変換
        Dim sNendai As String          '和暦下２桁

        '------ 初期設定 ------
        strAnd = False

        '科目年度を西暦で入力
        sKey = 20
        sNendai = Right("0" & sKey, 2)

        ' SQL文初期化
        pb_iSQLHistoryCount = -1


        'ＳＥＬＥＣＴ部
        'SELECT 表示するフィールド FROM 実クエリー名  WHERE など条件をかく部分  ORDER BY INDEX生成日時 DESC
        pb_sSQLstringField = ""

        '新着（Ｎｅｗチェック）
        pb_sSQLstringField = pb_sSQLstringField & "新着,"

        '「設問」
        pb_sSQLstringField = pb_sSQLstringField & "ExistIndex.ExistName AS " & pb_sMappingNameTbl1(2) & ","
        '「解答解説」
        pb_sSQLstringField = pb_sSQLstringField & "ExistIndex_1.ExistName AS " & pb_sMappingNameTbl1(3) & ","
        '「年度」
        pb_sSQLstringField = pb_sSQLstringField & "MainIndex.NendoCode AS " & pb_sMappingNameTbl1(4) & ","
        '「工種」
        pb_sSQLstringField = pb_sSQLstringField & "KousyuIndex.KousyuName AS " & pb_sMappingNameTbl1(5) & ","
        '「県」
        pb_sSQLstringField = pb_sSQLstringField & "PrefIndex.PrefName AS " & pb_sMappingNameTbl1(6) & ","
        '「大学名」
        pb_sSQLstringField = pb_sSQLstringField & "UnivIndex.UnivName AS " & pb_sMappingNameTbl1(7) & ","
        '「学部」
        pb_sSQLstringField = pb_sSQLstringField & "FileIndex.GakubuInfo AS " & pb_sMappingNameTbl1(8) & ","
        '「日程」
        pb_sSQLstringField = pb_sSQLstringField & "FileIndex.NitteiInfo AS " & pb_sMappingNameTbl1(9) & ","
        '「大問No.」
        pb_sSQLstringField = pb_sSQLstringField & "MainIndex.DaimonID AS " & pb_sMappingNameTbl1(10) & ","
        '「項目１」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex.bunruiName AS " & pb_sMappingNameTbl1(11) & ","
        '「項目２」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_1.bunruiName AS " & pb_sMappingNameTbl1(12) & ","
        '「項目３」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_2.bunruiName AS " & pb_sMappingNameTbl1(13) & ","
        '「項目４」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_3.bunruiName AS " & pb_sMappingNameTbl1(14) & ","
        '「項目５」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_4.bunruiName AS " & pb_sMappingNameTbl1(15) & ","
        '「項目６」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_5.bunruiName AS " & pb_sMappingNameTbl1(16) & ","
        '「項目７」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_6.bunruiName AS " & pb_sMappingNameTbl1(17) & ","
        '「項目8」
        pb_sSQLstringField = pb_sSQLstringField & "BunruiIndex_7.bunruiName AS " & pb_sMappingNameTbl1(18) & ","
        '「難易度」
        pb_sSQLstringField = pb_sSQLstringField & "NanidoIndex.NanidoName AS " & pb_sMappingNameTbl1(19) & ","
        '「解法系統」
        pb_sSQLstringField = pb_sSQLstringField & "KaihouIndex.KaihouName AS " & pb_sMappingNameTbl1(20) & ","
        '「検索メモ」
        pb_sSQLstringField = pb_sSQLstringField & "MainIndex.MainMemo AS " & pb_sMappingNameTbl1(21) & ","
        '「原本」
        pb_sSQLstringField = pb_sSQLstringField & "MainIndex.DaimonNo AS " & pb_sMappingNameTbl1(22) & ","
        '「共有番号」
        pb_sSQLstringField = pb_sSQLstringField & "MainIndex.CommonNo,"
        '「入試情報」
        pb_sSQLstringField = pb_sSQLstringField & "FileIndex.NyushiInfo AS " & pb_sMappingNameTbl1(24) & ","
        'ファイルID
        pb_sSQLstringField = pb_sSQLstringField & "MainIndex.FileID AS " & pb_sMappingNameTbl1(25) & ","
        '大問No.:メイン
        pb_sSQLstringField = pb_sSQLstringField & "' ' AS " & pb_sMappingNameTbl1(26) '新立ち上げなので初期検索数は０


        '''''''''''''''''''''''''''''''''''''''''
        'From部,実行クエリー名
        pb_sSQLstringFrom = "検索結果表示用クエリ"
        '''''''''''''''''''''''''''''''''''''''''
        'カラム無し

        '場所によってWHEREが違う
        pb_sSQLstringWhere = ""

        'カラム有り
        ' nendai index
        If (strctMySubject.b2017 = False) Or (strctMySubject.b2016 = False) Or (strctMySubject.b2015 = False) Or (strctMySubject.b2014 = False) Or (strctMySubject.b2013 = False) Or (strctMySubject.b2012 = False) Or (strctMySubject.b2011 = False) Or (strctMySubject.b2010 = False) Or (strctMySubject.b2009 = False) Or (strctMySubject.b2008 = False) Or (strctMySubject.b2007 = False) Or (strctMySubject.b2006 = False) Or (strctMySubject.b2005 = False) Or (strctMySubject.b2004 = False) Or (strctMySubject.b2003 = False) Or (strctMySubject.b2002 = False) Or (strctMySubject.b2001 = False) Or (strctMySubject.b2000 = False) Then
            ' When at least one of the eighteen year flags b2000 to b2017 is False, the search is
            ' limited to the years whose flag is True, listed in an IN clause on NendoCode.
            pb_sSQLstringWhere = "MainIndex.NendoCode IN ("

            ' strAnd records whether a year is already in the list, so a comma is written before
            ' every year except the first; with only b2003 and b2010 True the result is
            ' MainIndex.NendoCode IN (2003,2010).
            If strctMySubject.b2000 Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2000"
                strAnd = True
            End If
            If strctMySubject.b2001 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2001"
                strAnd = True
            End If

            If strctMySubject.b2002 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2002"
                strAnd = True
            End If
            If strctMySubject.b2003 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2003"
                strAnd = True
            End If
            If strctMySubject.b2004 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2004"
                strAnd = True
            End If
            If strctMySubject.b2005 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2005"
                strAnd = True
            End If
            If strctMySubject.b2006 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2006"
                strAnd = True
            End If
            If strctMySubject.b2007 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2007"
                strAnd = True
            End If
            If strctMySubject.b2008 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2008"
                strAnd = True
            End If
            If strctMySubject.b2009 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2009"
                strAnd = True
            End If
            If strctMySubject.b2010 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2010"
                strAnd = True
            End If
            If strctMySubject.b2011 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2011"
                strAnd = True
            End If
            If strctMySubject.b2012 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2012"
                strAnd = True
            End If
            If strctMySubject.b2013 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2013"
                strAnd = True
            End If
            If strctMySubject.b2014 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2014"
                strAnd = True
            End If
            If strctMySubject.b2015 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2015"
                strAnd = True
            End If
            If strctMySubject.b2016 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2016"
                strAnd = True
            End If
            If strctMySubject.b2017 Then
                If strAnd Then
                    pb_sSQLstringWhere = pb_sSQLstringWhere & ","
                End If
                pb_sSQLstringWhere = pb_sSQLstringWhere & "2017"
                strAnd = True
            End If

            ' Closes the IN list opened above, however many years were added.
            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
        Else
            ' With every year flag True no year filter applies; this FileID condition becomes the
            ' starting WHERE text instead, so later conditions are joined to it with AND.
            pb_sSQLstringWhere = "MainIndex.FileID<>0"
        End If

        '場所によってOrder byが違う
        pb_sSQLstringOrder = "FileID,DaimonID"
        '条件指定がない時にも表示
        Call MakeBaseSQL()

    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：年度
    ' 付随情報 : H9/7/24生成
    ' 　　　　   SQL生成:strctMySubject使用
    ' 備考       ﾒﾆｭｰに検索条件が属している時は必要条件ではないが、
    '		　　ｼｰﾄに検索条件データが属している時は必要条件で
    '		　　あるため、ANDは条件設定時に行う
    '-----------------------------------------------------------------
    Public Sub MakeJokenNendo(ByVal iYear As Integer)
        '------ 変数宣言 ------
        Dim iNendo2 As Integer

        '------ 変数定義 ------
        iNendo2 = 2030 - iYear

        '***** 前の条件があれば "AND" 演算子を先に入れる *****
        If pb_sSQLstringWhere <> "" Then
            ' Conditions accumulate: each call adds to whatever InitSQL and earlier calls left, so
            ' calling a routine twice ANDs both conditions. Here iNendo2 is 2030 - iYear, compared
            ' with characters five and six of FileID; iYear 2010 gives
            ' RIGHT(LEFT(MainIndex.FileID,6),2) = 20.
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        '*******************************************************

        'ファイルID5〜6桁目で検索
        pb_sSQLstringWhere = pb_sSQLstringWhere & "RIGHT(LEFT(MainIndex.FileID,6),2) = " & iNendo2

        ' Recomposes pb_sSQLstring so the new condition takes effect right away.
        Call MakeBaseSQL()

    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：工種
    ' 付随情報 : H9/7/24生成
    ' 　　　　   SQL生成:strctMySubject使用
    ' 列挙値   : 各工種定数
    ' 備考       ﾒﾆｭｰに検索条件が属している時は必要条件ではないが、
    '		　　ｼｰﾄに検索条件データが属している時は必要条件で
    '		　　あるため、ANDは条件設定時に行う
    '-----------------------------------------------------------------
    Public Sub MakeJokenKousyu(ByVal iKousyuCode As Integer)

        ' An empty WHERE gets no leading AND; otherwise the new condition is ANDed onto the
        ' existing text.
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        ' The code is appended unquoted as a number: iKousyuCode 3 gives UnivIndex.KousyuCode = 3.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "UnivIndex.KousyuCode = " & iKousyuCode

        Call MakeBaseSQL()

    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：問題あり(yes or no)
    ' 付随情報 : H9/7/24生成
    ' 　　　　   SQL生成:strctMySubject使用
    ' 　　　　   trueで"True" falseで"False"を出力すればOKなので問題はなし
    '-----------------------------------------------------------------
    Public Sub MakeJokenHensyuUmu(ByVal bYesNo As Boolean)
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        ' Concatenating a Boolean yields the text True or False, so bYesNo True appends
        ' MainIndex.DocExistCode = True, a literal Jet SQL accepts.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.DocExistCode = " & bYesNo

        Call MakeBaseSQL()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：解答あり(yes or no)
    ' 付随情報 : H9/7/24生成
    ' 　　　　   SQL生成:strctMySubject使用
    ' 　　　　   trueで"True" falseで"False"を出力すればOKなので問題はなし
    '-----------------------------------------------------------------
    Public Sub MakeJokenKaitouUmu(ByVal bYesNo As Boolean)
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        ' Same Boolean-to-text rule as MakeJokenHensyuUmu, applied to AnsExistCode.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.AnsExistCode = " & bYesNo

        Call MakeBaseSQL()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：メモあり(yes or no)
    ' 付随情報 : H9/7/24生成
    ' 　　　　   SQL生成:strctMySubject使用
    ' 　　　　   trueで"True" falseで"False"を出力すればOKなので問題はなし
    '-----------------------------------------------------------------
    Public Sub MakeJokenMemoUmu(ByVal bYesNo As Boolean)
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        ' True keeps rows whose memo still has text after trimming; for a Null memo the comparison
        ' yields Null, so such rows are left out.
        If bYesNo = True Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "TRIM(MainIndex.MainMemo)<>''"
        Else
            ' False accepts memos that are blank after trimming and also Null ones, which the
            ' equality test alone would not match.
            pb_sSQLstringWhere = pb_sSQLstringWhere & "(TRIM(MainIndex.MainMemo)='' OR ISNULL(MainIndex.MainMemo))"
        End If

        Call MakeBaseSQL()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：難易度
    ' 付随情報 : H9/7/30生成
    ' 　　　　   SQL生成:strctMySubject使用
    ' 列挙値   : 難易定数
    '-----------------------------------------------------------------
    Public Sub MakeJokenNanido(ByRef iNanidoCode() As Integer, ByRef bNot As Boolean)
        '------ 変数宣言 ------
        Dim iCount As Integer

        '***** 前の条件があれば "AND" 演算子を先に入れる *****
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If
        pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.NanidoCode "

        ' bNot turns the list into an exclusion: codes {1,3} with bNot True give
        ' MainIndex.NanidoCode NOT IN(1,3).
        If bNot Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "NOT "
        End If

        pb_sSQLstringWhere = pb_sSQLstringWhere & "IN("

        ' Walks the array from its lower to its upper bound and writes a comma after every element
        ' but the last.
        For iCount = LBound(iNanidoCode) To UBound(iNanidoCode)
            pb_sSQLstringWhere = pb_sSQLstringWhere & iNanidoCode(iCount)
            If iCount < UBound(iNanidoCode) Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & ","
            End If
        Next

        pb_sSQLstringWhere = pb_sSQLstringWhere & ")"

        Call MakeBaseSQL()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：解法系統
    ' 付随情報 : H9/8/22生成
    ' 列挙値   : 解法系統定数
    '-----------------------------------------------------------------
    Public Sub MakeJokenKaitou(ByRef iKaihouCode() As Integer, ByRef bNot As Boolean)
        '------ 変数宣言 ------
        Dim iCount As Integer

        '***** 前の条件があれば "AND" 演算子を先に入れる *****
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If


        ' NOT is written before the whole group, so with several codes it negates the OR of all of
        ' them.
        If bNot Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "NOT "
        End If

        ' Parentheses are added only when UBound is above 0, meaning several codes in a zero-based
        ' array; a single code stands alone, as in NOT STR(MainIndex.KaihouCode) LIKE '%2%'.
        If 0 < UBound(iKaihouCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "("
        End If
        For iCount = LBound(iKaihouCode) To UBound(iKaihouCode)
            ' Each code is matched as a substring of the stored code's text, so 2 also matches a
            ' stored 12 or 23; codes {2,5} give (STR(MainIndex.KaihouCode) LIKE '%2%' OR
            ' STR(MainIndex.KaihouCode) LIKE '%5%').
            pb_sSQLstringWhere = pb_sSQLstringWhere & "STR(MainIndex.KaihouCode) LIKE '%" & iKaihouCode(iCount) & "%'"
            If iCount < UBound(iKaihouCode) Then
                pb_sSQLstringWhere = pb_sSQLstringWhere & " OR "
            End If
        Next
        If 0 < UBound(iKaihouCode) Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & ")"
        End If
        Call MakeBaseSQL()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：学部
    ' 付随情報 : H9/6/12生成
    '-----------------------------------------------------------------
    Public Sub MakeJokenGakubu(ByVal T_Keitou As DataTable, ByVal bFlag As Boolean)
        ' Only the first cell of T_Keitou's first row is read, so the table needs at least one row
        ' or Rows(0) throws.
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' The value is matched right after an @ anywhere in GakubuCode; bFlag True keeps only its
        ' first character, so a value of 12 gives LIKE '%@1%', while False gives LIKE '%@12%'.
        If bFlag = True Then
            pb_sSQLstringWhere = pb_sSQLstringWhere & "FileIndex.GakubuCode LIKE '%@" & Left(T_Keitou.Rows(0)(0), 1) & "%'"
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & "FileIndex.GakubuCode LIKE '%@" & T_Keitou.Rows(0)(0) & "%'"
        End If

        Call MakeBaseSQL()

    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：大学
    ' 付随情報 : H9/6/12
    '-----------------------------------------------------------------
    Public Sub MakeJokenDaigaku(ByVal T_Daigaku As DataTable, ByVal bFlag As Boolean)
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' The first cell of T_Daigaku's first row is appended without quotes, as a number compared
        ' with AiueoCode; an empty table makes Rows(0) throw.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "UnivIndex.AiueoCode = " & T_Daigaku.Rows(0)(0)

        Call MakeBaseSQL()

    End Sub


    ''' <summary>
    ''' Filters on MainIndex.UnivCode using a university code passed in as text.
    ''' </summary>
    Public Sub MakeJokenDaigakuName(ByVal sUnivCode As String)

        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' Long.Parse with the invariant culture accepts surrounding whitespace and a sign and
        ' drops leading zeros, so 0042 becomes 42; text that is not a number throws
        ' FormatException after the AND above has already been appended.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "MainIndex.UnivCode = " & Long.Parse(sUnivCode, Globalization.CultureInfo.InvariantCulture).ToString(Globalization.CultureInfo.InvariantCulture)
        Call MakeBaseSQL()
    End Sub

    '-----------------------------------------------------------------
    ' 処理概要 : 条件設定：地域(都道府県)
    ' 付随情報 : H9/6/12
    '-----------------------------------------------------------------
    Public Sub MakeJokenChiiki(ByVal T_Chiiki As DataTable, ByVal bFlag As Boolean)
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' Same pattern as MakeJokenDaigaku: the first cell of T_Chiiki's first row, unquoted,
        ' compared with PrefCode.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "PrefIndex.PrefCode = " & T_Chiiki.Rows(0)(0)

        Call MakeBaseSQL()

    End Sub

    ''' <summary>
    ''' Matches schedules whose NitteiInfo text starts with the given number followed by a slash.
    ''' </summary>
    Public Sub MakeJokenNittei(ByVal iNittei As Integer)
        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' iNittei 1 gives LEFT(FileIndex.NitteiInfo,2) = '1/'; because only two characters are
        ' compared, only single-digit values can match.
        pb_sSQLstringWhere = pb_sSQLstringWhere & "LEFT(FileIndex.NitteiInfo,2) = '" & iNittei & "/'"

        Call MakeBaseSQL()
    End Sub

    ''' <summary>
    ''' Matches schedule or faculty text that contains the given letter in either its half-width or
    ''' its full-width form.
    ''' </summary>
    Public Sub MakeJokenHoushiki(ByVal sHoushiki As String)
        'Ａ・Ｂ・Ｃは半角だったり全角だったりするため
        Dim sHoushiki2 As String = ""

        ' Only A, B and C have a full-width counterpart here; for any other input sHoushiki2 stays
        ' an empty string.
        If sHoushiki = "A" Then
            sHoushiki2 = "Ａ"
        ElseIf sHoushiki = "B" Then
            sHoushiki2 = "Ｂ"
        ElseIf sHoushiki = "C" Then
            sHoushiki2 = "Ｃ"
        End If

        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' Single quotes in the caller's text are doubled so it stays inside the literal; A gives
        ' ((FileIndex.NitteiInfo LIKE '%A%' OR FileIndex.NitteiInfo LIKE '%Ａ%') OR
        ' (FileIndex.GakubuInfo LIKE '%A%' OR FileIndex.GakubuInfo LIKE '%Ａ%')).
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                             "((FileIndex.NitteiInfo LIKE '%" & Replace(sHoushiki, "'", "''") & "%' OR FileIndex.NitteiInfo LIKE '%" & sHoushiki2 & "%') OR "
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                             "(FileIndex.GakubuInfo LIKE '%" & Replace(sHoushiki, "'", "''") & "%' OR FileIndex.GakubuInfo LIKE '%" & sHoushiki2 & "%'))"

        Call MakeBaseSQL()
    End Sub

    ''' <summary>
    ''' Filters by first or second term, looking for any of five spellings in either the schedule
    ''' text or the faculty text.
    ''' </summary>
    Public Sub MakeJokenTerm(ByVal iTerm As Integer)
        Dim sKouki(4) As String

        ' iTerm 1 selects the first-term spellings; every other value, including 0, selects the
        ' second-term set.
        If iTerm = 1 Then
            sKouki(0) = "前期"
            sKouki(1) = "1次"
            sKouki(2) = "１次"
            sKouki(3) = "一次"
            sKouki(4) = "Ⅰ期"
        Else
            sKouki(0) = "後期"
            sKouki(1) = "2次"
            sKouki(2) = "２次"
            sKouki(3) = "二次"
            sKouki(4) = "Ⅱ期"
        End If

        If pb_sSQLstringWhere = "" Then
        Else
            pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
        End If

        ' The two column groups are ORed, so a row qualifies when any of the five words appears in
        ' NitteiInfo or in GakubuInfo; the outer parentheses make the whole test AND with earlier
        ' conditions as one unit.
        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                             "((FileIndex.NitteiInfo LIKE '%" & sKouki(0) & "%' OR FileIndex.NitteiInfo LIKE '%" & sKouki(1) & "%' OR FileIndex.NitteiInfo LIKE '%" & sKouki(2) & "%' OR FileIndex.NitteiInfo LIKE '%" & sKouki(3) & "%' OR FileIndex.NitteiInfo LIKE '%" & sKouki(4) & "%') OR "

        pb_sSQLstringWhere = pb_sSQLstringWhere & _
                             "(FileIndex.GakubuInfo LIKE '%" & sKouki(0) & "%' OR FileIndex.GakubuInfo LIKE '%" & sKouki(1) & "%' OR FileIndex.GakubuInfo LIKE '%" & sKouki(2) & "%' OR FileIndex.GakubuInfo LIKE '%" & sKouki(3) & "%' OR FileIndex.GakubuInfo LIKE '%" & sKouki(4) & "%'))"

        Call MakeBaseSQL()
    End Sub

#End Region

End Module
