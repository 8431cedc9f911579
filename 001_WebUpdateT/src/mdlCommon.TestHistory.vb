' Keeps the TestLogIndex history table of an OLE DB database and moves it to and from a text file.
' GetAllHistory reads every row into a HISTORYINDEX array. Export_His_CSV writes that array as a
' 16-column file with a title line. Inport_His_CSV reads such a file back: ChkCSVFormat picks the
' layout from the title line, divideHistoryData parses each line, GetMaxTestRenban and
' GetMaxTestID give each row a new key and ID, and AddTestLogIndex inserts it. Each database
' function opens its own connection from CreateDBConnStr; most pass failures back as an
' error-number string, with the message in a ByRef sErrMsg.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Data.OleDb

Partial Module mdlCommon

    ''' <summary>
    ''' Set_SetName formats a date with this and compares the result with the first ten characters
    ''' of the stored Date text. The '/' in a .NET custom format is the culture's date separator, so
    ''' the match only holds while stored text and the current culture use the same separator.
    ''' </summary>
    Public Const FORMAT_DATE As String = "yyyy/MM/dd"
    ''' <summary>
    ''' AddTestLogIndex stores the creation time as text in this layout, and Export_His_CSV writes
    ''' it the same way; divideHistoryData reads it back with CDate.
    ''' </summary>
    Public Const FORMAT_DATETIME As String = "yyyy/MM/dd HH:mm:ss"
    ''' <summary>
    ''' Inport_His_CSV returns this message whenever the StreamReader cannot be opened, for any
    ''' cause, not only a missing file.
    ''' </summary>
    Public Const pb_csMsg_09 As String = "指定されたファイルが存在しません。"

    '******************************************************************************
    '   【機能】 
    '       履歴を取得する。
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByRef strctHistory() As HISTORYINDEX : データを取得するためのデータ格納先
    '       ByRef sErrMsg As String              : エラー時のメッセージ格納先
    '
    '   【戻り値】
    '       正常=""、エラー=エラーコード(String)
    '
    '   【備考】
    '       
    '
    Function GetAllHistory(ByRef strctHistory() As HISTORYINDEX, ByRef sErrMsg As String) As String
        ' The connection is never opened here: OleDbDataAdapter.Fill opens a closed connection
        ' itself and closes it again when it is done.
        Dim clsConnect As New OleDbConnection
        Dim clsDataSet As New DataSet("DS_HISTORY")
        Dim clsAdapter As OleDbDataAdapter

        Dim clsTable As DataTable
        Dim clsRow As DataRow

        Dim sTemp As String
        Dim sSql As String
        Dim iRows As Integer
        Dim iLoop As Integer

        Static iFixedCnt As Integer = 0

        Try
            sTemp = ""
            sErrMsg = ""
            ' The column order here matches the table column order that AddTestLogIndex relies on,
            ' and the row loop below reads the columns by this index. Date DESC puts the newest
            ' history first.
            sSql = "SELECT "
            sSql &= "TestKey,"
            sSql &= "TestID,"
            sSql &= "Date,"
            sSql &= "FileNo,"
            sSql &= "NendoCode,"
            sSql &= "Daigakumei,"
            sSql &= "NitteiHoushiki,"
            sSql &= "GakubuGakka,"
            sSql &= "MondaiNo,"
            sSql &= "FindItems,"
            sSql &= "TestMemo,"
            sSql &= "DaimonNo,"
            sSql &= "KousyuName,"
            sSql &= "PrefName,"
            sSql &= "CommonNo,"
            sSql &= "SetName "
            sSql &= "FROM TestLogIndex "
            sSql &= "ORDER BY Date DESC,TestID,TestKey"

            ' DB接続
            clsConnect.ConnectionString = CreateDBConnStr

            'データ取得
            clsAdapter = New OleDbDataAdapter(sSql, clsConnect)
            ' The DataTable is named t_History only inside this local DataSet, so the name does
            ' not clash with tables used by other functions.
            clsAdapter.Fill(clsDataSet, "t_History")
            clsTable = clsDataSet.Tables("t_History")
            iRows = clsTable.Rows.Count

            ' When there are no rows this is ReDim(-1), which gives an empty array with UBound -1,
            ' so callers that loop to UBound do nothing.
            ReDim strctHistory(iRows - 1)

            For iLoop = 0 To iRows - 1

                clsRow = clsTable.Rows(iLoop)
                ' CStr and CInt throw on a DBNull value, so a NULL in any of these columns ends up
                ' in the Catch below and no array is returned. Column 10 (TestMemo) is not copied,
                ' so the sMemo field keeps its default.
                strctHistory(iLoop).iTestKey = CInt(clsRow(0))
                strctHistory(iLoop).iTestID = CInt(clsRow(1))
                strctHistory(iLoop).dateDate = CDate(clsRow(2))
                strctHistory(iLoop).sFileNo = CStr(clsRow(3))
                strctHistory(iLoop).sNendoCode = CStr(clsRow(4))
                strctHistory(iLoop).sDaigakumei = CStr(clsRow(5))
                strctHistory(iLoop).sNitteiHoushiki = CStr(clsRow(6))
                strctHistory(iLoop).sGakubuGakka = CStr(clsRow(7))
                strctHistory(iLoop).iMondaiNo = CInt(clsRow(8))
                strctHistory(iLoop).sFindItems = CStr(clsRow(9))
                strctHistory(iLoop).sDaimonNo = CStr(clsRow(11))
                strctHistory(iLoop).sKousyuName = CStr(clsRow(12))
                strctHistory(iLoop).sPrefName = CStr(clsRow(13))
                ' Concatenating with "" turns DBNull into an empty string, so NULL in CommonNo or
                ' SetName is accepted, unlike the other columns.
                strctHistory(iLoop).sCommonNo = CStr(clsRow(14) & "")
                strctHistory(iLoop).sSetName = CStr(clsRow(15) & "")
            Next iLoop

            clsConnect.Close()
            ' sTemp is still "" at this point, so success returns an empty string.
            GetAllHistory = sTemp

        Catch excp As Exception
            ' The VB Err object is filled from the caught exception, so callers get the number as
            ' text and the description through sErrMsg.
            sTemp = CStr(Err.Number)
            sErrMsg = Err.Description
            GetAllHistory = sTemp
        End Try

    End Function


    '******************************************************************************
    '   【機能】 
    '       ＤＢにＳｅｔＮａｍｅを設定する
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByVal strctHistory As HISTORYINDEX  : 設定するデータ
    '       ByVal sOrgLabel As String           : 変更前のSetName
    '       ByRef sErrMsg As String             : エラー時のメッセージ格納先
    '   【戻り値】
    '       正常=""、エラー=エラーコード(String)
    '
    '   【備考】
    '       
    '
    Function Set_SetName(ByVal strctHistory As HISTORYINDEX, _
                         ByVal sOrgLabel As String, _
                         ByRef sErrMsg As String) As String

        Dim clsConnect As New OleDbConnection
        Dim clsCommand As OleDbCommand
        Dim sSql As String
        Dim sTemp As String

        Try
            sSql = "UPDATE TestLogIndex "
            sSql = sSql & "SET SetName = ? "
            ' Renames a whole group: every row created on the given day that still has the old
            ' SetName gets the new one. Rows on other days keep their name even when it is the
            ' same.
            sSql = sSql & "WHERE LEFT(Date,10) = ?"
            sSql = sSql & "  AND SetName = ?"

            ' DB接続
            clsConnect.ConnectionString = CreateDBConnStr
            clsConnect.Open()
            clsCommand = New OleDbCommand(sSql, clsConnect)
            ' OLE DB binds '?' placeholders by the order in which parameters are added, not by
            ' name, so these three calls must stay in the order SetName, date, old name.
            clsCommand.Parameters.AddWithValue("@SetName", Trim(strctHistory.sSetName))
            ' Only the day part is passed, for example 2004/05/06, to match LEFT(Date,10) of the
            ' stored yyyy/MM/dd HH:mm:ss text.
            clsCommand.Parameters.AddWithValue("@Date", strctHistory.dateDate.ToString(FORMAT_DATE))
            clsCommand.Parameters.AddWithValue("@OrgLabel", Trim(sOrgLabel))
            clsCommand.ExecuteNonQuery()
            clsConnect.Close()
            ' On success this returns whatever sErrMsg held on entry, so callers must pass it in
            ' empty to get "" back.
            Set_SetName = sErrMsg

        Catch excp As Exception
            sTemp = Err.Number
            sErrMsg = Err.Description
            Set_SetName = sTemp
            clsConnect.Close()
        End Try

    End Function


    '******************************************************************************
    '   【機能】 
    '       testLogIndexから該当レコードを削除する
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByVal sDate As String               : 作成日(yyyy/MM/dd)
    '       ByVal sDaimonNo As String           : 大問NO
    '       ByVal sSetName As String            : SetName
    '       ByRef sErrMsg As String             : エラー時のメッセージ格納先
    '   【戻り値】
    '       正常=""、エラー=エラーコード(String)
    '
    '   【備考】
    '       
    '
    Function Del_TestLogIndex(ByVal sDate As String, _
                              ByVal sDaimonNo As String, _
                              ByVal sSetName As String, _
                              ByRef sErrMsg As String) As String

        Dim clsConnect As New OleDbConnection
        Dim clsCommand As OleDbCommand
        Dim sSql As String
        Dim sTemp As String

        Try
            sSql = "DELETE FROM TestLogIndex "
            ' All three conditions must match, so this removes one set's rows for one problem
            ' number on one day. sDate must be yyyy/MM/dd text for the LEFT(Date,10) comparison.
            sSql = sSql & "WHERE LEFT(Date,10) = ?"
            sSql = sSql & "  AND DaimonNo = ?"
            sSql = sSql & "  AND SetName = ?"

            ' DB接続
            clsConnect.ConnectionString = CreateDBConnStr
            clsConnect.Open()
            clsCommand = New OleDbCommand(sSql, clsConnect)
            ' Appending "" passes an empty string instead of Nothing when an argument is Nothing.
            clsCommand.Parameters.AddWithValue("@Date", sDate & "")
            clsCommand.Parameters.AddWithValue("@DaimonNo", sDaimonNo & "")
            clsCommand.Parameters.AddWithValue("@SetName", sSetName & "")
            clsCommand.ExecuteNonQuery()
            clsConnect.Close()
            Del_TestLogIndex = sErrMsg

        Catch excp As Exception
            sTemp = Err.Number
            sErrMsg = Err.Description
            Del_TestLogIndex = sTemp
            clsConnect.Close()
        End Try

    End Function


    '******************************************************************************
    '   【機能】 
    '       履歴ファイルをテキスト形式でエクスポートする
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByVal sCSVFileName As String : ファイル名
    '   【戻り値】
    '       正常=""、エラー=エラーコード(String)
    '
    '   【備考】
    '       
    '
    Function Export_His_CSV(ByVal sCSVFileName As String) As String

        Dim iLoop1 As Integer

        Dim sResult As String
        Dim sTemp As String
        Dim sErrMsg As String
        Dim strctMain() As HISTORYINDEX = Nothing

        Dim FileStreamObj As FileStream = Nothing
        Dim objWriter As StreamWriter = Nothing

        Try
            sErrMsg = ""
            ' The history is loaded first, so a database error returns "number:message" before any
            ' existing file is deleted.
            sResult = GetAllHistory(strctMain, sErrMsg)

            If sResult <> "" Then
                sErrMsg = sResult & ":" & sErrMsg
                Export_His_CSV = sErrMsg
                Exit Function
            End If

            ' ファイルの存在チェック/削除
            If File.Exists(sCSVFileName) Then
                ' The file is removed first because File.OpenWrite does not truncate. Without
                ' this, a shorter export would leave old bytes at the end.
                File.Delete(sCSVFileName)
            End If

            ' Encoding.Default is the system ANSI code page. Inport_His_CSV reads with the same
            ' encoding, so the Japanese title and values round-trip on the same machine setup.
            FileStreamObj = File.OpenWrite(sCSVFileName)
            objWriter = New StreamWriter(FileStreamObj, System.Text.Encoding.Default)

            ' The file was just recreated, so the end is position 0 and the seek leaves the
            ' position unchanged.
            objWriter.BaseStream.Seek(0, SeekOrigin.End)
            '１行目にタイトル行を格納
            sTemp = "ﾃｽﾄｷｰ,ﾃｽﾄID,作成日時,FileNo,年度,大学,日程・方式,学部・学科,問,検索条件,メモ,DaimonNo,校種,県,共通問題情報,問題作成時名称"
            ' The title has 15 commas, which is more than 10, so ChkCSVFormat classifies an
            ' exported file as the 2004 layout on re-import.
            objWriter.WriteLine(sTemp)

            ' Numbers and the date are written bare, and text fields are wrapped in double quotes.
            ' divideHistoryData depends on exactly this: it ends bare fields at a comma and quoted
            ' fields at the next quote.
            For iLoop1 = 0 To UBound(strctMain)

                sTemp = strctMain(iLoop1).iTestKey.ToString & "," '1ﾃｽﾄｷｰ
                sTemp &= strctMain(iLoop1).iTestID.ToString & "," '2ﾃｽﾄID

                sTemp &= strctMain(iLoop1).dateDate.ToString(FORMAT_DATETIME) & "," '3作成日時
                sTemp &= """" & strctMain(iLoop1).sFileNo & ""","                   '4FileNo
                sTemp &= """" & strctMain(iLoop1).sNendoCode & ""","
                sTemp &= """" & strctMain(iLoop1).sDaigakumei & ""","
                sTemp &= """" & strctMain(iLoop1).sNitteiHoushiki & ""","
                sTemp &= """" & strctMain(iLoop1).sGakubuGakka & ""","
                sTemp &= strctMain(iLoop1).iMondaiNo & ","
                sTemp &= """" & strctMain(iLoop1).sFindItems & ""","

                ' The memo column is always written as a quoted single space, so an import of this
                ' file stores " " as TestMemo.
                sTemp &= """ "","

                sTemp &= """" & strctMain(iLoop1).sDaimonNo & ""","
                sTemp &= """" & strctMain(iLoop1).sKousyuName & ""","
                sTemp &= """" & strctMain(iLoop1).sPrefName & ""","
                sTemp &= """" & strctMain(iLoop1).sCommonNo & ""","
                sTemp &= """" & strctMain(iLoop1).sSetName & """"

                objWriter.WriteLine(sTemp)
            Next iLoop1

            objWriter.Flush()
            objWriter.Close()
            FileStreamObj.Close()

            Export_His_CSV = sErrMsg

        Catch excp As Exception
            ' The writer and stream are closed inside their own Try so a second failure while
            ' closing cannot replace the error being returned.
            sErrMsg = Err.Number & ":" & Err.Description
            Export_His_CSV = sErrMsg
            Try
                If Not objWriter Is Nothing Then objWriter.Close()
                If Not FileStreamObj Is Nothing Then FileStreamObj.Close()
            Catch
            End Try
        End Try

    End Function


    '******************************************************************************
    '   【機能】 
    '       履歴ファイルをテキスト形式からインポートする
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByVal sCSVFileName As String : ファイル名
    '   【戻り値】
    '       正常=""、エラー=エラーコード(String)
    '
    '   【備考】
    '       
    '
    Function Inport_His_CSV(ByVal sCSVFileName As String) As String

        Dim sErrMsg As String
        Dim sTemp As String
        Dim sFileData As String
        Dim strctHisst As HISTORYINDEX

        Dim objReader As Object

        Dim iMaxTestID As Integer
        Dim iCurrTestID As Integer = -1
        Dim iMaxTestKey As Integer
        Dim iFormat As Integer

        Dim bErr03MathFind As Boolean = False
        Try
            sErrMsg = ""
            bErr03MathFind = False
            ' ファイルの存在チェック/読み込み
            Try
                ' The reader is held As Object and called late-bound under Option Strict Off,
                ' which is why lower-case ReadLine and Close calls compile.
                objReader = New StreamReader(sCSVFileName, System.Text.Encoding.Default)
            Catch excp As Exception
                sErrMsg = pb_csMsg_09
                Inport_His_CSV = sErrMsg
                Exit Function
            End Try

            ' タイトル行をスキップ
            sFileData = objReader.ReadLine()
            ' The first line is only used to choose the layout. It is never imported as data. An
            ' empty file gives Nothing here, and the IndexOf call in ChkCSVFormat then throws into
            ' the outer Catch.
            iFormat = ChkCSVFormat(sFileData)

            sFileData = objReader.readline()
            While Not sFileData Is Nothing

                ' Each "False And" term is always False, and And binds tighter than Or, so only a
                ' FileNo with "T" at index 4 is imported. All four Substring calls still run, so a
                ' FileNo shorter than five characters throws.
                strctHisst = divideHistoryData(sFileData, iFormat)

                ' 数学に新数学（文系）のデータがあれば読み込まない
                If strctHisst.sFileNo.Substring(4, 1) = "T" Or _
                   False And strctHisst.sFileNo.Substring(4, 1) = "K" Or _
                   False And strctHisst.sFileNo.Substring(4, 1) = "L" Or _
                   False And strctHisst.sFileNo.Substring(4, 1) = "S" Then

                    ' テストキーの取得・設定
                    sTemp = GetMaxTestRenban(iMaxTestKey, sErrMsg)
                    If sTemp <> "" Then
                        Inport_His_CSV = sTemp
                        Exit Function
                    End If
                    ' The maximum is read again for every row. Each row is inserted before the
                    ' next lookup, so keys run on from the table's current maximum; for example, a
                    ' maximum of 40 gives 41, then 42.
                    strctHisst.iTestKey = iMaxTestKey + 1

                    ' テストIDの取得・設定
                    If iCurrTestID <> strctHisst.iTestID Then
                        ' A new ID is fetched only when the file's TestID differs from the
                        ' previous imported row, so consecutive rows sharing one old ID stay
                        ' together under one new ID. For example, with a table maximum of 20, file
                        ' IDs 5,5,7 become 21,21,22.
                        sTemp = GetMaxTestID(iMaxTestID, sErrMsg)
                        If sTemp <> "" Then
                            Inport_His_CSV = sTemp
                            Exit Function
                        End If
                        iCurrTestID = strctHisst.iTestID
                    End If
                    ' For rows that repeat the previous TestID, iMaxTestID still holds the value
                    ' from the last lookup, so they get the same new ID.
                    strctHisst.iTestID = iMaxTestID + 1

                    ' インポート
                    sTemp = AddTestLogIndex(strctHisst, sErrMsg)
                    ' Rows are inserted one at a time without a transaction, so rows imported
                    ' before a failing line stay in the table.
                    If sTemp <> "" Then

                        objReader.close()
                        Inport_His_CSV = sErrMsg
                        Exit Function
                    End If

                Else
                    ' A rejected line is skipped, not an error: the remaining lines are still read
                    ' and imported.
                    bErr03MathFind = True
                End If

                sFileData = objReader.readline()
            End While

            objReader.close()
            ' This message replaces the empty success result even when other lines were imported,
            ' so callers cannot tell a partial import from a rejected file.
            If bErr03MathFind = True Then
                sErrMsg = "科目が異なる履歴データです。"
            End If
            Inport_His_CSV = sErrMsg

        Catch excp As Exception
            sErrMsg = Err.Number & ":" & Err.Description

            Inport_His_CSV = sErrMsg
        Finally
            ' This also runs on the early Exit Function paths. Closing a StreamReader a second
            ' time has no further effect.
            If Not objReader Is Nothing Then objReader.close()
        End Try

    End Function

    '******************************************************************************
    '   【機能】 
    '       TestLogIndexにデータを格納する
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByVal strctHistory As HISTORYINDEX  : データ格納先
    '       ByRef sErrMsg As String             : エラー時のメッセージ格納先
    '
    '   【戻り値】
    '       正常=""、エラー=エラーコード(String)
    '
    '   【備考】
    '       
    '
    Function AddTestLogIndex(ByVal strctHistory As HISTORYINDEX, ByRef sErrMsg As String) As String

        Dim clsConnect As New OleDbConnection
        Dim clsCommand As OleDbCommand

        Dim sSql As String

        Try

            '---------------------------------------------------------
            '   TestLogIndex に格納するSQL文を生成する
            '---------------------------------------------------------
            sSql = "INSERT INTO TestLogIndex VALUES("

            ' The 16 placeholders are filled by position, and there is no column list, so the
            ' parameter order below must follow the table's column order, the same order
            ' GetAllHistory selects.
            sSql &= "?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?"

            sSql &= ")"

            '----------------------------------------------------------------
            ' SQLの実行
            '----------------------------------------------------------------
            clsConnect.ConnectionString = CreateDBConnStr
            clsConnect.Open()

            clsCommand = New OleDbCommand(sSql, clsConnect)
            ' The parameter names are only labels for OLE DB; the order of these calls decides
            ' which column each value goes to.
            clsCommand.Parameters.AddWithValue("@TestKey", strctHistory.iTestKey) '1ﾃｽﾄｷｰ
            clsCommand.Parameters.AddWithValue("@TestID", strctHistory.iTestID) '1ﾃｽﾄID

            clsCommand.Parameters.AddWithValue("@Date", strctHistory.dateDate.ToString(FORMAT_DATETIME)) '2作成日時
            clsCommand.Parameters.AddWithValue("@FileNo", strctHistory.sFileNo & "")                     '3FileNo
            clsCommand.Parameters.AddWithValue("@NendoCode", strctHistory.sNendoCode & "")
            clsCommand.Parameters.AddWithValue("@Daigakumei", strctHistory.sDaigakumei & "")
            clsCommand.Parameters.AddWithValue("@NitteiHoushiki", strctHistory.sNitteiHoushiki & "")
            clsCommand.Parameters.AddWithValue("@GakubuGakka", strctHistory.sGakubuGakka & "")
            ' MondaiNo is sent as digit text, for example 7 becomes "7" and 0 becomes "0", and the
            ' database converts it to the column's type.
            clsCommand.Parameters.AddWithValue("@MondaiNo", Format(strctHistory.iMondaiNo, "#0"))
            clsCommand.Parameters.AddWithValue("@FindItems", strctHistory.sFindItems & "")
            clsCommand.Parameters.AddWithValue("@TestMemo", strctHistory.sMemo & "") ' メモ

            clsCommand.Parameters.AddWithValue("@DaimonNo", strctHistory.sDaimonNo & "")
            clsCommand.Parameters.AddWithValue("@KousyuName", strctHistory.sKousyuName & "")
            clsCommand.Parameters.AddWithValue("@PrefName", strctHistory.sPrefName & "")
            clsCommand.Parameters.AddWithValue("@CommonNo", strctHistory.sCommonNo & "")
            clsCommand.Parameters.AddWithValue("@SetName", strctHistory.sSetName & "")
            clsCommand.ExecuteNonQuery()
            clsConnect.Close()

            ' Like Set_SetName, success returns the caller's incoming sErrMsg, which
            ' Inport_His_CSV always passes as "".
            AddTestLogIndex = sErrMsg

        Catch excp As Exception
            sErrMsg = Err.Description
            AddTestLogIndex = Err.Number
            clsConnect.Close()
        End Try

    End Function

    '******************************************************************************
    '   【機能】 
    '       データを分割する
    '
    '   【機能説明】
    '
    '   【パラメータ】
    '       ByVal sBuffer As String  : CSVの1行
    '       ByVal iYear As Integer   : CSVの形式(2003/2004)
    '
    '   【戻り値】
    '       分割した履歴データ(HISTORYINDEX)
    '
    '   【備考】
    '       
    '
    Function divideHistoryData(ByVal sBuffer As String, ByVal iYear As Integer) As HISTORYINDEX

        Dim sTemp As String
        Dim iStart As Integer
        Dim iEnd As Integer
        Dim strctHistory As New HISTORYINDEX


        Try
            iStart = 0

            '1以降が解析データ
            iEnd = sBuffer.IndexOf(",", iStart)
            ' Bare fields run from iStart to the next comma. The first three are the key, the ID
            ' and the date, and CInt or CDate throws when they are not valid.
            sTemp = sBuffer.Substring(iStart, iEnd - iStart)
            strctHistory.iTestKey = CInt(sTemp)
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(",", iStart)
            sTemp = sBuffer.Substring(iStart, iEnd - iStart)
            strctHistory.iTestID = CInt(sTemp)
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(",", iStart)
            sTemp = sBuffer.Substring(iStart, iEnd - iStart)
            strctHistory.dateDate = CDate(sTemp)
            iStart = iEnd + 1

            ' ,"	
            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            ' For a quoted field iStart points at its opening quote, and the search from iStart+1
            ' finds the closing one. Example: for "AB","C" with iStart 0, the closing quote is at
            ' 3, the value is "AB", iEnd moves to the comma at 4, and iStart to 5, the next
            ' opening quote.
            strctHistory.sFileNo = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            strctHistory.sNendoCode = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            strctHistory.sDaigakumei = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            strctHistory.sNitteiHoushiki = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            strctHistory.sGakubuGakka = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(",", iStart)
            strctHistory.iMondaiNo = CInt(sBuffer.Substring(iStart, iEnd - iStart))
            iStart = iEnd + 1

            ' ,"	
            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            strctHistory.sFindItems = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            iEnd = sBuffer.IndexOf(""""c, iStart + 1)
            strctHistory.sMemo = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
            iEnd += 1
            iStart = iEnd + 1

            ' The 2004 layout adds DaimonNo, KousyuName, PrefName, CommonNo and SetName after the
            ' memo. The 2003 layout ends at the memo, so these values are built instead.
            If iYear >= 2004 Then
                iEnd = sBuffer.IndexOf(""""c, iStart + 1)
                strctHistory.sDaimonNo = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
                iEnd += 1
                iStart = iEnd + 1

                iEnd = sBuffer.IndexOf(""""c, iStart + 1)
                strctHistory.sKousyuName = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
                iEnd += 1
                iStart = iEnd + 1

                iEnd = sBuffer.IndexOf(""""c, iStart + 1)
                strctHistory.sPrefName = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
                iEnd += 1
                iStart = iEnd + 1


                iEnd = sBuffer.IndexOf(""""c, iStart + 1)
                strctHistory.sCommonNo = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
                iEnd += 1
                iStart = iEnd + 1

                ' On a 15-field line, iStart ends up two characters past the end of the string, so
                ' IndexOf throws ArgumentOutOfRangeException and the handler below runs.
                Try
                    iEnd = sBuffer.IndexOf(""""c, iStart + 1)
                    strctHistory.sSetName = sBuffer.Substring(iStart + 1, iEnd - iStart - 1)
                    iEnd += 1
                    iStart = iEnd + 1

                Catch excp As Exception
                    ' 昔の履歴データは、工集名称が無い。
                    strctHistory.sSetName = strctHistory.sCommonNo
                    ' In that shorter layout the last quoted value has been read into sCommonNo,
                    ' so it is moved to sSetName and sCommonNo is left empty.
                    strctHistory.sCommonNo = ""
                End Try

            Else
                ' The problem number is built from the first six characters of FileNo followed by
                ' MondaiNo in hexadecimal; for example, MondaiNo 12 appends "C". A FileNo shorter
                ' than six characters throws.
                strctHistory.sDaimonNo = strctHistory.sFileNo.Substring(0, 6) & Hex(strctHistory.iMondaiNo)
                strctHistory.sKousyuName = " "
                strctHistory.sPrefName = " "
                strctHistory.sCommonNo = ""
                ' Old files carry no set name, so the original TestID text becomes the name, for
                ' example "15". The rows of one old test therefore stay grouped.
                strctHistory.sSetName = strctHistory.iTestID.ToString
            End If

            divideHistoryData = strctHistory

        Catch excp As Exception
            ' A malformed line shows a message box and the error is raised again to the caller.
            MsgBox("エラー：" & CStr(Err.Number) & vbCrLf & Err.Description)
            divideHistoryData = strctHistory
            Throw

        End Try


    End Function

    Public Function ChkCSVFormat(ByVal sTitle As String) As Integer

        Dim iComma As Integer
        Dim iChar As Integer = 0

        iComma = 0
        While iChar <> -1
            ' The search starts at iChar+1, so a comma at index 0 is never counted. The loop ends
            ' when IndexOf returns -1.
            iChar = sTitle.IndexOf(",", iChar + 1)
            If iChar <> -1 Then
                iComma += 1
            End If
        End While

        '16項目だと解析項目追加後
        If iComma > 10 Then
            ' More than 10 commas means more than 11 fields; the 2003 layout has 11 fields (10
            ' commas), and the exported title has 16.
            ChkCSVFormat = 2004
        Else
            ChkCSVFormat = 2003
        End If

    End Function

    '******************************************************************************
    ' 機能）
    '   TestLogIndex上のテストキーのMAX値を取得する
    ' 引数）
    '   ByRef iTestKey As Integer   : MAX値の格納先
    '   ByRef sErrMsg As String     : エラー時のメッセージ格納先
    ' 返値)
    '   ""          : 正常時
    '   エラーコード : エラー時
    '
    '
    Function GetMaxTestRenban(ByRef iTestKey As Integer, ByRef sErrMsg As String) As String

        Dim clsConnect As New OleDbConnection
        Dim clsDataSet As New DataSet("DS_FILENO")
        Dim clsAdapter As OleDbDataAdapter
        Dim sSql As String

        Dim clsTable As DataTable
        Dim clsRow As DataRow

        Dim iRows As Integer

        Try

            ' DB接続
            clsConnect.ConnectionString = CreateDBConnStr


            sSql = "SELECT "
            ' MAX over an empty table still returns one row, but its value is DBNull.
            sSql &= "MAX(TestKey) "
            sSql &= "FROM TestLogIndex "

            'データ取得
            clsAdapter = New OleDbDataAdapter(sSql, clsConnect)
            clsAdapter.Fill(clsDataSet, DT_MAININDEX)
            clsTable = clsDataSet.Tables(DT_MAININDEX)
            iRows = clsTable.Rows.Count

            Try
                ' CInt(DBNull) throws, so an empty table ends up in the Catch and gives 0, and the
                ' first imported row then gets key 1.
                clsRow = clsTable.Rows(0)
                iTestKey = CInt(clsRow(0))
                sErrMsg = ""

            Catch excp As Exception
                ' データなしの時は0
                iTestKey = 0
                sErrMsg = ""
            End Try

            clsConnect.Close()

            GetMaxTestRenban = sErrMsg

        Catch excp As Exception
            sErrMsg = Err.Description
            GetMaxTestRenban = Err.Number
        End Try

    End Function

    '******************************************************************************
    ' 機能）
    '   TestLogIndex上のテストIDのMAX値を取得する
    ' 引数）
    '   ByRef iTestID As Integer    : MAX値の格納先
    '   ByRef sErrMsg As String     : エラー時のメッセージ格納先
    ' 返値)
    '   ""          : 正常時
    '   エラーコード : エラー時
    '
    '
    Function GetMaxTestID(ByRef iTestID As Integer, ByRef sErrMsg As String) As String

        Dim clsConnect As New OleDbConnection
        Dim clsDataSet As New DataSet("DS_FILENO")
        Dim clsAdapter As OleDbDataAdapter
        Dim sSql As String

        Dim clsTable As DataTable
        Dim clsRow As DataRow

        Dim iRows As Integer

        Try

            ' DB接続
            clsConnect.ConnectionString = CreateDBConnStr


            sSql = "SELECT "
            sSql &= "MAX(TestID) "
            sSql &= "FROM TestLogIndex "

            'データ取得
            clsAdapter = New OleDbDataAdapter(sSql, clsConnect)
            clsAdapter.Fill(clsDataSet, DT_MAININDEX)
            clsTable = clsDataSet.Tables(DT_MAININDEX)
            iRows = clsTable.Rows.Count

            Try
                clsRow = clsTable.Rows(0)
                ' As with TestKey, an empty table gives DBNull here, which the Catch turns into 0,
                ' so the first new ID is 1.
                iTestID = CInt(clsRow(0))
                sErrMsg = ""

            Catch excp As Exception
                ' データなしの時は0
                iTestID = 0
                sErrMsg = ""
            End Try

            clsConnect.Close()

            GetMaxTestID = sErrMsg

        Catch excp As Exception
            sErrMsg = Err.Description
            GetMaxTestID = Err.Number
        End Try

    End Function

    '
    ' 逆引き ＤＢＦＬから大問ＮＯから問題本体を取得する。
    '
    Function GetDaimonNo2Source(ByVal sDaimonNo As String) As String
        Dim clsConnect As New OleDbConnection
        Dim clsDataSet As New DataSet("DS_DAIMON")
        Dim clsAdapter As OleDbDataAdapter
        Dim sSql As String
        Dim sTemp As String = ""

        Try
            ' DB接続
            clsConnect.ConnectionString = CreateDBConnStr
            ' Only the first matching row is used. No match, a NULL value or any database error
            ' all give "".
            sSql = "SELECT SourceText FROM MainIndex WHERE DaimonNo=?"
            clsAdapter = New OleDbDataAdapter(sSql, clsConnect)
            clsAdapter.SelectCommand.Parameters.AddWithValue("@DaimonNo", sDaimonNo & "")
            clsAdapter.Fill(clsDataSet, DT_MAININDEX)
            Try
                ' Rows(0) throws when no row matched, and the inner Catch turns that into an empty
                ' string.
                sTemp = CStr(clsDataSet.Tables(DT_MAININDEX).Rows(0).Item(0).ToString & "")
            Catch excp As Exception
                ' エラーの時は"";問題文なし
                sTemp = ""
            End Try
            clsConnect.Close()
        Catch excp As Exception
            ' エラーの時は""
        End Try
        GetDaimonNo2Source = sTemp
    End Function

    Public Sub Set_SubjectCode()
        Dim iCount As Integer ' Counter
        Dim sSubjectCodeJP As String()
        Dim sSubjectCodeEN As String()
        Dim sSubjectCode As String()

        ' The three arrays are parallel: the same index gives the Japanese name, the English name
        ' and the one-letter code of one subject.
        sSubjectCodeJP = New String() _
                {"英語", "数学", "物理", "化学", "生物", _
                 "国語", "日本史", "世界史", "地理", "公民", "地学", "総合"}
        sSubjectCodeEN = New String() _
                {"English", "Mathematics", "Physics", "Chemistry", "Biology", _
                 "Japanese", "History", "WorldHistory", "Geography", "Civics", "Earth", "General"}

        sSubjectCode = New String() _
                {"E", "M", "P", "C", "B", _
                 "J", "H", "W", "G", "V", "T", "Z"}

        Try
            ' "T" is at index 10, so strctMySubject is set to "Earth" and "地学". "T" is also the
            ' letter Inport_His_CSV requires at index 4 of FileNo.
            For iCount = LBound(sSubjectCode) To UBound(sSubjectCode)
                If "T" = sSubjectCode(iCount) Then
                    strctMySubject.sSubjectNameEN = sSubjectCodeEN(iCount)
                    strctMySubject.sSubjectNameJP = sSubjectCodeJP(iCount)
                    Exit For
                End If
            Next
            ' ReadRegistry runs only after the subject names are set. Any exception from the
            ' lookup or from ReadRegistry is swallowed by the empty Catch.
            ReadRegistry()
        Catch excp As Exception

        End Try
    End Sub
End Module
