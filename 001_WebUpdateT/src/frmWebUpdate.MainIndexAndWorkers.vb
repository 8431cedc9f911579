' Copies MainIndex records from a downloaded Access database into a master copy, and holds the
' form's background-worker handlers. UpdateMainIndex reads every MainIndex row from the download
' file and matches each one by FileID and DaimonID in the master file. It inserts or updates each
' row, then clears every YearSelect flag in the original file, returning an empty string on
' success or the exception message. BackgroundWorker1 shows a progress window chosen by its
' argument and keeps it open until cancelled, and RequestSkipON and RequestSkipOFF switch that
' window's wait cursor. BackgroundWorker2 records whether the user is an administrator, and the
' form will not close until bFinished is True.
Imports System.Data
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports DataGridExLib


Partial Public Class frmWebUpdate
    Inherits System.Windows.Forms.Form

#Region "Structures"
    ''' <summary>
    ''' Webデータに関する情報を扱う
    ''' </summary>
    Structure WEB_UPDATE
        Dim iXamYear As Integer
        Dim iID As Integer
        Dim dDate As DateTime
        Dim iYear As Integer
        Dim sPath As String
        Dim sFileName As String
        Dim sText As String
        Dim bFlg As Boolean
        Dim iPriority As Integer
        Dim iVersion As Integer
        Dim iRelease As Integer
    End Structure
    ''' <summary>
    ''' Web更新情報を削除するレコードに関する情報を扱う
    ''' </summary>
    Structure UNLOAD_TAG
        ''' <summary>
        ''' Holds only the two values that identify a record, where WEB_UPDATE also carries path,
        ''' text and version fields.
        ''' </summary>
        Dim iXamYear As Integer
        Dim iID As Integer
    End Structure

#End Region

#Region "variables"

    ''' <summary>
    ''' Both delegates take no parameters, matching the signatures of RequestSkipON and
    ''' RequestSkipOFF.
    ''' </summary>
    Public Delegate Sub RequestSkipONDelegate()
    Public Delegate Sub RequestSkipOFFDelegate()
