' Brings the user database's MainIndex table in line with the master database, year by year, using
' the Select column of the user's YearSelect table and a per-year flag on strctMySubject.
' CopyMDB_MasterToUser first applies an add-on master file through fnUpdateMasterMDB when that
' file exists. It then sorts each year from 2000 to 2017 into three comma-prefixed lists: years
' whose rows are deleted, years deleted and unselected, and years copied from the master. It runs
' the deletes, copies the chosen years' master rows one INSERT at a time, and marks the copied
' years as selected. An optional progress window is stepped throughout, and any exception ends in
' a message box.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Partial Module mdlCommon

    '---------------------------------------------------------------------------------------------------
    ' ユーザMDBへマスタMDBの追加   2017/07/20
    '---------------------------------------------------------------------------------------------------
    Public Sub CopyMDB_MasterToUser(Optional ByVal bViewProgress As Boolean = True)

        Dim bBeginTrans As Boolean
        Dim comUserDB As New OleDbCommand
        Dim conMasterDB As New OleDbConnection
        Dim conUserDB As New OleDbConnection
        ' adp1 fills the YearSelect rows from the user database, and adp fills the MainIndex rows
        ' from the master database.
        Dim adp As OleDbDataAdapter
        Dim adp1 As OleDbDataAdapter
        ' ds1 receives the master MainIndex rows to copy, and ds0 receives the user's YearSelect
        ' rows.
        Dim ds1 As New DataSet
        Dim ds0 As New DataSet
        Dim i As Integer
        ' strVal is scratch text that is reused for each value fragment of the INSERT statement.
        Dim strSQL, strVal As String

        bBeginTrans = False
        ' Fm2 always holds a form instance, even when no progress is shown, so fnUpdateMasterMDB
        ' below always receives a form object. When bViewProgress is True, it is replaced by a
        ' fresh instance that is shown.
        Dim Fm2 As New frmProgress
        ' This stays empty when no add-on file exists and is set to "DONE" after a successful
        ' master update. That non-empty value later makes years that are already selected, with
        ' their flag set, be copied again.
        Dim sMsgGet As String = ""

        If bViewProgress Then
            Fm2 = New frmProgress
            Fm2.Show()
            Fm2.Refresh()
        End If

        ' The add-on master file is looked up in the folder held by strctMySubject.sDatabaseDir.
        Dim sFilePath As String = strctMySubject.sDatabaseDir & _
            IsAppendSeparator(strctMySubject.sDatabaseDir) & "IndexTbl_T_Master_add.mdb"

        If System.IO.File.Exists(sFilePath) Then
            ' A non-empty return is treated as an error message. The progress window is closed,
            ' the text is shown, and the method returns before the user database is touched.
            sMsgGet = fnUpdateMasterMDB(sFilePath, Fm2)
            If sMsgGet <> "" Then
                If bViewProgress Then
                    Fm2.Close()
                    Fm2.Dispose()
                End If
                MsgBox("mdlCommon：fnUpdateMasterMDB()" & vbCrLf & sMsgGet, MsgBoxStyle.Exclamation, "Error")
                Return
            Else
                sMsgGet = "DONE"
            End If
        End If

        Try
            ' The adapter fill below opens and closes conUserDB itself, so the connection is
            ' opened explicitly only later, for the commands.
            conUserDB.ConnectionString = CreateDBConnStr()

            ' Descending order only sets the order of codes in the lists, for example
            ' ",2017,2016". Rows whose Year is outside 2000 to 2017 match no Case and are ignored.
            strSQL = "SELECT * FROM YearSelect ORDER BY Year DESC"
            adp1 = New OleDbDataAdapter(strSQL, conUserDB)
            adp1.Fill(ds0, "t_YearSelect")
            ' Each list holds year codes, each with a leading comma, for example ",2017,2015", and
            ' stays empty when nothing applies. sNendoCodesDels lists unselected years,
            ' sNendoCodes lists selected years whose flag is False, and sTmpMsg lists years to
            ' copy from the master.
            Dim sTmpMsg, sNendoCodes, sNendoCodesDels As String
            sTmpMsg = ""
            sNendoCodes = ""
            sNendoCodesDels = ""
            For i = 0 To ds0.Tables("t_YearSelect").Rows.Count - 1
                Dim dr1 As DataRow = ds0.Tables("t_YearSelect").Rows(i)
                ' Every Case applies the same rule to its own year. If the year is selected and
                ' its strctMySubject flag is False, it goes to sNendoCodes. If it is selected and
                ' the flag is True, it goes to sTmpMsg only when the master was just updated. If
                ' it is not selected, it always goes to sNendoCodesDels, and also to sTmpMsg when
                ' the flag is True.
                Select Case Val(dr1("Year"))
                    Case 2017
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2017 Then
                                sNendoCodes = sNendoCodes & ",2017"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2017"
                                End If
                            End If
                        Else
                            ' Example: with 2017 unselected and b2017 True, ",2017" is added to
                            ' both sNendoCodesDels and sTmpMsg. Its old rows are deleted first and
                            ' then copied fresh from the master.
                            sNendoCodesDels = sNendoCodesDels & ",2017"
                            If strctMySubject.b2017 Then
                                sTmpMsg = sTmpMsg & ",2017"
                            End If
                        End If
                    Case 2016
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2016 Then
                                sNendoCodes = sNendoCodes & ",2016"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2016"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2016"
                            If strctMySubject.b2016 Then
                                sTmpMsg = sTmpMsg & ",2016"
                            End If
                        End If
                    Case 2015
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2015 Then
                                sNendoCodes = sNendoCodes & ",2015"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2015"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2015"
                            If strctMySubject.b2015 Then
                                sTmpMsg = sTmpMsg & ",2015"
                            End If
                        End If
                    Case 2014
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2014 Then
                                sNendoCodes = sNendoCodes & ",2014"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2014"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2014"
                            If strctMySubject.b2014 Then
                                sTmpMsg = sTmpMsg & ",2014"
                            End If
                        End If
                    Case 2013
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2013 Then
                                sNendoCodes = sNendoCodes & ",2013"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2013"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2013"
                            If strctMySubject.b2013 Then
                                sTmpMsg = sTmpMsg & ",2013"
                            End If
                        End If
                    Case 2012
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2012 Then
                                sNendoCodes = sNendoCodes & ",2012"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2012"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2012"
                            If strctMySubject.b2012 Then
                                sTmpMsg = sTmpMsg & ",2012"
                            End If
                        End If
                    Case 2011
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2011 Then
                                sNendoCodes = sNendoCodes & ",2011"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2011"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2011"
                            If strctMySubject.b2011 Then
                                sTmpMsg = sTmpMsg & ",2011"
                            End If
                        End If
                    Case 2010
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2010 Then
                                sNendoCodes = sNendoCodes & ",2010"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2010"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2010"
                            If strctMySubject.b2010 Then
                                sTmpMsg = sTmpMsg & ",2010"
                            End If
                        End If
                    Case 2009
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2009 Then
                                sNendoCodes = sNendoCodes & ",2009"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2009"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2009"
                            If strctMySubject.b2009 Then
                                sTmpMsg = sTmpMsg & ",2009"
                            End If
                        End If
                    Case 2008
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2008 Then
                                sNendoCodes = sNendoCodes & ",2008"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2008"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2008"
                            If strctMySubject.b2008 Then
                                sTmpMsg = sTmpMsg & ",2008"
                            End If
                        End If
                    Case 2007
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2007 Then
                                sNendoCodes = sNendoCodes & ",2007"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2007"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2007"
                            If strctMySubject.b2007 Then
                                sTmpMsg = sTmpMsg & ",2007"
                            End If
                        End If
                    Case 2006
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2006 Then
                                sNendoCodes = sNendoCodes & ",2006"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2006"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2006"
                            If strctMySubject.b2006 Then
                                sTmpMsg = sTmpMsg & ",2006"
                            End If
                        End If
                    Case 2005
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2005 Then
                                sNendoCodes = sNendoCodes & ",2005"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2005"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2005"
                            If strctMySubject.b2005 Then
                                sTmpMsg = sTmpMsg & ",2005"
                            End If
                        End If
                    Case 2004
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2004 Then
                                sNendoCodes = sNendoCodes & ",2004"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2004"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2004"
                            If strctMySubject.b2004 Then
                                sTmpMsg = sTmpMsg & ",2004"
                            End If
                        End If
                    Case 2003
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2003 Then
                                sNendoCodes = sNendoCodes & ",2003"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2003"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2003"
                            If strctMySubject.b2003 Then
                                sTmpMsg = sTmpMsg & ",2003"
                            End If
                        End If
                    Case 2002
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2002 Then
                                sNendoCodes = sNendoCodes & ",2002"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2002"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2002"
                            If strctMySubject.b2002 Then
                                sTmpMsg = sTmpMsg & ",2002"
                            End If
                        End If
                    Case 2001
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2001 Then
                                sNendoCodes = sNendoCodes & ",2001"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2001"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2001"
                            If strctMySubject.b2001 Then
                                sTmpMsg = sTmpMsg & ",2001"
                            End If
                        End If
                    ' 2000 is the lowest year handled. Supporting another year needs its own Case
                    ' that tests its own strctMySubject flag.
                    Case 2000
                        If True = dr1("Select") Then
                            If Not strctMySubject.b2000 Then
                                sNendoCodes = sNendoCodes & ",2000"
                            Else
                                If "" <> sMsgGet Then
                                    sTmpMsg = sTmpMsg & ",2000"
                                End If
                            End If
                        Else
                            sNendoCodesDels = sNendoCodesDels & ",2000"
                            If strctMySubject.b2000 Then
                                sTmpMsg = sTmpMsg & ",2000"
                            End If
                        End If
                End Select
            Next
            ' With nothing to delete or copy, the progress window is closed and the method leaves
            ' without opening the user connection.
            If sTmpMsg = "" And sNendoCodes = "" And sNendoCodesDels = "" Then
                If bViewProgress Then
                    Fm2.Close()
                    Fm2.Dispose()
                End If
                Exit Sub
            End If
            ' The commands run directly on the connection, unlike the adapter fill above, so it
            ' must be open here.
            conUserDB.Open()
            ' Marks the user connection as open. The handler closes the connection only when
            ' this is set.
            bBeginTrans = True
            comUserDB.Connection = conUserDB
            ''' データを削除
            If sNendoCodesDels <> "" Then
                ' The progress window moves one step for each phase that actually runs.
                If bViewProgress Then
                    Fm2.PerformStep()
                    Application.DoEvents()
                End If
                ' Prefixing "0" absorbs the leading comma, so ",2016,2015" becomes "0,2016,2015",
                ' which is a valid IN list.
                sNendoCodesDels = "0" & sNendoCodesDels
                ' This removes every MainIndex row of the unselected years. The rows of an
                ' unselected year whose flag is True are put back by the copy below.
                comUserDB.CommandText = "DELETE FROM MainIndex WHERE NendoCode IN(" & sNendoCodesDels & ")"
                comUserDB.ExecuteNonQuery()
            End If
            If sNendoCodes <> "" Then
                If bViewProgress Then
                    Fm2.PerformStep()
                    Application.DoEvents()
                End If
                ' Selected years whose flag is False lose their MainIndex rows. They are then
                ' marked unselected, so on a later run they take the unselected branch.
                sNendoCodes = "0" & sNendoCodes
                comUserDB.CommandText = "DELETE FROM MainIndex WHERE NendoCode IN(" & sNendoCodes & ")"
                comUserDB.ExecuteNonQuery()
                ' YearSelect.Year is matched with the same codes that are used as NendoCode in
                ' MainIndex.
                comUserDB.CommandText = "UPDATE YearSelect SET [Select] = False WHERE Year IN(" & sNendoCodes & ")"
                comUserDB.ExecuteNonQuery()
            End If
            If sTmpMsg <> "" Then
                ' The master connection is used only through the adapter fill, which opens and
                ' closes it.
                conMasterDB.ConnectionString = CreateMasterDBConnStr()
                sTmpMsg = "0" & sTmpMsg
                ' This reads all master rows for the years to copy. It runs after the deletes, so
                ' the copied rows land in a MainIndex already cleared of the deleted years.
                strSQL = "SELECT * FROM MainIndex WHERE NendoCode IN(" & sTmpMsg & ")"
                adp = New OleDbDataAdapter(strSQL, conMasterDB)
                adp.Fill(ds1, DT_MAININDEX)
                If bViewProgress Then
                    ' The maximum is the row count minus one, to match the one step per row in the
                    ' loop below.
                    Fm2.SetMaximum = ds1.Tables(DT_MAININDEX).Rows.Count - 1
                End If
                With ds1.Tables(DT_MAININDEX)
                    For i = 0 To .Rows.Count - 1
                        If bViewProgress Then
                            Fm2.PerformStep()
                            Application.DoEvents()
                        End If
                        ' The values appended below must follow this column order exactly. They
                        ' are written as literal text into the statement, so each text value has
                        ' its apostrophes doubled.
                        strSQL = "INSERT INTO MainIndex (FileID,DaimonID,NendoCode,UnivCode,DaimonNo,DocExistCode,AnsExistCode,Bunrui1,Bunrui2,Bunrui3,Bunrui4,Bunrui5,Bunrui6,Bunrui7,Bunrui8,KaihouCode,NanidoCode,ExamText,MainMemo,ExtraMemo,UserFlag,UpdateDate,UpdateVer,CommonNo,SourceText"
                        strSQL = strSQL & ")VALUES("
                        ' Each call appends one Bunrui value plus a comma and turns any ",," into
                        ' ",Null,". Example: Bunrui1 = 3 gives ",3,", and an empty Bunrui2 then
                        ' gives ",3,," and becomes ",3,Null,". The result starts and ends with a
                        ' comma.
                        strVal = Replace("," & .Rows(i)("Bunrui1") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui2") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui3") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui4") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui5") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui6") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui7") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        strVal = Replace(strVal & .Rows(i)("Bunrui8") & ",", ",,", ",Null,", 1, -1, CompareMethod.Text)
                        ' Numeric fields are appended unquoted, and the "" & prefix turns a DBNull
                        ' into empty text. AnsExistCode needs no trailing comma because strVal
                        ' starts with one and also ends with the comma before KaihouCode.
                        strSQL = strSQL & "" & .Rows(i)("FileID") & "," & "" & .Rows(i)("DaimonID") & "," & "" & .Rows(i)("NendoCode") & "," & _
                            "" & .Rows(i)("UnivCode") & "," & _
                            "'" & Replace("" & .Rows(i)("DaimonNo"), "'", "''", 1, -1, CompareMethod.Text) & "'," & _
                            "" & .Rows(i)("DocExistCode") & "," & "" & .Rows(i)("AnsExistCode") & strVal & _
                            "" & .Rows(i)("KaihouCode") & "," & "" & .Rows(i)("NanidoCode") & ","
                        ' The VB Replace function returns Nothing for a zero-length input. An
                        ' empty or null ExamText is therefore stored as a single space rather than
                        ' Null, and MainMemo and ExtraMemo below are handled the same way.
                        strVal = Replace("" & .Rows(i)("ExamText"), "'", "''", 1, -1, CompareMethod.Text)
                        If strVal Is Nothing Then
                            strVal = " "
                        End If
                        strSQL = strSQL & "'" & strVal & "',"
                        strVal = Replace("" & .Rows(i)("MainMemo"), "'", "''", 1, -1, CompareMethod.Text)
                        If strVal Is Nothing Then
                            strVal = " "
                        End If
                        strSQL = strSQL & "'" & strVal & "',"
                        strVal = Replace("" & .Rows(i)("ExtraMemo"), "'", "''", 1, -1, CompareMethod.Text)
                        If strVal Is Nothing Then
                            strVal = " "
                        End If
                        strSQL = strSQL & "'" & strVal & "',"
                        ' UserFlag is appended as it stands, with no Null substitution.
                        strSQL = strSQL & "" & .Rows(i)("UserFlag") & ","
                        ' An empty UpdateDate becomes Null. Otherwise it is written as an Access
                        ' date literal between # signs, formatted with FORMAT_DATE.
                        If "" = "" & .Rows(i)("UpdateDate") Then
                            strSQL = strSQL & "Null,"
                        Else
                            strSQL = strSQL & "#" & Format(.Rows(i)("UpdateDate"), FORMAT_DATE) & "#,"
                        End If

                        ' UpdateVer is numeric, so it is unquoted, and it becomes Null when empty.
                        If "" = "" & .Rows(i)("UpdateVer") Then
                            strSQL = strSQL & "Null,"
                        Else
                            strSQL = strSQL & "" & .Rows(i)("UpdateVer") & ","
                        End If
                        ' CommonNo and SourceText become Null when empty, unlike the three memo
                        ' fields above. Otherwise they are quoted text.
                        If "" = "" & .Rows(i)("CommonNo") Then
                            strSQL = strSQL & "Null,"
                        Else
                            strSQL = strSQL & "'" & Replace("" & .Rows(i)("CommonNo"), "'", "''", 1, -1, CompareMethod.Text) & "',"
                        End If
                        ' SourceText is the last column, so no comma follows it, and the closing
                        ' parenthesis is added next.
                        If "" = "" & .Rows(i)("SourceText") Then
                            strSQL = strSQL & "Null"
                        Else
                            strSQL = strSQL & "'" & Replace("" & .Rows(i)("SourceText"), "'", "''", 1, -1, CompareMethod.Text) & "'"
                        End If
                        strSQL = strSQL & ")"
                        comUserDB.CommandText = strSQL
                        ' Any exception from a single INSERT is swallowed. That row is skipped,
                        ' the loop goes on, and the year is still marked selected below.
                        Try
                            comUserDB.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    Next
                End With
                If bViewProgress Then
                    Fm2.Complete()
                    Application.DoEvents()
                End If
                ' Every copied year is set to selected, including years that were unselected
                ' before. On a later run they therefore take the selected branch.
                comUserDB.CommandText = "UPDATE YearSelect SET [Select] = True WHERE Year IN(" & sTmpMsg & ")"
                comUserDB.ExecuteNonQuery()
            End If

            ' On the normal path the flag is reset after the close, so the handler will not try to
            ' close the connection again.
            conUserDB.Close()
            If bViewProgress Then
                Fm2.Close()
                Fm2.Dispose()
            End If
            bBeginTrans = False

        Catch ex As Exception
            If bBeginTrans Then
                conUserDB.Close()
            End If
            If bViewProgress Then
                Fm2.Close()
                Fm2.Dispose()
            End If
            ' Reports through Err, which the handler sets from the caught exception. The progress
            ' window is closed here whenever it was shown.
            MessageBox.Show("mdlCommon:CopyMDB_MasterToUser：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Module
