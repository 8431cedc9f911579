' Decides which exam years have usable data folders and rebuilds the master database from a
' downloaded update file. SetYear_Of_Enabled fills the shared pv_strctEnabled flags from
' strctMySubject, and asks SetYear_Of_EnabledSub to check each year's data folder.
' fnUpdateMasterMDB first copies memo text from an older index database into the update file. It
' then inserts every MainIndex row of the update file into a working copy of the current master,
' swaps that copy in for the master and deletes the update file. pb_sOldIndexFilePath and
' pb_sOldProgramName must be set before fnUpdateMasterMDB runs, since they decide whether and how
' the old database is opened.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Module mdlCommon

    ''' <summary>
    ''' Password for the update file and the working copy of the master; the old index database also
    ''' uses it when pb_sOldProgramName is not one of the names listed in fnUpdateMasterMDB.
    ''' </summary>
    Public Const DB_PASSWD As String = "<DB_PASSWORD>"   'データベースパスワード

    ''' <summary>
    ''' Path of the older index database whose memos are carried over; when it is empty,
    ''' fnUpdateMasterMDB skips the memo carry-over step.
    ''' </summary>
    Public pb_sOldIndexFilePath As String

    ''' <summary>
    ''' Chooses the password used to open pb_sOldIndexFilePath; names other than the three listed in
    ''' fnUpdateMasterMDB fall back to DB_PASSWD.
    ''' </summary>
    Public pb_sOldProgramName As String

    ''' <summary>
    ''' Year flags filled by SetYear_Of_Enabled; a flag is True only when that year's data folder
    ''' and data file were both found.
    ''' </summary>
    Public pv_strctEnabled As YEAR_OF_ENABLED

    ''' <summary>
    ''' Returns True when at least one year from 2004 to 2017 is enabled. 2017 is always checked.
    ''' Each earlier year is checked only when its character in sUpdateYear is "1", at index year
    ''' minus 2004, so 2016 reads index 12 and 2004 reads index 0. sUpdateYear therefore needs at
    ''' least 13 characters, or Substring throws.
    ''' </summary>
    Public Function SetYear_Of_Enabled() As Boolean
        Dim fnReturn As Boolean = False

        '初期化
        pv_strctEnabled.b2017 = False
        pv_strctEnabled.b2016 = False
        pv_strctEnabled.b2015 = False
        pv_strctEnabled.b2014 = False
        pv_strctEnabled.b2013 = False
        pv_strctEnabled.b2012 = False
        pv_strctEnabled.b2011 = False
        pv_strctEnabled.b2010 = False
        pv_strctEnabled.b2009 = False
        pv_strctEnabled.b2008 = False
        pv_strctEnabled.b2007 = False
        pv_strctEnabled.b2006 = False
        pv_strctEnabled.b2005 = False
        pv_strctEnabled.b2004 = False
        pv_strctEnabled.b2003 = False
        pv_strctEnabled.b2002 = False
        pv_strctEnabled.b2001 = False
        pv_strctEnabled.b2000 = False

        ' 2017 has no gate in sUpdateYear and depends only on its data folder check.
        If SetYear_Of_EnabledSub(2017) Then
            pv_strctEnabled.b2017 = True
            fnReturn = True
        End If

        If strctMySubject.sUpdateYear.Substring(12, 1) = "1" Then
            If SetYear_Of_EnabledSub(2016) Then
                pv_strctEnabled.b2016 = True
                fnReturn = True
            End If
        End If

        If strctMySubject.sUpdateYear.Substring(11, 1) = "1" Then
            If SetYear_Of_EnabledSub(2015) Then
                pv_strctEnabled.b2015 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(10, 1) = "1" Then
            If SetYear_Of_EnabledSub(2014) Then
                pv_strctEnabled.b2014 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(9, 1) = "1" Then
            If SetYear_Of_EnabledSub(2013) Then
                pv_strctEnabled.b2013 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(8, 1) = "1" Then
            If SetYear_Of_EnabledSub(2012) Then
                pv_strctEnabled.b2012 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(7, 1) = "1" Then
            If SetYear_Of_EnabledSub(2011) Then
                pv_strctEnabled.b2011 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(6, 1) = "1" Then
            If SetYear_Of_EnabledSub(2010) Then
                pv_strctEnabled.b2010 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(5, 1) = "1" Then
            If SetYear_Of_EnabledSub(2009) Then
                pv_strctEnabled.b2009 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(4, 1) = "1" Then
            If SetYear_Of_EnabledSub(2008) Then
                pv_strctEnabled.b2008 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(3, 1) = "1" Then
            If SetYear_Of_EnabledSub(2007) Then
                pv_strctEnabled.b2007 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(2, 1) = "1" Then
            If SetYear_Of_EnabledSub(2006) Then
                pv_strctEnabled.b2006 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(1, 1) = "1" Then
            If SetYear_Of_EnabledSub(2005) Then
                pv_strctEnabled.b2005 = True
                fnReturn = True
            End If
        End If
        If strctMySubject.sUpdateYear.Substring(0, 1) = "1" Then
            If SetYear_Of_EnabledSub(2004) Then
                pv_strctEnabled.b2004 = True
                fnReturn = True
            End If
        End If

        Return fnReturn
    End Function
    ''' <summary>
    ''' Checks one year: the year minus 2000 indexes sDataDir, so 2017 reads entry 17. A blank entry
    ''' gives False without touching the disk.
    ''' </summary>
    Private Function SetYear_Of_EnabledSub(iYear As Integer) As Boolean

        Dim fnReturn As Boolean = False
        Dim iTargetYear As Integer

        iTargetYear = CInt(iYear) - 2000

        If Trim(strctMySubject.sDataDir(iTargetYear)) <> "" Then
            Try
                ' The first three characters, compared without case, act as a path prefix such as
                ' a drive root like "c:\". A year counts only when its data folder starts
                ' differently from sSourceDir, and then only if IsExistDataDir and IsExistDataFile
                ' both succeed. A path shorter than three characters throws, and the empty catch
                ' turns that into False.
                If strctMySubject.sDataDir(iTargetYear).ToLower.Substring(0, 3) <> strctMySubject.sSourceDir.ToLower.Substring(0, 3) Then
                    If IsExistDataDir(iYear, strctMySubject.sDataDir(iTargetYear)) Then
                        fnReturn = IsExistDataFile(iYear, strctMySubject.sDataDir(iTargetYear))
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
        Return fnReturn
    End Function

    ''' <summary>
    ''' Returns an empty string on success, or a message naming the file whose step failed. Each
    ''' stage runs only while sErrMsg is still empty, so a failure stops the later insert, rename
    ''' and delete steps. The caclsmdb.exe run at the end still happens.
    ''' </summary>
    Private Function fnUpdateMasterMDB(ByVal sUpdateMasterFilePath As String, pg As frmProgress) As String

        Dim iLoopCounter As Integer

        Dim cn As New System.Data.OleDb.OleDbConnection
        Dim cn_working As New System.Data.OleDb.OleDbConnection
        Dim cm As New System.Data.OleDb.OleDbCommand

        Dim da, da_working As System.Data.OleDb.OleDbDataAdapter

        Dim ds As New DataSet
        Dim sBackUpFile As String
        Dim sSQL As String

        Dim pr As System.Diagnostics.Process

        Dim sOldDBPassWd As String = ""

        Dim sErrMsg As String = ""
        ' Set early so that the Exit Function in the final catch returns an empty string, even
        ' when sErrMsg holds a message.
        fnUpdateMasterMDB = ""
        ' Derives the master path from the index path by dropping its last four characters, so
        ' Index.mdb becomes Index_Master.mdb.
        sBackUpFile = Left(pb_sIndexFilePath, pb_sIndexFilePath.Length - 4) & "_Master.mdb"

        ' cn_working points at the downloaded update file, not at the working copy; it first
        ' receives the old memos and is then the source of the rows to insert.
        cn_working.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sUpdateMasterFilePath & ";" & "Jet OLEDB:Database Password=" & DB_PASSWD & ";"

        'バックアップファイル作成
        Try
            ' Only the working copy, for example Index_Master.mdb.working.mdb, gets changed, so
            ' the live master stays untouched until the renames near the end.
            My.Computer.FileSystem.CopyFile(sBackUpFile, sBackUpFile & ".working.mdb", VB.FileIO.UIOption.OnlyErrorDialogs, VB.FileIO.UICancelOption.ThrowException)
        Catch ex As Exception
            sErrMsg = "[" & sBackUpFile & "]のコピーに失敗しました。"
        End Try

        If sErrMsg = "" And pb_sOldIndexFilePath <> "" Then

            ' The listed older program names each get their own password; any other name uses
            ' DB_PASSWD.
            Select Case pb_sOldProgramName

                Case "Xam2006"
                    sOldDBPassWd = "<OLD_DB_PASSWORD>"
                Case "Xam2005"
                    sOldDBPassWd = "<OLD_DB_PASSWORD>"
                Case "Xam2004"
                    sOldDBPassWd = "<OLD_DB_PASSWORD>"
                Case Else
                    sOldDBPassWd = DB_PASSWD
            End Select

            '旧過去問更新！
            Try
                '旧過去問接続のみ
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & pb_sOldIndexFilePath & ";" & "Jet OLEDB:Database Password=" & sOldDBPassWd & ";"

                '旧言語の説明を更新！
                sSQL = "SELECT FileID,DaimonID,MainMemo,ExtraMemo FROM MainIndex WHERE RTRIM(MainMemo)<>'' AND MainMemo IS NOT NULL OR RTRIM(ExtraMemo)<>'' AND ExtraMemo IS NOT NULL"
                ' AND binds tighter than OR, so the query keeps rows where either memo is non-null
                ' and not blank.
                da = New System.Data.OleDb.OleDbDataAdapter(sSQL, cn)
                da.Fill(ds, "t_MainMemo")

                cn_working.Open()
                cm.Connection = cn_working

                With ds.Tables("t_MainMemo")
                    For iLoopCounter = 0 To .Rows.Count - 1

                        '空白指定の場合の空白文字列から空白にする
                        If "" & .Rows(iLoopCounter)("MainMemo") = "" Then
                            .Rows(iLoopCounter)("MainMemo") = " "
                        End If
                        If "" & .Rows(iLoopCounter)("ExtraMemo") = "" Then
                            .Rows(iLoopCounter)("ExtraMemo") = " "
                        End If

                        ' Single quotes are doubled so the text stays inside its SQL literal. Rows
                        ' are matched on FileID and DaimonID, and a key absent from the update
                        ' file updates nothing without raising an error.
                        sSQL = "UPDATE MainIndex SET MainMemo='" & Replace("" & .Rows(iLoopCounter)("MainMemo"), "'", "''", 1, -1, CompareMethod.Text) & "'," & _
                                "ExtraMemo='" & Replace("" & .Rows(iLoopCounter)("ExtraMemo"), "'", "''", 1, -1, CompareMethod.Text) & "' " & _
                                "WHERE FileID=" & .Rows(iLoopCounter)("FileID") & " " & _
                                "AND DaimonID=" & .Rows(iLoopCounter)("DaimonID")

                        cm.CommandText = sSQL
                        cm.ExecuteNonQuery()

                    Next iLoopCounter
                End With
            Catch ex As Exception
                ' A failure in the read or in any update ends the loop; updates that already ran
                ' stay in the update file.
                sErrMsg = "[" & sUpdateMasterFilePath & "]の更新に失敗しました。"
            End Try

            'マスターDB用コネクションをクローズ
            Try
                cn_working.Close()
            Catch ex As Exception
            End Try

        End If

        If sErrMsg = "" Then

            Try
                '旧過去問データベース側接続用
                cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sBackUpFile & ".working.mdb;" & "Jet OLEDB:Database Password=" & DB_PASSWD & ";"

                ' cn_working was closed above; the adapter opens and closes it itself and reads
                ' every MainIndex row of the update file, now including the carried-over memos.
                da_working = New System.Data.OleDb.OleDbDataAdapter("SELECT * FROM MainIndex", cn_working)
                da_working.Fill(ds, DT_MAININDEX)

                cn.Open()
                cm.Connection = cn

                With ds.Tables(DT_MAININDEX)

                    ' The maximum leaves 100 steps beyond the row count, so the bar does not reach
                    ' its end when the loop finishes; for 400 rows it is 499, and the loop steps
                    ' 400 times.
                    pg.SetMaximum = .Rows.Count - 1 + 100

                    For iLoopCounter = 0 To .Rows.Count - 1

                        pg.PerformStep()
                        ' DoEvents lets the progress form repaint during a long loop.
                        Application.DoEvents()

                        '空白指定の場合の空白文字列から空白にする
                        If "" & .Rows(iLoopCounter)("ExamText") = "" Then
                            .Rows(iLoopCounter)("ExamText") = " "
                        End If
                        If "" & .Rows(iLoopCounter)("MainMemo") = "" Then
                            .Rows(iLoopCounter)("MainMemo") = " "
                        End If
                        If "" & .Rows(iLoopCounter)("ExtraMemo") = "" Then
                            .Rows(iLoopCounter)("ExtraMemo") = " "
                        End If

                        '問題内容の更新
                        sSQL = "INSERT INTO MainIndex"
                        ' The column list covers every MainIndex column in a fixed order, and the
                        ' VALUES built below must follow it one to one.
                        sSQL = sSQL & "("
                        sSQL = sSQL & "FileID,"
                        sSQL = sSQL & "DaimonID,"
                        sSQL = sSQL & "NendoCode,"
                        sSQL = sSQL & "UnivCode,"
                        sSQL = sSQL & "DaimonNo,"
                        sSQL = sSQL & "DocExistCode,"
                        sSQL = sSQL & "AnsExistCode,"
                        sSQL = sSQL & "Bunrui1,"
                        sSQL = sSQL & "Bunrui2,"
                        sSQL = sSQL & "Bunrui3,"
                        sSQL = sSQL & "Bunrui4,"
                        sSQL = sSQL & "Bunrui5,"
                        sSQL = sSQL & "Bunrui6,"
                        sSQL = sSQL & "Bunrui7,"
                        sSQL = sSQL & "Bunrui8,"
                        sSQL = sSQL & "KaihouCode,"
                        sSQL = sSQL & "NanidoCode,"
                        sSQL = sSQL & "ExamText,"
                        sSQL = sSQL & "MainMemo,"
                        sSQL = sSQL & "ExtraMemo,"
                        sSQL = sSQL & "UserFlag,"
                        sSQL = sSQL & "UpdateDate,"
                        sSQL = sSQL & "UpdateVer,"
                        sSQL = sSQL & "CommonNo,"
                        sSQL = sSQL & "SourceText"
                        sSQL = sSQL & ")"
                        sSQL = sSQL & " VALUES("
                        ' Numeric columns are concatenated without quotes; text columns are
                        ' wrapped in single quotes with embedded quotes doubled.
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("FileID") & ","
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("DaimonID") & ","
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("NendoCode") & ","
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("UnivCode") & ","
                        sSQL = sSQL & "'" & Replace(CStr(.Rows(iLoopCounter)("DaimonNo")), "'", "''", 1, -1, CompareMethod.Text) & "',"
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("DocExistCode") & ","
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("AnsExistCode") & ","
                        ' An empty Bunrui value is written as Null instead of a number.
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui1") = "", "Null", .Rows(iLoopCounter)("Bunrui1")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui2") = "", "Null", .Rows(iLoopCounter)("Bunrui2")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui3") = "", "Null", .Rows(iLoopCounter)("Bunrui3")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui4") = "", "Null", .Rows(iLoopCounter)("Bunrui4")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui5") = "", "Null", .Rows(iLoopCounter)("Bunrui5")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui6") = "", "Null", .Rows(iLoopCounter)("Bunrui6")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui7") = "", "Null", .Rows(iLoopCounter)("Bunrui7")) & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("Bunrui8") = "", "Null", .Rows(iLoopCounter)("Bunrui8")) & ","
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("KaihouCode") & ","
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("NanidoCode") & ","
                        sSQL = sSQL & "'" & Replace(CStr(.Rows(iLoopCounter)("ExamText")), "'", "''", 1, -1, CompareMethod.Text) & "',"
                        sSQL = sSQL & "'" & Replace(CStr(.Rows(iLoopCounter)("MainMemo")), "'", "''", 1, -1, CompareMethod.Text) & "',"
                        sSQL = sSQL & "'" & Replace(CStr(.Rows(iLoopCounter)("ExtraMemo")), "'", "''", 1, -1, CompareMethod.Text) & "',"
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("UserFlag") & ","
                        ' UpdateDate is always inserted as Null, whatever the source row holds.
                        sSQL = sSQL & "Null,"
                        sSQL = sSQL & "" & .Rows(iLoopCounter)("UpdateVer") & ","
                        ' CommonNo and SourceText become Null when empty, and otherwise become
                        ' quoted text.
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("CommonNo") = "", "Null", "'" & Replace("" & .Rows(iLoopCounter)("CommonNo"), "'", "''", 1, -1, CompareMethod.Text) & "'") & ","
                        sSQL = sSQL & IIf("" & .Rows(iLoopCounter)("SourceText") = "", "Null", "'" & Replace("" & .Rows(iLoopCounter)("SourceText"), "'", "''", 1, -1, CompareMethod.Text) & "'")
                        sSQL = sSQL & ")"

                        cm.CommandText = sSQL

                        ' A row whose INSERT fails is skipped and the loop goes on, so only an
                        ' error outside single inserts sets sErrMsg.
                        Try
                            cm.ExecuteNonQuery()
                        Catch ex As Exception
                        End Try
                    Next iLoopCounter

                End With
            Catch ex As Exception
                ' iLoopCounter in the message shows the row index reached when the failure
                ' occurred.
                sErrMsg = "[" & sBackUpFile & ".working.mdb]の更新に失敗しました。(" & iLoopCounter & ")"
            End Try

            '過去問用コネクションをクローズ
            Try
                cn.Close()
            Catch ex As Exception
            End Try

        End If

        If sErrMsg = "" Then
            'データベース差し替え！
            Try
                ' The current master is renamed with a twelve-digit yyyyMMddHHmm timestamp and
                ' kept as a backup before the working copy takes its name.
                Rename(sBackUpFile, sBackUpFile & ".backup_" & Format(Now, "yyyyMMddHHmm") & ".mdb")
            Catch ex As Exception
                sErrMsg = "[" & sBackUpFile & "]のバックアップに失敗しました。"
            End Try
        End If

        If sErrMsg = "" Then
            Try
                ' The working copy takes the master's name; if this fails, the master exists only
                ' under its backup name.
                Rename(sBackUpFile & ".working.mdb", sBackUpFile)
            Catch ex As Exception
                sErrMsg = "[" & sBackUpFile & "]の復元に失敗しました。"
            End Try
        End If

        If sErrMsg = "" Then
            Try
                ' The update file is deleted only after both renames have succeeded.
                Kill(sUpdateMasterFilePath)
            Catch ex As Exception
                sErrMsg = "[" & sUpdateMasterFilePath & "]の削除に失敗しました。"
            End Try
        End If

        ' Runs caclsmdb.exe from the install folder with the arguments T 2017, whatever sErrMsg
        ' holds, and waits for it to exit before returning.
        pr = New System.Diagnostics.Process()
        Try
            With pr
                .StartInfo.FileName = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "caclsmdb.exe"
                .StartInfo.Arguments = "T 2017"

                ' On platforms other than XP, the RunAs verb requests elevation for the process.
                If pb_enumWindowsPlatformID <> WindowsPlatformID.WINDOWS_XP Then
                    .StartInfo.Verb = "RunAs"
                End If

                .Start()
                .WaitForExit()
                .Close()
            End With

        Catch ex As Exception
            ' Error number 5 only closes the process, and the function then returns sErrMsg; any
            ' other error shows a message box and returns early with the empty string set at the
            ' top.
            If Err.Number = 5 Then
                pr.Close()
            Else
                MessageBox.Show("mdlCommon:fnUpdateMasterMDB：" & Err.Number & vbNewLine & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
        End Try

        fnUpdateMasterMDB = sErrMsg
    End Function
End Module
