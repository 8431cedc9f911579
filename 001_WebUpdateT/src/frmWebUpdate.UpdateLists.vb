Imports System.IO

Partial Public Class frmWebUpdate
	Inherits System.Windows.Forms.Form

	'Web 更新用に変更

	'UpdateFileを格納

	'テスト用フラグ

	'中止用定数

	'更新用のファイル
	Private Const pv_csWebUpdateFileName As String = "WebUpdate_T.mdb"
	'WebUpdate_T.mdbの格納場所

	'2010年4月編集箇所
	'作業用ディレクトリ（受け取り用）

	'2012年8月

	'DataSet格納用変数
	Private Const pv_csDS_WebUpdate As String = "DS_WebUpdate"
	''' <summary>
	''' DataSet and table names for the update-log read; the table name is passed to Fill and then
	''' used again to look the table up, so both uses must keep the same value.
	''' </summary>
	Private Const pv_csDS_UpdateLog As String = "DS_WebUpdateLog"
	Private Const pv_csDT_UpdateLog As String = "WebUpdateLog"

	'定数

	'WEB_UPDATE格納用変数

	'UPDATE_LOGの数を格納

	''' <summary>
	''' 更新用MDBダウンロード
	''' </summary>
	''' <returns>
	''' エラー文字列が返ります（正常時は空文字）。
	''' </returns>
	Private Function Get_UpdateMdb(Optional ByVal lNendo As Integer = pv_clNendo) As String

		'Webサイトから更新ファイル（WebUpdate_T.mdb）を取得し、
		'WorkDirに格納する

		Dim myCursor As Cursor
		' The current cursor is saved here and restored in Finally, so the wait cursor is undone
		' on success, failure or skip.
		myCursor = Cursor.Current
		Dim strError As String = ""

		Try
			Cursor.Current = Cursors.WaitCursor

			Dim strSource As String
			strError = ""

			' The inner Try turns any problem building the address or downloading into the single
			' website error message, so the outer Catch only sees failures outside the download.
			Try

				' For the default year the address template may have "/Update/" swapped for
				' "/Test/" in test mode, and then "####" is replaced by the year; for example 2008
				' in the other branch gives the template with "####" replaced by "2008", followed
				' by the file name.
				If lNendo = pv_clNendo Then
					strSource = Replace( _
									  IIf( _
										 pv_bIsTestMode, _
										 Replace(pv_csURL_UpdMdb, "/Update/", "/Test/"), _
										 pv_csURL_UpdMdb), _
							   "####", lNendo) _
							 & pv_csWebUpdateFileName

				ElseIf lNendo = 2010 Then
					strSource = "http://update.lanrilor.example/Xam2010/1zb7OeAj/TestDoc_T/WebUpdate_T.mdb"

				ElseIf lNendo = 2004 Then
					strSource = "http://update.lanrilor.example/Xam2004/Update/Aug/TestDoc_T/WebUpdate_T.mdb"

				Else
					' Years other than the default, 2010 and 2004 use the same template as the
					' default year, but without the test-mode substitution.
					strSource = Replace(pv_csURL_UpdMdb, "####", lNendo) _
								 & pv_csWebUpdateFileName

				End If

				' Deleting the old copy first means that a failed download leaves no earlier
				' WebUpdate_T.mdb behind for the later queries to read as if it were new.
				File.Delete(pv_sWorkDir & pv_csWebUpdateFileName)
				webClient.DownloadFile(strSource, pv_sWorkDir & pv_csWebUpdateFileName)

			Catch ex As Exception
				' The exception detail is dropped; callers only get the website error constant.
				strError = MSG_ERRUPDATEWEBSITE
			End Try

		Catch ex As Exception
			strError = "(Get_UpdateMdb)" & _
				"エラー番号：" & Err.Number & vbCrLf & _
				Err.Description
		Finally
			Cursor.Current = myCursor
		End Try

		' A pending skip request overrides both success and any error, so callers test for
		' pv_csRequestSkip before anything else.
		If pb_bRequestSkip Then strError = pv_csRequestSkip

		Return strError

	End Function

	''' <summary>
	''' 更新用MDBの最新データ日付を取得
	''' </summary>
	''' <remarks>
	''' パソコン内に記録されている最新のデータ日付よりも古ければ、
	''' 検索結果としてpv_csGetRecordSkipを返します
	''' （WebUpdate_T.mdb）
	''' </remarks>
	Private Function Get_NewestDataUpdateMDB() As String

		Dim myCursor As Cursor
		myCursor = Cursor.Current
		Dim strError As String = ""
		Dim oleCn As New System.Data.OleDb.OleDbConnection
		Dim ds As New DataSet(pv_csDS_WebUpdate)	'DataSet
		Dim strSQL As String

		' The result stays empty when the MDB holds newer data, when no matching row exists, or
		' when the registry has no stored time.
		Get_NewestDataUpdateMDB = ""

		Try
			Cursor.Current = Cursors.WaitCursor

			'img更新用のFileDBから最新日付を取得----------------------------------
			'（img検索用のMDBのため対象を年で絞り込まない）
			'*****************************************
			strSQL = "SELECT TOP 1 MAX(ID),Date FROM WebUpdate"

			'2014年4月13日修正
			'加工ファイルの場合、2011と2010のMEDBは更新されない可能性がある

			'*****************************
			'更新確認は一旦最終年解禁とし、該当年のみ更新
			strSQL &= " WHERE Year IN(0"
			' The list starts with 0, so rows with Year 0 always match and every enabled year can
			' be added with a leading comma; with only 2017 and 2015 enabled, the clause becomes
			' "WHERE Year IN(0,2017,2015)".
			If pv_strctEnabled.b2017 Then strSQL &= ",2017" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2016 Then strSQL &= ",2016" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2015 Then strSQL &= ",2015" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2014 Then strSQL &= ",2014"
			If pv_strctEnabled.b2013 Then strSQL &= ",2013"
			If pv_strctEnabled.b2012 Then strSQL &= ",2012"
			If pv_strctEnabled.b2011 Then strSQL &= ",2011"
			If pv_strctEnabled.b2010 Then strSQL &= ",2010"
			If pv_strctEnabled.b2009 Then strSQL &= ",2009"
			If pv_strctEnabled.b2008 Then strSQL &= ",2008"
			If pv_strctEnabled.b2007 Then strSQL &= ",2007"
			If pv_strctEnabled.b2006 Then strSQL &= ",2006"
			If pv_strctEnabled.b2005 Then strSQL &= ",2005"
			If pv_strctEnabled.b2004 Then strSQL &= ",2004"
			If pv_strctEnabled.b2003 Then strSQL &= ",2003"
			If pv_strctEnabled.b2002 Then strSQL &= ",2002"
			If pv_strctEnabled.b2001 Then strSQL &= ",2001"
			If pv_strctEnabled.b2000 Then strSQL &= ",2000"
			strSQL &= ")"
			' Grouping by Date and ordering by the largest ID in each group, together with TOP 1,
			' leaves one row: the date of the group that holds the highest matching ID.
			strSQL &= " GROUP BY Date"
			strSQL &= " ORDER BY MAX(ID) DESC"


			oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
										pv_sWorkDir & "WebUpdate_T.mdb" & _
										";Persist Security Info=False"

			Dim da As New System.Data.OleDb.OleDbDataAdapter(strSQL, oleCn)
			Dim dt As DataTable

			'SELECT実行
			da.Fill(ds, "MAXID_DATECHECK")
			dt = ds.Tables("MAXID_DATECHECK")
			' If no row matches, the newest date is not compared at all and the result stays
			' empty.
			If dt.Rows.Count > 0 Then

				'【前回確認時期と比較】 日付で比較
				Dim strUpdateTime As String
				' Prefixing "" turns a missing key, which GetValue returns as Nothing, into an
				' empty string; a missing value name returns the "" default.
				strUpdateTime = "" & _
				   My.Computer.Registry.GetValue("HKEY_CURRENT_USER\SOFTWARE\LANRILOR\XAM2017\" & strctMySubject.sSubjectNameEN, "WebUpdateTime", "")
				If strUpdateTime <> "" Then		'レジストリの記録あり
					' Both dates are formatted as "#yyyy/MM/dd#" and compared as strings, and the
					' fixed width makes text order follow date order. An MDB date of 2015/03/01
					' against a stored 2015/03/10 gives the skip result, while an equal date does
					' not, so updates published on the same day are still treated as new.
					If "#" & Format(dt.Rows(0)("Date"), "yyyy/MM/dd") & "#" _
										< "#" & Format(CType("#" & strUpdateTime & "#", Date), "yyyy/MM/dd") & "#" Then
						Get_NewestDataUpdateMDB = pv_csGetRecordSkip	'更新データなし
					End If
				End If

			End If

			oleCn.Close()

		Catch ex As Exception
			strError = "(Get_NewestDataUpdateMDB)" & _
				"エラー番号：" & Err.Number & vbCrLf & _
				Err.Description
		Finally
			Cursor.Current = myCursor
		End Try

		If pb_bRequestSkip Then strError = pv_csRequestSkip
		' A skip request replaces any error, and any error replaces the pv_csGetRecordSkip result.
		If strError <> "" Then Get_NewestDataUpdateMDB = strError

	End Function


	''' <summary>
	''' 【アップデートのファイル更新のみ】をピックアップ
	''' </summary>
	''' <remarks>
	''' 構造体配列strctWebUpdate（インターネット上の複数データ）が作成されます
	''' （WebUpdate_T.mdb）
	''' </remarks>
	Private Function Get_AllDataUpdateMDBonlyProgram(Optional ByVal lNendo As Integer = pv_clNendo) As String

		Dim myCursor As Cursor
		myCursor = Cursor.Current
		Dim strError As String = ""

		Dim oleCn As New System.Data.OleDb.OleDbConnection
		Dim ds As New DataSet(pv_csDS_WebUpdate)	'DataSet
		Dim strSQL As String
		Dim dt As DataTable

		Dim lCount_T As Integer	'DB内の項目数
		Dim lIndex As Integer	'ループ用
		Dim lArrayIndex As Integer = 0	'配列開始Index
		Dim dr As DataRow
		' The result stays empty when the type code starts with "001" or when no row matches; "OK"
		' is returned only when rows were added.
		Get_AllDataUpdateMDBonlyProgram = ""

		Try
			'MDBから全てのデータを取得----------------------------------
			If pv_sUpdateFile.Substring(0, 3) = "001" Then Exit Function

			Cursor.Current = Cursors.WaitCursor

			' The selected columns depend on the year: from 2011 on, nine columns including Ver
			' and Release; from 2006 to 2010, seven with Priority; earlier years, six. The loop
			' below reads columns by index to match this.
			If 2011 <= lNendo Then
				strSQL = "SELECT ID,Date,Year,Path,FileName,Text,Priority,Ver,Release"
			ElseIf 2006 <= lNendo Then
				strSQL = "SELECT ID,Date,Year,Path,FileName,Text,Priority"
			Else
				strSQL = "SELECT ID,Date,Year,Path,FileName,Text"
			End If
			strSQL &= " FROM WebUpdate"

			'****************************************
			strSQL &= " WHERE Year IN(0"
			If pv_strctEnabled.b2017 Then strSQL &= ",2017" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2016 Then strSQL &= ",2016" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2015 Then strSQL &= ",2015" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2014 Then strSQL &= ",2014"
			If pv_strctEnabled.b2013 Then strSQL &= ",2013"
			If pv_strctEnabled.b2012 Then strSQL &= ",2012"
			If pv_strctEnabled.b2011 Then strSQL &= ",2011"
			If pv_strctEnabled.b2010 Then strSQL &= ",2010"
			If pv_strctEnabled.b2009 Then strSQL &= ",2009"
			If pv_strctEnabled.b2008 Then strSQL &= ",2008"
			If pv_strctEnabled.b2007 Then strSQL &= ",2007"
			If pv_strctEnabled.b2006 Then strSQL &= ",2006"
			If pv_strctEnabled.b2005 Then strSQL &= ",2005"
			If pv_strctEnabled.b2004 Then strSQL &= ",2004"
			If pv_strctEnabled.b2003 Then strSQL &= ",2003"
			If pv_strctEnabled.b2002 Then strSQL &= ",2002"
			If pv_strctEnabled.b2001 Then strSQL &= ",2001"
			If pv_strctEnabled.b2000 Then strSQL &= ",2000"
			strSQL &= ")"

			'strSQLの文末に、検索ファイルの種類を加える
			'********************************************************************

			Try
				strSQL &= " AND "				'（）内に各ファイル検索
				' Each of the listed codes adds the same filter, which limits rows to file names
				' ending in ".exe" in any letter case.
				Select Case pv_sUpdateFile.Substring(0, 3)
					Case "100"	'プログラムのみ
						strSQL &= "(FileName LIKE '%.[eE][xX][eE]')"

					Case "010"	'EXCEL
						strSQL &= "(FileName LIKE '%.[eE][xX][eE]')"

					Case "322", "232", "223"
						strSQL &= "(FileName LIKE '%.[eE][xX][eE]')"

				End Select

			Catch ex As Exception

			Finally

			End Try
			'********************************************************************

			If 2006 <= lNendo Then
				' Priority can only be used for ordering from 2006 on, because only those queries
				' select it.
				strSQL &= " ORDER BY Priority DESC, ID, Date DESC"
			Else
				strSQL &= " ORDER BY ID, Date DESC"
			End If

			oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
										pv_sWorkDir & "WebUpdate_T.mdb" & _
										";Persist Security Info=False"

			' The skip request is checked just before and just after the query. Exit Function
			' inside Try still runs Finally, so the cursor is restored, and the value set here is
			' returned without the checks at the end of the method.
			If pb_bRequestSkip Then
				Get_AllDataUpdateMDBonlyProgram = pv_csRequestSkip
				Exit Function
			End If

			Dim da As New System.Data.OleDb.OleDbDataAdapter(strSQL, oleCn)

			'SELECT実行
			da.Fill(ds, pv_csDT_WebUpdate)

			If pb_bRequestSkip Then
				Get_AllDataUpdateMDBonlyProgram = pv_csRequestSkip
				Exit Function
			End If

			dt = ds.Tables(pv_csDT_WebUpdate)
			lCount_T = dt.Rows.Count
			' The count accumulates across calls, so it matches the total length of strctWebUpdate
			' only if both start from zero or Nothing together.
			pv_iWebUpdateNum += lCount_T

			If lCount_T > 0 Then	'データがあれば

				' New rows are appended after any entries from earlier calls; with 5 existing
				' entries and 3 new rows, the array is resized to upper bound 7 and rows fill
				' indices 5 to 7. To start a new list, strctWebUpdate must be Nothing.
				If strctWebUpdate Is Nothing Then
					ReDim strctWebUpdate(lCount_T - 1)
				Else
					lArrayIndex = strctWebUpdate.Length
					ReDim Preserve strctWebUpdate(lArrayIndex + lCount_T - 1)
				End If

				' Each entry records the requested year in iXamYear, apart from the row's own
				' Year. Years without Priority get 1, and years before 2011 get version and
				' release 0.
				For lIndex = 0 To lCount_T - 1
					dr = dt.Rows(lIndex)
					With strctWebUpdate(lArrayIndex + lIndex)
						.iXamYear = lNendo
						.iID = CType(dr(0), Integer)
						.dDate = CType(dr(1), Date)
						.iYear = CType(dr(2), Integer)
						.sPath = CType(dr(3), String)
						.sFileName = CType(dr(4), String)
						.sText = CType(dr(5), String)
						.bFlg = False
						If 2006 <= lNendo Then
							.iPriority = CType(dr(6), Integer)
						Else
							.iPriority = 1
						End If
						If 2011 <= lNendo Then
							.iVersion = CType(dr(7), Integer)
							.iRelease = CType(dr(8), Integer)
						Else
							.iVersion = 0
							.iRelease = 0
						End If
					End With
				Next lIndex
				' Only this method reports "OK" for loaded rows; the method that excludes program
				' files returns an empty string on success.
				strError = "OK"
			End If

			oleCn.Close()

		Catch ex As Exception
			strError = "(Get_AllDataUpdateMDBonlyProgram)" & _
				"エラー番号：" & Err.Number & vbCrLf & _
				Err.Description
		Finally
			Cursor.Current = myCursor
		End Try

		If pb_bRequestSkip Then strError = pv_csRequestSkip

		' An empty or "OK" result means no error occurred.
		Get_AllDataUpdateMDBonlyProgram = strError

	End Function

	''' <summary>
	''' 【アップデートのプログラムファイルを除去】をピックアップ
	''' </summary>
	''' <remarks>
	''' 構造体配列strctWebUpdate（インターネット上の複数データ）が作成されます
	''' （WebUpdate_T.mdb）
	''' </remarks>
	Private Function Get_AllDataUpdateMDBwithoutProgram(Optional ByVal lNendo As Integer = pv_clNendo) As String

		Dim myCursor As Cursor
		myCursor = Cursor.Current
		Dim strError As String = ""

		Dim oleCn As New System.Data.OleDb.OleDbConnection
		Dim ds As New DataSet(pv_csDS_WebUpdate)	'DataSet
		Dim strSQL As String
		Dim dt As DataTable

		Dim lCount_T As Integer	'DB内の項目数
		Dim lIndex As Integer	'ループ用
		Dim lArrayIndex As Integer = 0	'配列開始Index
		Dim dr As DataRow
		Get_AllDataUpdateMDBwithoutProgram = ""

		Try
			'MDBから全てのデータを取得----------------------------------

			Cursor.Current = Cursors.WaitCursor

			'WebUpdateテーブル-----------------------------------------------------
			If 2011 <= lNendo Then
				strSQL = "SELECT ID,Date,Year,Path,FileName,Text,Priority,Ver,Release"
			ElseIf 2006 <= lNendo Then
				strSQL = "SELECT ID,Date,Year,Path,FileName,Text,Priority"
			Else
				strSQL = "SELECT ID,Date,Year,Path,FileName,Text"
			End If
			strSQL &= " FROM WebUpdate"

			'****************************************
			strSQL &= " WHERE Year IN(0"
			If pv_strctEnabled.b2017 Then strSQL &= ",2017" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2016 Then strSQL &= ",2016" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2015 Then strSQL &= ",2015" '4月30日経過後は、試験年度は今年
			If pv_strctEnabled.b2014 Then strSQL &= ",2014"
			If pv_strctEnabled.b2013 Then strSQL &= ",2013"
			If pv_strctEnabled.b2012 Then strSQL &= ",2012"
			If pv_strctEnabled.b2011 Then strSQL &= ",2011"
			If pv_strctEnabled.b2010 Then strSQL &= ",2010"
			If pv_strctEnabled.b2009 Then strSQL &= ",2009"
			If pv_strctEnabled.b2008 Then strSQL &= ",2008"
			If pv_strctEnabled.b2007 Then strSQL &= ",2007"
			If pv_strctEnabled.b2006 Then strSQL &= ",2006"
			If pv_strctEnabled.b2005 Then strSQL &= ",2005"
			If pv_strctEnabled.b2004 Then strSQL &= ",2004"
			If pv_strctEnabled.b2003 Then strSQL &= ",2003"
			If pv_strctEnabled.b2002 Then strSQL &= ",2002"
			If pv_strctEnabled.b2001 Then strSQL &= ",2001"
			If pv_strctEnabled.b2000 Then strSQL &= ",2000"
			strSQL &= ")"

			'strSQLの文末に、検索ファイルの種類を加える
			'********************************************************************

			Try
				strSQL &= " AND ("				'（）内に各ファイル検索
				' Rows whose trimmed FileName and Path are both "-" pass whatever the type code
				' is; the other conditions are joined to it with OR inside the outer parentheses.
				strSQL &= "('-'=TRIM(FileName) AND '-'=TRIM(Path))"
				Select Case pv_sUpdateFile.Substring(0, 3)
					Case "100"	'プログラムのみ
						strSQL &= " OR( 7<LEN(TRIM(Path)) )"
					Case "010"	'EXCEL
						strSQL &= " OR( FileName LIKE '%.[mM][dD][bB]' )"
						' Characters 3 to 7 of pv_sUpdateFile are digit flags converted to
						' Boolean, where "0" is False and other digits are True. For "01010100",
						' ".doc" and ".pdf" are added, but ".jtd" and both text patterns are not.
						If CType(pv_sUpdateFile.Substring(3, 1), Boolean) Then strSQL &= "" & _
						   " OR( FileName LIKE '%.[dD][oO][cC]' )"
						If CType(pv_sUpdateFile.Substring(4, 1), Boolean) Then strSQL &= "" & _
						   " OR( FileName LIKE '%.[jJ][tT][dD]' )"
						If CType(pv_sUpdateFile.Substring(5, 1), Boolean) Then strSQL &= "" & _
						   " OR( FileName LIKE '%.[pP][dD][fF]' )"
						If CType(pv_sUpdateFile.Substring(6, 1), Boolean) Then strSQL &= "" & _
						   " OR( FileName LIKE '%[123456789].[tT][xX][tT]' )"
						If CType(pv_sUpdateFile.Substring(7, 1), Boolean) Then strSQL &= "" & _
						   " OR( FileName LIKE '%0.[tT][xX][tT]' )"
					Case "001"	'Programのみ
						strSQL &= " OR( 7<LEN(TRIM(Path)) )"
					Case "322", "232", "223"
						strSQL &= " OR( FileName LIKE '%.[mM][dD][bB]' )"
				End Select

			Catch ex As Exception

			Finally
				' The closing parenthesis is added in Finally, so the clause stays balanced even
				' when a short pv_sUpdateFile makes Substring throw and the empty Catch skips the
				' remaining filters.
				strSQL &= ")"
			End Try
			'********************************************************************

			If lNendo <> pv_clNendo Then
				' For any year other than the default one, .mdb and .exe rows are removed and only
				' rows whose trimmed Path is longer than 7 characters remain, which also drops the
				' "-" rows accepted above.
				strSQL &= " AND FileName NOT LIKE '%.[mM][dD][bB]'"
				strSQL &= " AND FileName NOT LIKE '%.[eE][xX][eE]'"
				strSQL &= " AND 7<LEN(TRIM(Path))"
			End If

			If 2006 <= lNendo Then
				strSQL &= " ORDER BY Priority DESC, ID, Date DESC"
			Else
				strSQL &= " ORDER BY ID, Date DESC"
			End If
			oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
											pv_sWorkDir & "WebUpdate_T.mdb" & _
										   ";Persist Security Info=False"

			If pb_bRequestSkip Then
				Get_AllDataUpdateMDBwithoutProgram = pv_csRequestSkip
				Exit Function
			End If

			Dim da As New System.Data.OleDb.OleDbDataAdapter(strSQL, oleCn)

			'SELECT実行
			da.Fill(ds, pv_csDT_WebUpdate)

			If pb_bRequestSkip Then
				Get_AllDataUpdateMDBwithoutProgram = pv_csRequestSkip
				Exit Function
			End If

			dt = ds.Tables(pv_csDT_WebUpdate)
			lCount_T = dt.Rows.Count
			' Rows are counted and appended the same way as in the program-only method, so the two
			' methods can be called one after the other to build one combined list.
			pv_iWebUpdateNum += lCount_T

			If lCount_T > 0 Then	'データがあれば

				If strctWebUpdate Is Nothing Then
					ReDim strctWebUpdate(lCount_T - 1)
				Else
					lArrayIndex = strctWebUpdate.Length
					ReDim Preserve strctWebUpdate(lArrayIndex + lCount_T - 1)
				End If

				For lIndex = 0 To lCount_T - 1
					dr = dt.Rows(lIndex)
					With strctWebUpdate(lArrayIndex + lIndex)
						.iXamYear = lNendo
						.iID = CType(dr(0), Integer)
						.dDate = CType(dr(1), Date)
						.iYear = CType(dr(2), Integer)
						.sPath = CType(dr(3), String)
						.sFileName = CType(dr(4), String)
						.sText = CType(dr(5), String)
						.bFlg = False
						If 2006 <= lNendo Then
							.iPriority = CType(dr(6), Integer)
						Else
							.iPriority = 1
						End If
						If 2011 <= lNendo Then
							.iVersion = CType(dr(7), Integer)
							.iRelease = CType(dr(8), Integer)
						Else
							.iVersion = 0
							.iRelease = 0
						End If
					End With
				Next lIndex

			End If

			oleCn.Close()


		Catch ex As Exception
			strError = "(Get_AllDataUpdateMDBwithoutProgram)" & _
				"エラー番号：" & Err.Number & vbCrLf & _
				Err.Description
		Finally
			Cursor.Current = myCursor
		End Try

		If pb_bRequestSkip Then strError = pv_csRequestSkip

		' An empty result means success whether or not any row was found.
		Get_AllDataUpdateMDBwithoutProgram = strError

	End Function

	''' <summary>
	''' 更新ログMDBから全データを取得
	''' </summary>
	''' <remarks>
	''' WebUpdateLog
	''' </remarks>
	Private Function Get_AllDataLogMDB(ByVal iOrder As Integer) As String

		' WebUpdateLogからすべてのデータを取得し、
		' strctUpdateLogを作成する

		Dim strError As String = ""

		Dim oleCn As New System.Data.OleDb.OleDbConnection
		Dim ds As New DataSet(pv_csDS_UpdateLog)	'DataSet
		Dim strSQL As String
		Dim dt As DataTable
		Dim lCount_T As Integer
		Dim lIndex As Integer
		Dim dr As DataRow
		'------------------------------------------------------------------
		Get_AllDataLogMDB = ""

		Try

			'更新ログMDBからデータを取得----------------------------------
			strSQL = "SELECT Nendo,ID,Date,FileName,UpdDate,Text,Priority,Ver,Release"
			strSQL &= " FROM WebUpdateLog"

			' Order 0 sorts by file name and then by newest Date; any other value sorts by the
			' first 10 characters of UpdDate in descending order and then by ID.
			If iOrder = 0 Then
				strSQL &= " ORDER BY FileName,Date DESC"
			Else
				strSQL &= " ORDER BY LEFT(UpdDate,10) Desc,ID"
			End If

			oleCn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
									pv_sLogFillName & _
								   ";Persist Security Info=False"

			Dim da As New System.Data.OleDb.OleDbDataAdapter(strSQL, oleCn)

			'SELECT実行
			da.Fill(ds, pv_csDT_UpdateLog)
			dt = ds.Tables(pv_csDT_UpdateLog)
			lCount_T = dt.Rows.Count
			' Unlike pv_iWebUpdateNum, the log count is overwritten on each call and is not added
			' to.
			pv_iUpdatelogNum = lCount_T		'UPDATE_LOGの数を格納

			If lCount_T > 0 Then	'データがあれば

				' The log array is rebuilt from scratch on each call, and all nine columns are
				' read without year-dependent defaults.
				ReDim strctUpdateLog(lCount_T - 1)

				For lIndex = 0 To lCount_T - 1
					dr = dt.Rows(lIndex)
					strctUpdateLog(lIndex).iXamYear = CType(dr(0), Integer)
					strctUpdateLog(lIndex).iID = CType(dr(1), Integer)
					strctUpdateLog(lIndex).dDate = CType(dr(2), Date)
					strctUpdateLog(lIndex).sFileName = CType(dr(3), String)
					strctUpdateLog(lIndex).dUpdDate = CType(dr(4), Date)
					strctUpdateLog(lIndex).sText = CType(dr(5), String)
					strctUpdateLog(lIndex).iPriority = CType(dr(6), Integer)
					strctUpdateLog(lIndex).iVersion = CType(dr(7), Integer)
					strctUpdateLog(lIndex).iRelease = CType(dr(8), Integer)

				Next lIndex

			Else
				' With no log rows the array is cleared, so callers must check for Nothing or a
				' zero pv_iUpdatelogNum before indexing.
				strctUpdateLog = Nothing

			End If

			oleCn.Close()

		Catch ex As Exception
			strError = "(Get_AllDataLogMDB)" & _
				"エラー番号：" & Err.Number & vbCrLf & _
				Err.Description
		End Try

		' An empty string means the log was read; otherwise the result holds the method name,
		' error number and description.
		Get_AllDataLogMDB = strError

	End Function


End Class