#End Region

    ''' <summary>
    ''' A close request is cancelled unless bFinished is True, so the window stays open while an
    ''' update is still running.
    ''' </summary>
    Private Sub frmWebUpdate_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If bFinished = True Then
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    '''   マスタファイルのMainIndexテーブルを更新する
    ''' </summary>
    Private Function UpdateMainIndex(ByVal sOrgMdb As String, ByVal sDownloadMdb As String) As String

        ' Uses three files: rows are read from sDownloadMdb, written to the "_Master" file beside
        ' sOrgMdb, and YearSelect is reset in sOrgMdb itself. Each row is committed on its own
        ' with no transaction, so after an exception the earlier rows stay written and the message
        ' is returned rather than thrown.
        Dim iRecCount As Integer
        Dim i As Integer

        Dim clmIndex As DataRow
        Dim finalDS As DataSet
        Dim finalTb As DataTable

        Dim cmd As OleDbCommand
        Dim cn As OleDbConnection
        Dim adp As OleDbDataAdapter
        Dim str_sql As String
        Dim text As String
        Dim sErrorMessage As String

        ' An empty string is the success value, and callers tell success from failure by it.
        sErrorMessage = ""

        ' One connection object serves all three files; it is closed and its ConnectionString
        ' swapped between phases.
        cn = New OleDbConnection
        finalDS = New DataSet("DS_RESULT")

        Try
            '対象レコードの抽出
            str_sql = "SELECT FileID,DaimonID,NendoCode,UnivCode,DaimonNo,DocExistCode,AnsExistCode,Bunrui1,Bunrui2,Bunrui3,Bunrui4,Bunrui5,Bunrui6,Bunrui7,Bunrui8,KaihouCode,NanidoCode,ExamText,MainMemo,ExtraMemo,UserFlag,UpdateDate,UpdateVer,CommonNo,SourceText FROM MainIndex"

            'ダウンロードファイルからレコードを抽出する
            cn.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                sDownloadMdb & _
                ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            cn.Open()
            adp = New OleDbDataAdapter(str_sql, cn)
            ' The whole download table is loaded into memory before the connection switches to the
            ' master file. The column order in this SELECT fixes the indexes used below: 0 FileID,
            ' 1 DaimonID, 17 ExamText, 18 MainMemo, 19 ExtraMemo, 20 UserFlag, and 22 to 24
            ' UpdateVer, CommonNo and SourceText.
            adp.Fill(finalDS, "t_MainIndex")
            cn.Close()

            'レコード進捗度管理コード
            finalTb = finalDS.Tables("t_MainIndex")
            iRecCount = finalTb.Rows.Count()

            'オリジナルファイルへの接続
            cn.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                Microsoft.VisualBasic.Left(sOrgMdb, sOrgMdb.Length - 4) & "_Master" & ".mdb" & _
                ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            ' The master path drops the last four characters of sOrgMdb and appends "_Master.mdb",
            ' so "C:\data\Exam.mdb" becomes "C:\data\Exam_Master.mdb". A path shorter than four
            ' characters makes Left throw, and the message is returned.
            cn.Open()

            '1レコードごとに処理
            For i = 0 To iRecCount - 1
                Dim workDS As DataSet
                Dim workTb As DataTable
                Dim iCountRec As Integer
                Dim ErrMessageBoxText As String

                ' A new DataSet for each row keeps each key lookup separate, and its row count
                ' alone chooses between insert and update.
                workDS = New DataSet("DS_RESULT")

                clmIndex = finalTb.Rows(i)

                str_sql = "SELECT * FROM MainIndex WHERE FileID=? AND DaimonID=?"
                adp = New OleDbDataAdapter(str_sql, cn)
                adp.SelectCommand.Parameters.AddWithValue("?", clmIndex(0))
                adp.SelectCommand.Parameters.AddWithValue("?", clmIndex(1))
                adp.Fill(workDS, "t_MainIndex2")

                workTb = workDS.Tables("t_MainIndex2")
                iCountRec = workTb.Rows.Count()

                ' value & "" gives "" for both DBNull and an empty string. DaimonNo and the three
                ' text columns become one space, and Bunrui1 to Bunrui8 become "0". UpdateVer,
                ' CommonNo and SourceText get the marker "Null", which ColumnValue turns back into
                ' DBNull. These edits change only the in-memory row.
                If clmIndex(4) & "" = "" Then
                    clmIndex(4) = " "
                End If
                If clmIndex(17) & "" = "" Then
                    clmIndex(17) = " "
                End If
                If clmIndex(18) & "" = "" Then
                    clmIndex(18) = " "
                End If
                If clmIndex(19) & "" = "" Then
                    clmIndex(19) = " "
                End If
                If clmIndex(7) & "" = "" Then
                    clmIndex(7) = "0"
                End If
                If clmIndex(8) & "" = "" Then
                    clmIndex(8) = "0"
                End If
                If clmIndex(9) & "" = "" Then
                    clmIndex(9) = "0"
                End If
                If clmIndex(10) & "" = "" Then
                    clmIndex(10) = "0"
                End If
                If clmIndex(11) & "" = "" Then
                    clmIndex(11) = "0"
                End If
                If clmIndex(12) & "" = "" Then
                    clmIndex(12) = "0"
                End If
                If clmIndex(13) & "" = "" Then
                    clmIndex(13) = "0"
                End If
                If clmIndex(14) & "" = "" Then
                    clmIndex(14) = "0"
                End If
                If clmIndex(22) & "" = "" Then
                    clmIndex(22) = "Null"
                End If
                If clmIndex(23) & "" = "" Then
                    clmIndex(23) = "Null"
                End If
                If clmIndex(24) & "" = "" Then
                    clmIndex(24) = "Null"
                End If

                ' With no master row for the key the row is inserted. Any other count goes to
                ' UPDATE, which changes every row with that key.
                If iCountRec = 0 Then
                    ' The INSERT names 24 columns and leaves out MainMemo, so that column is never
                    ' copied. UpdateDate gets today's date instead of the downloaded value.
                    text = "INSERT INTO MainIndex"
                    text = text & "("
                    text = text & "FileID,"
                    text = text & "DaimonID,"
                    text = text & "NendoCode,"
                    text = text & "UnivCode,"
                    text = text & "DaimonNo,"
                    text = text & "DocExistCode,"
                    text = text & "AnsExistCode,"
                    text = text & "Bunrui1,"
                    text = text & "Bunrui2,"
                    text = text & "Bunrui3,"
                    text = text & "Bunrui4,"
                    text = text & "Bunrui5,"
                    text = text & "Bunrui6,"
                    text = text & "Bunrui7,"
                    text = text & "Bunrui8,"
                    text = text & "KaihouCode,"
                    text = text & "NanidoCode,"
                    text = text & "ExamText,"
                    text = text & "ExtraMemo,"
                    text = text & "UserFlag,"
                    text = text & "UpdateDate,"
                    text = text & "UpdateVer,"
                    text = text & "CommonNo,"
                    text = text & "SourceText"
                    text = text & ")"
                    text = text & " VALUES("
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?,"

                    ' ExamText is bound after the first 17 values. OLE DB binds parameters by
                    ' position and ignores their names, so the AddWithValue order must match the
                    ' placeholder order exactly.
                    ErrMessageBoxText = clmIndex(17)
                    text = text & "?,"

                    text = text & "?,"
                    text = text & "?,"
                    ' The date is formatted as yyyy/MM/dd inside # delimiters, which is a Jet date
                    ' literal. It takes no parameter, so UpdateVer is bound straight after
                    ' UserFlag.
                    text = text & "#" & Format(Now(), "yyyy/MM/dd") & "#,"
                    text = text & "?,"
                    text = text & "?,"
                    text = text & "?"
                    text = text & ")"

                    cmd = New OleDbCommand(text, cn)
                    ' Indexes 0 to 16 cover FileID through NanidoCode and fill the first 17
                    ' placeholders.
                    For j As Integer = 0 To 16
                        cmd.Parameters.AddWithValue("?", clmIndex(j))
                    Next
                    cmd.Parameters.AddWithValue("?", ErrMessageBoxText)
                    cmd.Parameters.AddWithValue("?", clmIndex(19))
                    cmd.Parameters.AddWithValue("?", clmIndex(20))
                    cmd.Parameters.AddWithValue("?", ColumnValue(clmIndex(22)))
                    cmd.Parameters.AddWithValue("?", ColumnValue(clmIndex(23)))
                    cmd.Parameters.AddWithValue("?", ColumnValue(clmIndex(24)))
                Else
                    ' The key columns FileID and DaimonID are never changed; they are bound last
                    ' for the WHERE clause.
                    text = "UPDATE MainIndex SET NendoCode=?"
                    text = text & ",UnivCode=?"
                    text = text & ",DaimonNo=?"
                    text = text & ",DocExistCode=?"
                    text = text & ",AnsExistCode=?"
                    text = text & ",Bunrui1=?"
                    text = text & ",Bunrui2=?"
                    text = text & ",Bunrui3=?"
                    text = text & ",Bunrui4=?"
                    text = text & ",Bunrui5=?"
                    text = text & ",Bunrui6=?"
                    text = text & ",Bunrui7=?"
                    text = text & ",Bunrui8=?"
                    text = text & ",KaihouCode=?"
                    text = text & ",NanidoCode=?"

                    ErrMessageBoxText = clmIndex(17)
                    text = text & ",ExamText=?"

                    text = text & ",ExtraMemo=?"
                    text = text & ",UserFlag=?"
                    text = text & ",UpdateDate=#" & Format(Now(), "yyyy/MM/dd") & "#"
                    text = text & ",UpdateVer=?"
                    text = text & ",CommonNo=?"
                    text = text & ",SourceText=?"
                    text = text & " WHERE FileID=?"
                    text = text & " AND DaimonID=?"

                    cmd = New OleDbCommand(text, cn)
                    ' The loop starts at 2 so the 15 SET placeholders from NendoCode to NanidoCode
                    ' line up, and the key values from indexes 0 and 1 are added at the end.
                    For j As Integer = 2 To 16
                        cmd.Parameters.AddWithValue("?", clmIndex(j))
                    Next
                    cmd.Parameters.AddWithValue("?", ErrMessageBoxText)
                    cmd.Parameters.AddWithValue("?", clmIndex(19))
                    cmd.Parameters.AddWithValue("?", clmIndex(20))
                    cmd.Parameters.AddWithValue("?", ColumnValue(clmIndex(22)))
                    cmd.Parameters.AddWithValue("?", ColumnValue(clmIndex(23)))
                    cmd.Parameters.AddWithValue("?", ColumnValue(clmIndex(24)))
                    cmd.Parameters.AddWithValue("?", clmIndex(0))
                    cmd.Parameters.AddWithValue("?", clmIndex(1))
                End If

                ' One statement runs for each downloaded row. An exception here keeps the earlier
                ' rows and skips the YearSelect reset below.
                cmd.ExecuteNonQuery()
            Next
            cn.Close()

            '年度選択の現在の状態を全てFalseに変更する
            cn.ConnectionString = _
                "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                sOrgMdb & _
                ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            cn.Open()
            ' This runs against sOrgMdb, not the master file, and only after every row has gone
            ' through; it sets Select to False on every YearSelect row.
            cmd = New OleDbCommand("UPDATE YearSelect SET [Select] = False", cn)
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch ex As Exception
            sErrorMessage = ex.Message
        Finally
            ' Closing an already closed connection does nothing, so Finally can call Close on
            ' every path.
            cn.Close()
        End Try

        Return sErrorMessage

    End Function

    ''' <summary>
    ''' Turns the "Null" marker set in UpdateMainIndex into DBNull so the column is stored empty;
    ''' every other value, DBNull included, is returned as it is. A source value that really is the
    ''' text "Null" is also stored as DBNull.
    ''' </summary>
    Private Shared Function ColumnValue(ByVal value As Object) As Object
        If value & "" = "Null" Then
            Return DBNull.Value
        End If
        Return value
    End Function

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' The skip flag is reset at the start of every run.
        pb_bRequestSkip = False '初期化設定
        ' CancelAsync throws unless this is True, and the loop below ends only through
        ' cancellation.
        BackgroundWorker1.WorkerSupportsCancellation = True

        ' Argument 0 shows the update-check message and its picture, and 1 shows the download
        ' message and its picture. The cancel button is hidden in both, so only the caller can end
        ' the window.
        Select Case CType(e.Argument, Integer)
            Case 0
                pv_frmSplash = New frmSplashScreen()
                pv_frmSplash.Show()
                DirectCast(pv_frmSplash, frmSplashScreen).lblProgressMsg.Text = "ファイルの更新状況を確認しています...　（この処理は時間がかかる場合があります）"
                DirectCast(pv_frmSplash, frmSplashScreen).picProgressComp.Visible = True
                DirectCast(pv_frmSplash, frmSplashScreen).btnCancel.Visible = False
                DirectCast(pv_frmSplash, frmSplashScreen).btnCancel.Enabled = False
                pv_frmSplash.Refresh()
            Case 1
                pv_frmSplash = New frmSplashScreen()
                pv_frmSplash.Show()
                DirectCast(pv_frmSplash, frmSplashScreen).lblProgressMsg.Text = "ファイルをダウンロードしています...　（この処理は時間がかかる場合があります）"
                DirectCast(pv_frmSplash, frmSplashScreen).picProgressDownload.Visible = True
                DirectCast(pv_frmSplash, frmSplashScreen).btnCancel.Visible = False
                DirectCast(pv_frmSplash, frmSplashScreen).btnCancel.Enabled = False
                pv_frmSplash.Refresh()
        End Select

        ' Pumps messages so the progress window stays responsive and repaints, and checks
        ' CancellationPending on each pass. Once cancelled, the window is closed and disposed, and
        ' setting pv_frmSplash to Nothing tells RequestSkipON and RequestSkipOFF that no window
        ' exists.
        Do
            '処理をOSに渡す
            Application.DoEvents()

            If BackgroundWorker1.CancellationPending = True Then
                Exit Do
            End If

        Loop
        pv_frmSplash.Close()
        pv_frmSplash.Dispose()
        pv_frmSplash = Nothing

    End Sub

    '-----------------------------------------------------

    ''' <summary>
    ''' 待機カーソルを解除する
    ''' </summary>
    Private Sub RequestSkipON()
        ' Removes the wait cursor on the progress window. DoEvents lets the change show at once.
        ' The refresh after a download runs with no progress window.
        If pv_frmSplash Is Nothing Then Exit Sub
        With DirectCast(pv_frmSplash, frmSplashScreen)
            .UseWaitCursor = False
            Application.DoEvents()
        End With
    End Sub

    ''' <summary>
    ''' 待機カーソルを表示する
    ''' </summary>
    Private Sub RequestSkipOFF()
        If pv_frmSplash Is Nothing Then Exit Sub
        With DirectCast(pv_frmSplash, frmSplashScreen)
            ' True shows the wait cursor over the whole progress window, and DoEvents applies it
            ' at once.
            .UseWaitCursor = True
            Application.DoEvents()
        End With
    End Sub

    ''' <summary>
    ''' WebUpdate開始時のOS情報取得処理
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        ' IIf evaluates both branches, which does no harm here because both are literals. The
        ' value is "admin" when IsAdministratorsMember returns True and "normal" otherwise.
        strctMySubject.sUserLevelWindows = IIf(IsAdministratorsMember(), "admin", "normal")
        ' The flag is cleared only after the level is stored, so code waiting on
        ' IsBusyBackgroundWorker2 finds the value already set.
        IsBusyBackgroundWorker2 = False
    End Sub

End Class
