' Implements the search-condition part of the main form: free-word search, a keyword history kept
' in the KeyIndex table, and condition buttons for year, school type and the edited/answered/memo
' flags. Keyword history goes through OLE DB: InsertKeyWord either inserts a row (Set_KeyIndex,
' with an id from Get_MaxKeyID) or refreshes its KeyDate (Set_KeyDate), and SetKeyWord loads up to
' 20 of those words into cboFreeWord. The condition handlers share one sequence. They skip a
' condition whose ">"-prefixed label is already in SearchTree, extend the shared WHERE text or
' build the condition, then fetch records into dgResult and show them. On hits they advance
' pb_iSearchTreeIndex and add the label; on zero hits they call RollbackSQLHistory.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Builds the free-word or phrase condition, runs the query into dgResult and returns the hit
	''' count. It colours SearchTree but never adds a SearchTree entry or calls RollbackSQLHistory
	''' itself. On an exception it shows the error and the return value keeps its Integer default of
	''' 0, the same result as a search with no hits.
	''' </summary>
	Private Function JKFreeWord(ByVal iCase As Integer, ByRef sFreeWord As String, Optional ByRef sPhrase As String() = Nothing, Optional ByRef sPhraseJoin As String() = Nothing, Optional ByVal sExcludeL As String = "", Optional ByVal sExcludeR As String = "") As Integer
		Dim iRet As Integer

		Try
			'カーソルをビジー状態にする
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			'検索条件用の文字列を作成する
			'A,FreeWord検索の場合
			If sFreeWord <> "" Then
				' A non-empty free word takes priority, so the phrase arrays are not passed and
				' keep their Nothing defaults.
				mdlCommon.MakeJokenWord(iCase, sFreeWord, , , sExcludeL, sExcludeR)
				'句検索の場合
			Else
				' With an empty free word the call is treated as a phrase search, and the phrase
				' and join arrays are forwarded with the same exclusion strings.
				mdlCommon.MakeJokenWord(iCase, sFreeWord, sPhrase, sPhraseJoin, sExcludeL, sExcludeR)
			End If

			'該当レコードの取得
			iRet = mdlCommon.GetRecords(dgResult)

			'レコードの表示
			ShowRecords()

			' With zero hits pb_iSearchTreeIndex stays where it was, but SetColorSearchTree below
			' still runs with that unchanged index.
			If iRet = 0 Then
				System.Windows.Forms.MessageBox.Show("該当するデータが１件もありません。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
			Else
				'検索ワードをSearchTreeに追加
				mdlCommon.pb_iSearchTreeIndex = mdlCommon.pb_iSearchTreeIndex + 1

			End If

			'SearchTreeの色付けカラーインデックスを指定する
			SetColorSearchTree(mdlCommon.pb_iSearchTreeIndex)

			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default

			' Only reached when no exception was thrown, so a caller sees 0 both for no hits and
			' for a failure.
			JKFreeWord = iRet

		Catch ex As Exception
			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default
			'エラーメッセージの表示
			System.Windows.Forms.MessageBox.Show("エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try
	End Function

	'
	'-----------------------------------------------------------------------------------------------
	'	機能：	キーワードテーブルにデータの新規登録
	'
	'	返値：	なし
	'
	'	備考：	
	'-----------------------------------------------------------------------------------------------
	'
	Private Sub InsertKeyWord()
		' Records the trimmed cboFreeWord text in KeyIndex. A word not yet present gets a new row;
		' a word already present only has its KeyDate refreshed, so repeating a search does not
		' add a second row for it. The error text filled in by the two helpers is not read here.
		Dim cnn As New OleDbConnection
		Dim ds As New DataSet("DS_RESULT")
		Dim dt As DataTable
		Dim adp As OleDbDataAdapter
		Dim sSql As String
		Dim sErrMsg As String = ""
		Dim sKeyWord As String

		Try
			'データベースとの接続文字列を作成
			cnn.ConnectionString = CreateDBConnStr()

			'SQL文の設定
			sKeyWord = Trim(cboFreeWord.Text)

			sSql = "SELECT KeyID "
			sSql = sSql & "FROM KeyIndex "
			sSql = sSql & "WHERE KeyWord= ?"

			'データセットの作成
			adp = New System.Data.OleDb.OleDbDataAdapter(sSql, cnn)
			' OLE DB binds "?" placeholders by position, so the parameter name is ignored and only
			' the order of AddWithValue calls matters.
			adp.SelectCommand.Parameters.AddWithValue("?", sKeyWord)
			' The data adapter opens the closed connection for the fill and closes it again
			' afterwards, which is why no explicit Open appears before this call.
			adp.Fill(ds, "t_DataSet")

			'検索された行数を取得
			dt = ds.Tables("t_DataSet")
			cnn.Close()
			' Zero matching rows means the keyword is new. Otherwise only the timestamp changes,
			' and that timestamp is the value SetKeyWord and Del_KeyIndex sort by.
			If dt.Rows.Count = 0 Then
				'キーワード新規登録
				Set_KeyIndex(sErrMsg)
			Else
				'更新日時更新
				Set_KeyDate(sErrMsg)
			End If

		Catch ex As Exception
			'エラー処理
			MessageBox.Show("(GetDataTable)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try

	End Sub

	'
	'-----------------------------------------------------------------------------------------------
	'	機能：	キーインデックス更新処理
	'
	'	返値：	なし
	'
	'	備考：	
	'-----------------------------------------------------------------------------------------------
	'
	Public Function Set_KeyDate(ByRef sErrMsg As String) As String
		' Sets KeyDate to the current time on the KeyIndex row whose KeyWord equals the trimmed
		' combo text. On success it returns sErrMsg exactly as the caller passed it. On failure it
		' returns the error number as text and puts the description into sErrMsg.
		Dim cnn As New OleDbConnection
		Dim cmd As OleDbCommand
		Dim sSql As String
		Dim sErrNum As String
		Dim sKeyWord As String
		Try
			'SQL文の設定
			sKeyWord = Trim(cboFreeWord.Text)

			sSql = "UPDATE KeyIndex "
			' The timestamp is concatenated into the SQL as a quoted literal, while the keyword
			' goes through a parameter.
			sSql = sSql & "SET KeyDate = '" & Format(Now, "") & "' "
			sSql = sSql & "WHERE KeyWord = ?"

			'データベースとの接続文字列を作成
			cnn.ConnectionString = CreateDBConnStr()
			'Access2007用に追記 20101201
			cnn.Open()
			'データベースを更新
			cmd = New OleDbCommand(sSql, cnn)
			' This is the only placeholder in the statement, so it binds to the KeyWord in the
			' WHERE clause.
			cmd.Parameters.AddWithValue("?", sKeyWord)
			cmd.ExecuteNonQuery()
			cnn.Close()

			' Success path; sErrMsg has not been changed by this method.
			Set_KeyDate = sErrMsg

		Catch ex As Exception
			' The error number and description are copied out before the connection is closed, so
			' the caller gets both even though the exception itself is swallowed.
			sErrNum = Err.Number
			sErrMsg = Err.Description
			cnn.Close()
			Set_KeyDate = sErrNum
		End Try
	End Function

	'
	'-----------------------------------------------------------------------------------------------
	'	機能：	キーインデックス追加処理
	'
	'	返値：	
	'
	'	備考：	
	'-----------------------------------------------------------------------------------------------
	'
	Public Function Set_KeyIndex(ByRef sErrMsg As String) As String
		' Inserts the trimmed combo text as a new KeyIndex row, using the next id from
		' Get_MaxKeyID and the current time. Its return and sErrMsg follow the same convention as
		' Set_KeyDate.
		Dim cnn As New OleDbConnection
		Dim cmd As OleDbCommand
		Dim sSql As String
		Dim iKeyID As Integer
		Dim sErrNum As String

		Try
			'新しいKeyIDを取得
			iKeyID = Get_MaxKeyID()
			'SQL文の設定
			sSql = "INSERT INTO KeyIndex "
			' The VALUES list has no column names, so it relies on KeyIndex columns being ordered
			' KeyID, KeyWord, KeyDate; only id and word are parameters.
			sSql = sSql & "VALUES(?,?,'" & Format(Now, "") & "')"

			'データベースとの接続文字列を作成
			cnn.ConnectionString = CreateDBConnStr()
			'Access2007用に追記 20101201
			cnn.Open()
			'データベースを更新
			cmd = New OleDbCommand(sSql, cnn)
			' Parameters are added in placeholder order, id first and keyword second, to match the
			' positional binding.
			cmd.Parameters.AddWithValue("?", iKeyID)
			cmd.Parameters.AddWithValue("?", Trim(cboFreeWord.Text))
			cmd.ExecuteNonQuery()
			cnn.Close()

			Set_KeyIndex = sErrMsg

		Catch ex As Exception
			sErrNum = Err.Number
			sErrMsg = Err.Description
			cnn.Close()
			Set_KeyIndex = sErrNum
		End Try
	End Function

	'
	'-----------------------------------------------------------------------------------------------
	'	機能：	現在の最大KeyIDを求める
	'
	'	返値：	
	'
	'	備考：	
	'-----------------------------------------------------------------------------------------------
	'
	Public Function Get_MaxKeyID() As Integer
		' Returns one more than the largest KeyID, or 1 when the table is empty; for example, a
		' stored maximum of 7 gives 8. On an error it shows a message and returns the Integer
		' default 0.
		Dim cnn As New OleDbConnection
		Dim ds As New DataSet("DS_RESULT")
		Dim dt As DataTable
		Dim adp As OleDbDataAdapter
		Dim sSql As String

		Try
			'データベースとの接続文字列を作成
			cnn.ConnectionString = CreateDBConnStr()

			'SQL文の設定
			sSql = "SELECT MAX(KeyID) "
			sSql = sSql & "FROM KeyIndex "

			'データセットの作成
			adp = New System.Data.OleDb.OleDbDataAdapter(sSql, cnn)
			' MAX over the whole table always yields exactly one row, so Rows(0) below exists even
			' when KeyIndex is empty.
			adp.Fill(ds, "t_DataSet")

			'検索された行数を取得
			dt = ds.Tables("t_DataSet")
			cnn.Close()
			' On an empty table MAX returns DBNull, and DBNull concatenated with "" becomes "",
			' which is how that case is detected.
			If (dt.Rows(0).Item(0) & "") = "" Then
				Get_MaxKeyID = 1
				Exit Function
			Else
				' With Option Strict Off the object value is converted implicitly before adding 1.
				Get_MaxKeyID = dt.Rows(0).Item(0) + 1
			End If

		Catch ex As Exception
			'エラー処理
			MessageBox.Show("(GetDataTable)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try

	End Function

	'
	'-----------------------------------------------------------------------------------------------
	'	機能：	キーインデックス削除処理
	'
	'	返値：	
	'
	'	備考：	最大20件のデータ残すようにする
	'           ただし、今回の削除ロジックは全件追加ごとに行う
	'-----------------------------------------------------------------------------------------------
	'
	Private Function Del_KeyIndex(ByRef sErrMsg As String) As String
		' Trims KeyIndex to at most 20 rows by deleting the oldest by KeyDate first. It returns ""
		' on success, or the error number with the description in sErrMsg.
		Dim cnn As New OleDbConnection
		Dim ds As New DataSet("DS_RESULT")
		Dim dt As DataTable
		Dim dr As DataRow
		Dim cmd As OleDbCommand
		Dim adp As OleDbDataAdapter
		Dim sSql As String
		Dim i As Integer
		Dim iCount As Integer
		Dim sErrNum As String

		Try
			' An empty sErrNum is what signals success to the caller.
			sErrNum = ""
			'データベースとの接続文字列を作成
			cnn.ConnectionString = CreateDBConnStr()
			'Access2007用に追記 20101201
			cnn.Open()
			'SQL文の設定
			sSql = "SELECT KeyID "
			sSql = sSql & "FROM KeyIndex "
			' Ascending KeyDate puts the least recently used keywords first, so they are the ones
			' removed.
			sSql = sSql & "ORDER BY KeyDate"

			'データセットの作成
			adp = New System.Data.OleDb.OleDbDataAdapter(sSql, cnn)
			' The connection is already open here, so the fill leaves it open and the DELETE
			' commands below reuse it until the Close call.
			adp.Fill(ds, "t_DataSet")

			'検索された行数を取得
			dt = ds.Tables("t_DataSet")
			iCount = dt.Rows.Count
			' Nothing is deleted at 20 rows or fewer.
			If iCount > 20 Then
				For i = 0 To iCount
					dr = dt.Rows(i)
					sSql = "DELETE FROM KeyIndex WHERE KeyID = ?"
					'削除実行
					cmd = New OleDbCommand(sSql, cnn)
					' Column 0 is KeyID, the only column selected, so each delete targets exactly
					' that row.
					cmd.Parameters.AddWithValue("?", dr(0))
					cmd.ExecuteNonQuery()
					' For example, with 23 rows the rows at indexes 0, 1 and 2 are deleted, iCount
					' falls 22, 21, 20, and the loop exits at 20, leaving the 20 newest.
					iCount = iCount - 1
					If iCount <= 20 Then
						Exit For
					End If
				Next
			End If
			cnn.Close()
			Del_KeyIndex = sErrNum
		Catch ex As Exception
			sErrNum = Err.Number
			sErrMsg = Err.Description
			cnn.Close()
			Del_KeyIndex = sErrNum
		End Try
	End Function


	'
	'-----------------------------------------------------------------------------------------------
	'	機能：	フリーワードコンボボックスにキーワードを設定
	'
	'	返値：	なし
	'
	'	備考：	
	'-----------------------------------------------------------------------------------------------
	'
	Private Sub SetKeyWord()
		' Reloads cboFreeWord from KeyIndex and keeps at most the first 20 words. They are newest
		' first when rdoHidukeJun is checked, otherwise in KeyWord order. Errors are reported in a
		' message box and leave the list as far as it got.
		Dim i As Integer
		Dim cnn As New OleDbConnection
		Dim ds As New DataSet("DS_RESULT")
		Dim dt As DataTable
		Dim dr As DataRow
		Dim adp As OleDbDataAdapter
		Dim sSql As String
		Dim iCount As Integer

		Try

			' Sets the database file name first when pb_sIndexFilePath has never been assigned,
			' before the connection string is built from it.
			If IsNothing(pb_sIndexFilePath) Then
				SetDBFileName()
			End If

			'データベースとの接続文字列を作成
			cnn.ConnectionString = CreateDBConnStr()

			'SQL文の設定
			sSql = "SELECT KeyWord "
			sSql = sSql & "FROM KeyIndex "
			' The only input for the order is rdoHidukeJun; any other state falls back to sorting
			' by KeyWord.
			If rdoHidukeJun.Checked Then
				sSql = sSql & "ORDER BY KeyDate DESC"
			Else
				sSql = sSql & "ORDER BY KeyWord"
			End If

			'データセットの作成
			adp = New System.Data.OleDb.OleDbDataAdapter(sSql, cnn)
			adp.Fill(ds, "t_KeyWord")

			'検索された行数を取得
			dt = ds.Tables("t_KeyWord")
			iCount = dt.Rows.Count

			' The list is cleared before the row count is checked, so an empty table leaves the
			' combo with no items.
			cboFreeWord.Items.Clear()
			If iCount > 0 Then
				' Index 19 is the 20th word, so the loop exits there however many rows came back.
				For i = 0 To iCount - 1
					dr = dt.Rows(i)
					'キーワードをコンボボックスに設定
					cboFreeWord.Items.Add(dr(0))
					'２０件セットしたら制御を戻す
					If i = 19 Then
						Exit For
					End If
				Next
			End If

			'データベースとの接続を閉じる
			cnn.Close()

		Catch ex As Exception
			MessageBox.Show("(SetKeyWord)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try
	End Sub


	''' <summary>
	''' Re-reads the keyword list whenever this radio button's checked state changes; SetKeyWord
	''' itself decides the order.
	''' </summary>
	Private Sub rdoHidukeJun_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdoHidukeJun.CheckedChanged
		'ラジオボタンで指定された並び順でキーワードを設定
		SetKeyWord()
	End Sub

	''' <summary>
	''' Same reload as above; both handlers rely on SetKeyWord reading rdoHidukeJun.
	''' </summary>
	Private Sub rdo50OnJun_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rdo50OnJun.CheckedChanged
		'ラジオボタンで指定された並び順でキーワードを設定
		SetKeyWord()
	End Sub

	''' <summary>
	''' When the year tab (index 0) is selected, each year checkbox is enabled or disabled from the
	''' matching flag in strctMySubject. Other tab indexes change nothing.
	''' </summary>
	Private Sub TabCtrKensakuJoken_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabCtrKensakuJoken.SelectedIndexChanged
		''
		''-----------------------------------------------------------------------------------------------
		''	機能：	条件指定タブ選択変更イベント
		''
		''	返値：	なし
		''
		''	備考：	
		''
		''-----------------------------------------------------------------------------------------------
		''

		Select Case TabCtrKensakuJoken.SelectedIndex
			Case Is = 0		'年度
				chkJKNendo2017.Enabled = strctMySubject.b2017
				chkJKNendo2016.Enabled = strctMySubject.b2016
				chkJKNendo2015.Enabled = strctMySubject.b2015
				chkJKNendo2014.Enabled = strctMySubject.b2014
				chkJKNendo2013.Enabled = strctMySubject.b2013
				chkJKNendo2012.Enabled = strctMySubject.b2012
				chkJKNendo2011.Enabled = strctMySubject.b2011
				chkJKNendo2010.Enabled = strctMySubject.b2010
				chkJKNendo2009.Enabled = strctMySubject.b2009
				chkJKNendo2008.Enabled = strctMySubject.b2008
				chkJKNendo2007.Enabled = strctMySubject.b2007
				chkJKNendo2006.Enabled = strctMySubject.b2006
				chkJKNendo2005.Enabled = strctMySubject.b2005
				chkJKNendo2004.Enabled = strctMySubject.b2004
				chkJKNendo2003.Enabled = strctMySubject.b2003
				chkJKNendo2002.Enabled = strctMySubject.b2002
				chkJKNendo2001.Enabled = strctMySubject.b2001
				chkJKNendo2000.Enabled = strctMySubject.b2000
		End Select
	End Sub
	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[全てOFF]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKNendoAllOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKNendoAllOff.Click
		' Unchecks all 18 year checkboxes (2000 through 2017). It does not run a search or change
		' the WHERE text.
		DelFocus()

		'クリック音を再生する
		PlaySound("Type.wav")

		'カーソルをビジー状態にする
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		chkJKNendo2017.Checked = False
		chkJKNendo2016.Checked = False
		chkJKNendo2015.Checked = False
		chkJKNendo2014.Checked = False
		chkJKNendo2013.Checked = False
		chkJKNendo2012.Checked = False
		chkJKNendo2011.Checked = False
		chkJKNendo2010.Checked = False
		chkJKNendo2009.Checked = False
		chkJKNendo2008.Checked = False
		chkJKNendo2007.Checked = False
		chkJKNendo2006.Checked = False
		chkJKNendo2005.Checked = False
		chkJKNendo2004.Checked = False
		chkJKNendo2003.Checked = False
		chkJKNendo2002.Checked = False
		chkJKNendo2001.Checked = False
		chkJKNendo2000.Checked = False

		'カーソルをビジー状態から元に戻す
		Me.Cursor = System.Windows.Forms.Cursors.Default

	End Sub
	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[検索実行]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKNendoExec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKNendoExec.Click
		' Turns the checked years into a "MainIndex.NendoCode IN(...)" clause that is ANDed onto
		' pb_sSQLstringWhere, plus a readable label for SearchTree. Then it runs the same fetch,
		' colour, add-or-rollback sequence as the other condition buttons.
		Dim bAllUnchecked As Boolean
		' Index i stands for year 2000 + i, so 0 to 17 covers 2000 to 2017.
		Dim bNendo(17) As Boolean
		Dim i As Integer
		Dim iRet As Integer
		Dim bFirst As Boolean
		Dim sJokenKey As String
		Dim sKey As String
		Dim iWk As Integer
		Dim iFrom As Integer
		Dim iT As Integer
		Dim sTo As String
		Dim sNendoConcat As String

		DelFocus()

		bNendo(17) = chkJKNendo2017.Checked
		bNendo(16) = chkJKNendo2016.Checked
		bNendo(15) = chkJKNendo2015.Checked
		bNendo(14) = chkJKNendo2014.Checked
		bNendo(13) = chkJKNendo2013.Checked
		bNendo(12) = chkJKNendo2012.Checked
		bNendo(11) = chkJKNendo2011.Checked
		bNendo(10) = chkJKNendo2010.Checked
		bNendo(9) = chkJKNendo2009.Checked
		bNendo(8) = chkJKNendo2008.Checked
		bNendo(7) = chkJKNendo2007.Checked
		bNendo(6) = chkJKNendo2006.Checked
		' Indexes 0 to 5 are set to False whatever their checkboxes show, so 2000 to 2005 never
		' enter the clause or the label.
		bNendo(5) = False
		bNendo(4) = False
		bNendo(3) = False
		bNendo(2) = False
		bNendo(1) = False
		bNendo(0) = False

		'全てが未チェックの場合はなにもしない
		bAllUnchecked = True
		For i = LBound(bNendo) To UBound(bNendo)
			If bNendo(i) Then
				bAllUnchecked = False
			End If
		Next
		' With no usable year checked, the handler returns before any sound, cursor change or
		' query.
		If bAllUnchecked Then
			Exit Sub
		End If

		'カーソルをビジー状態にする
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		'検索を実行
		Try
			sJokenKey = ""
			sNendoConcat = ""
			sTo = ""
			iWk = LBound(bNendo)
			iFrom = LBound(bNendo)
			iT = LBound(bNendo)
			bFirst = True
			' For example, checking 2007, 2008 and 2010 yields "MainIndex.NendoCode
			' IN(2007,2008,2010)".
			sKey = "MainIndex.NendoCode IN("
			' The same pass groups consecutive checked years into runs. sNendoConcat holds the
			' first year of the current run with iFrom, and sTo holds the latest year with iT.
			For i = LBound(bNendo) To UBound(bNendo)
				If bNendo(i) Then
					If bFirst Then
						bFirst = False
						sKey = sKey & CStr(2000 + i)
					Else
						sKey = sKey & "," & CStr(2000 + i)
					End If

					If sNendoConcat = "" Then
						' Right(..., 2) keeps the last two digits, so 2007 becomes "07年".
						sNendoConcat = Microsoft.VisualBasic.Right(CStr(2000 + i), 2) & "年"
						iFrom = i
					Else
						sTo = Microsoft.VisualBasic.Right(CStr(2000 + i), 2) & "年"
						iT = i
					End If
				Else
					' An unchecked year closes any open run and appends it to sJokenKey with "・"
					' between runs.
					If sNendoConcat <> "" Then
						If sJokenKey = "" Then
							sJokenKey = sNendoConcat
						Else
							sJokenKey = sJokenKey & "・" & sNendoConcat
						End If
						If sTo <> "" Then
							'1年度ずつ増えていく場合は範囲指定
							If iFrom + 1 < iT Then
								sJokenKey = sJokenKey & "～" & sTo
							Else
								sJokenKey = sJokenKey & "・" & sTo
							End If
						End If
						sNendoConcat = ""
						sTo = ""
					End If
				End If
			Next
			sKey = sKey & ")"

			' A run that is still open at 2017 is never closed inside the loop, so it is appended
			' here by the same rules.
			If sNendoConcat <> "" Then
				If sJokenKey = "" Then
					sJokenKey = sNendoConcat
				Else
					sJokenKey = sJokenKey & "・" & sNendoConcat
				End If
				If sTo <> "" Then
					'1年度ずつ増えていく場合は範囲指定
					If iFrom + 1 < iT Then
						sJokenKey = sJokenKey & "～" & sTo
					Else
						sJokenKey = sJokenKey & "・" & sTo
					End If
				End If
				sNendoConcat = ""
				sTo = ""
			End If

			'今回の検索は既に実行されているかを調べる
			If IsExistSearchTree(">" & sJokenKey) Then
				'カーソルをビジー状態から元に戻す
				Me.Cursor = System.Windows.Forms.Cursors.Default
				' The label is already in SearchTree, so the handler leaves before
				' pb_sSQLstringWhere is changed.
				Exit Sub
			End If

			'クリック音を再生する
			PlaySound("Click4.wav")

			' Conditions accumulate with AND, so each button press narrows the previous result set
			' rather than replacing it.
			If pb_sSQLstringWhere <> "" Then
				pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
			End If
			pb_sSQLstringWhere = pb_sSQLstringWhere & sKey

			' Runs only after the WHERE text has been extended, and before GetRecords fetches into
			' dgResult.
			MakeBaseSQL()
			iRet = mdlCommon.GetRecords(dgResult)

			'レコードの表示
			ShowRecords()

			'SearchTreeの色付けカラーインデックスを指定する
			SetColorSearchTree(pb_iSearchTreeIndex)

			' Here SetColorSearchTree has already run with the old index, and the index advances
			' afterwards. On zero hits the history entry is rolled back, and the AND clause just
			' appended remains in pb_sSQLstringWhere.
			If iRet > 0 Then
				'検索ワードをSearchTreeに追加
				pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1

				AddSearchTree(">" & sJokenKey)

			Else
				'SQLヒストリーの最後のSQLを削除（ロールバック）
				RollbackSQLHistory()
				'カーソルをビジー状態から元に戻す
				Me.Cursor = System.Windows.Forms.Cursors.Default
				MessageBox.Show("該当するデータが１件もありません。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
			End If
		Catch ex As Exception
			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default
			'エラーメッセージの表示
			MessageBox.Show("エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try

		'カーソルをビジー状態から元に戻す
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[設定OFF]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKKousyuAllOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKKousyuAllOff.Click
		' Unchecks the four school-type checkboxes without running a search.
		DelFocus()

		'クリック音を再生する
		PlaySound("Type.wav")

		'カーソルをビジー状態にする
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		chkJKKousyuSiritu.Checked = False
		chkJKKousyuCenter.Checked = False
		chkJKKousyuKokuritu.Checked = False
		chkJKKousyuKouritu.Checked = False

		'カーソルをビジー状態から元に戻す
		Me.Cursor = System.Windows.Forms.Cursors.Default

	End Sub
	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[検索実行]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKKousyuExec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKKousyuExec.Click
		' Builds a "UnivIndex.KousyuCode IN(...)" clause from the checked school types, with a
		' matching label, and applies it the same way the year search does.
		Dim bFirst As Boolean
		Dim sKey As String
		Dim sJokenKey As String
		Dim iRet As Integer

		DelFocus()

		'全てが未チェックの場合はなにもしない
		If Not chkJKKousyuSiritu.Checked _
				And Not chkJKKousyuCenter.Checked _
				And Not chkJKKousyuKokuritu.Checked _
				And Not chkJKKousyuKouritu.Checked Then
			' Returns without any query when none of the four types is checked.
			Exit Sub
		End If

		'カーソルをビジー状態にする
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

		'検索を実行
		Try
			sJokenKey = ""
			bFirst = True
			' The codes are fixed: 私立 is 1, センター is 0, 国立 is 2 and 公立 is 3. They are appended in
			' checkbox order, so 私立 with 国立 gives "IN(1,2)" and the label "私立・国立".
			sKey = "UnivIndex.KousyuCode IN("
			If chkJKKousyuSiritu.Checked Then
				' bFirst keeps a comma and "・" from being put in front of the first selected type.
				If Not bFirst Then
					sKey = sKey & ","
					sJokenKey = sJokenKey & "・"
				End If
				sKey = sKey & "1"
				sJokenKey = sJokenKey & "私立"
				bFirst = False
			End If
			If chkJKKousyuCenter.Checked Then
				If Not bFirst Then
					sKey = sKey & ","
					sJokenKey = sJokenKey & "・"
				End If
				sKey = sKey & "0"
				sJokenKey = sJokenKey & "センター"
				bFirst = False
			End If
			If chkJKKousyuKokuritu.Checked Then
				If Not bFirst Then
					sKey = sKey & ","
					sJokenKey = sJokenKey & "・"
				End If
				sKey = sKey & "2"
				sJokenKey = sJokenKey & "国立"
				bFirst = False
			End If
			If chkJKKousyuKouritu.Checked Then
				If Not bFirst Then
					sKey = sKey & ","
					sJokenKey = sJokenKey & "・"
				End If
				sKey = sKey & "3"
				sJokenKey = sJokenKey & "公立"
				bFirst = False
			End If
			sKey = sKey & ")"

			'今回の検索は既に実行されているかを調べる
			If IsExistSearchTree(">" & sJokenKey) Then
				'カーソルをビジー状態から元に戻す
				Me.Cursor = System.Windows.Forms.Cursors.Default
				' A repeated label stops the handler before the WHERE text is extended.
				Exit Sub
			End If

			'クリック音を再生する
			PlaySound("Click4.wav")

			If pb_sSQLstringWhere <> "" Then
				pb_sSQLstringWhere = pb_sSQLstringWhere & " AND "
			End If
			pb_sSQLstringWhere = pb_sSQLstringWhere & sKey

			MakeBaseSQL()
			iRet = mdlCommon.GetRecords(dgResult)

			'レコードの表示
			ShowRecords()

			'SearchTreeの色付けカラーインデックスを指定する
			SetColorSearchTree(pb_iSearchTreeIndex)

			' The same hit or no-hit handling as the year search.
			If iRet > 0 Then
				'検索ワードをSearchTreeに追加
				pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1

				AddSearchTree(">" & sJokenKey)

			Else
				'SQLヒストリーの最後のSQLを削除（ロールバック）
				RollbackSQLHistory()
				'カーソルをビジー状態から元に戻す
				Me.Cursor = System.Windows.Forms.Cursors.Default
				MessageBox.Show("該当するデータが１件もありません。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
			End If

		Catch ex As Exception
			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default
			'エラーメッセージの表示
			MessageBox.Show("エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try

		'カーソルをビジー状態から元に戻す
		Me.Cursor = System.Windows.Forms.Cursors.Default
	End Sub

	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[編集あり]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKHensyuAri_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKHensyuAri.Click
		' Applies the 編集あり condition unless that label is already in SearchTree. The label is
		' added only when JKHensyu reports hits.
		Dim iRet As Integer
		Dim sJokenKey As String

		sJokenKey = "編集あり"

		'今回の検索は既に実行されているかを調べる
		If IsExistSearchTree(">" & sJokenKey) Then
			Exit Sub
		End If
		' JKHensyu returns 0 both for no hits and for a swallowed exception, so either case ends
		' in RollbackSQLHistory.
		iRet = JKHensyu(True)
		If iRet = 0 Then
			'件数０でSQLヒストリーの最後のSQLを削除（ロールバック）
			RollbackSQLHistory()
		Else
			'検索ワードをSearchTreeに追加
			AddSearchTree(">" & sJokenKey)
		End If
	End Sub

	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[編集なし]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKHensyuNasi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKHensyuNasi.Click
		' The same flow as 編集あり, with the condition flag set to False.
		Dim iRet As Integer
		Dim sJokenKey As String

		sJokenKey = "編集なし"

		'今回の検索は既に実行されているかを調べる
		If IsExistSearchTree(">" & sJokenKey) Then
			Exit Sub
		End If
		iRet = JKHensyu(False)
		If iRet = 0 Then
			'件数０でSQLヒストリーの最後のSQLを削除（ロールバック）
			RollbackSQLHistory()
		Else
			'検索ワードをSearchTreeに追加
			AddSearchTree(">" & sJokenKey)
		End If
	End Sub
	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[編集なし]または[編集あり]ボタンのクリックイベント
	''
	''	返値：	該当件数
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Function JKHensyu(ByVal bUmu As Boolean) As Integer
		' Shared body for the 編集あり and 編集なし buttons. It builds the condition from bUmu, fetches
		' into dgResult and returns the hit count. An exception only restores the cursor, shows no
		' message, and returns 0.
		Dim iRet As Integer

		Try
			DelFocus()

			'クリック音を再生する
			PlaySound("Click4.wav")

			'カーソルをビジー状態にする
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			MakeJokenHensyuUmu(bUmu)

			'該当レコードの取得
			iRet = mdlCommon.GetRecords(dgResult)

			'レコードの表示
			ShowRecords()

			' With no hits, pb_iSearchTreeIndex is left as it was, and the caller then rolls back
			' the SQL history.
			If iRet = 0 Then
				MessageBox.Show("該当するデータが１件もありません。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
			Else
				'検索ワードをSearchTreeに追加
				pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
			End If

			'SearchTreeの色付けカラーインデックスを指定する
			SetColorSearchTree(pb_iSearchTreeIndex)

			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default

			' Only assigned on success; the exception path falls through with the Integer default
			' 0.
			JKHensyu = iRet

		Catch ex As Exception
			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Function
	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[解答あり]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKKaitouAri_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKKaitouAri.Click
		' Applies the 解答あり condition unless that label is already present, and rolls back when
		' JKKaitou returns 0.
		Dim iRet As Integer
		Dim sJokenKey As String

		sJokenKey = "解答あり"

		'今回の検索は既に実行されているかを調べる
		If IsExistSearchTree(">" & sJokenKey) Then
			Exit Sub
		End If
		iRet = JKKaitou(True)
		If iRet = 0 Then
			'件数０でSQLヒストリーの最後のSQLを削除（ロールバック）
			RollbackSQLHistory()
		Else
			'検索ワードをSearchTreeに追加
			AddSearchTree(">" & sJokenKey)
		End If
	End Sub

	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[解答なし]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKKaitouNasi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKKaitouNasi.Click
		' The same flow as 解答あり, passing False.
		Dim iRet As Integer
		Dim sJokenKey As String

		sJokenKey = "解答なし"

		'今回の検索は既に実行されているかを調べる
		If IsExistSearchTree(">" & sJokenKey) Then
			Exit Sub
		End If
		iRet = JKKaitou(False)
		If iRet = 0 Then
			'件数０でSQLヒストリーの最後のSQLを削除（ロールバック）
			RollbackSQLHistory()
		Else
			'検索ワードをSearchTreeに追加
			AddSearchTree(">" & sJokenKey)
		End If
	End Sub


	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[解答なし]または[解答あり]ボタンのクリックイベント
	''
	''	返値：	該当件数
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Function JKKaitou(ByVal bUmu As Boolean) As Integer
		' Shared body for the answer buttons, matching JKHensyu except that the condition comes
		' from MakeJokenKaitouUmu.
		Dim iRet As Integer

		Try
			DelFocus()

			'クリック音を再生する
			PlaySound("Click4.wav")

			'カーソルをビジー状態にする
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			MakeJokenKaitouUmu(bUmu)

			'該当レコードの取得
			iRet = mdlCommon.GetRecords(dgResult)

			'レコードの表示
			ShowRecords()

			' Zero hits shows the warning and leaves the SearchTree index unchanged.
			If iRet = 0 Then
				MessageBox.Show("該当するデータが１件もありません。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
			Else
				'検索ワードをSearchTreeに追加
				pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
			End If

			'SearchTreeの色付けカラーインデックスを指定する
			SetColorSearchTree(pb_iSearchTreeIndex)

			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default

			' Not reached after an exception, so the return stays 0 in that case.
			JKKaitou = iRet

		Catch ex As Exception
			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Function

	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[メモあり]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKMemoAri_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKMemoAri.Click
		' Applies the メモあり condition unless its label is already in SearchTree, and adds the label
		' only on hits.
		Dim iRet As Integer
		Dim sJokenKey As String

		sJokenKey = "メモあり"

		'今回の検索は既に実行されているかを調べる
		If IsExistSearchTree(">" & sJokenKey) Then
			Exit Sub
		End If
		iRet = JKMemo(True)
		If iRet = 0 Then
			'件数０でSQLヒストリーの最後のSQLを削除（ロールバック）
			RollbackSQLHistory()
		Else
			'検索ワードをSearchTreeに追加
			AddSearchTree(">" & sJokenKey)
		End If
	End Sub


	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[メモなし]ボタンのクリックイベント
	''
	''	返値：	なし
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Sub btnJKMemoNasi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnJKMemoNasi.Click
		' The same flow as メモあり, passing False.
		Dim iRet As Integer
		Dim sJokenKey As String

		sJokenKey = "メモなし"

		'今回の検索は既に実行されているかを調べる
		If IsExistSearchTree(">" & sJokenKey) Then
			Exit Sub
		End If
		iRet = JKMemo(False)
		If iRet = 0 Then
			'件数０でSQLヒストリーの最後のSQLを削除（ロールバック）
			RollbackSQLHistory()
		Else
			'検索ワードをSearchTreeに追加
			AddSearchTree(">" & sJokenKey)

		End If
	End Sub


	''
	''-----------------------------------------------------------------------------------------------
	''	機能：	[メモなし]または[メモあり]ボタンのクリックイベント
	''
	''	返値：	該当件数
	''
	''	備考：	
	''
	''-----------------------------------------------------------------------------------------------
	''
	Private Function JKMemo(ByVal bUmu As Boolean) As Integer
		' Shared body for the memo buttons; the condition comes from MakeJokenMemoUmu. The return
		' conventions are the same as JKHensyu, with 0 for no hits or for a swallowed exception.
		Dim iRet As Integer

		Try
			DelFocus()

			'クリック音を再生する
			PlaySound("Click4.wav")

			'カーソルをビジー状態にする
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

			MakeJokenMemoUmu(bUmu)

			'該当レコードの取得
			iRet = mdlCommon.GetRecords(dgResult)

			'レコードの表示
			ShowRecords()

			' Only a positive count advances pb_iSearchTreeIndex before SearchTree is coloured.
			If iRet = 0 Then
				MessageBox.Show("該当するデータが１件もありません。", "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
			Else
				'検索ワードをSearchTreeに追加
				pb_iSearchTreeIndex = pb_iSearchTreeIndex + 1
			End If
			'SearchTreeの色付けカラーインデックスを指定する
			SetColorSearchTree(pb_iSearchTreeIndex)

			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default


			' The hit count drives whether the calling button adds its label or rolls back.
			JKMemo = iRet

		Catch ex As Exception
			'カーソルをビジー状態から元に戻す
			Me.Cursor = System.Windows.Forms.Cursors.Default
		End Try
	End Function
End Class
