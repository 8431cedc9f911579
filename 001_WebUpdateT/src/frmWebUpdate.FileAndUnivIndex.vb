' Copies the file index and university index tables from a downloaded Jet database into the local
' one, adding rows that are new and overwriting rows whose key already exists. Both functions work
' the same way: they read the whole table from the downloaded file into memory, reopen the same
' connection against the local file, and for each row check the key before running an INSERT or an
' UPDATE. Local rows missing from the download are left as they are. Failures come back as the
' exception text rather than being thrown, and an empty string means every row was applied.
Option Explicit On


Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WebUpdateT.APITxt
Imports WebUpdateT.CommonConst

Partial Public Class frmWebUpdate
    Inherits System.Windows.Forms.Form

#Region " 関数 UpdateFileIndex(sOrgMdb As String, sDownloadMdb As String) "

    ''-------------------------------------------------------------------
    ''機能: ファイル索引テーブルを更新する
    ''
    ''引数: sOrgMdb      : ＤＢパス
    ''　　　sDownloadMdb : ＤＬファイル
    ''
    ''戻値: エラーメッセージ
    ''
    ''備考:
    ''-------------------------------------------------------------------
    Private Function UpdateFileIndex(sOrgMdb As String, sDownloadMdb As String) As String

        ' Stays empty unless an exception is caught, so the caller treats an empty result as
        ' success.
        Dim strMessage As String = ""

        Dim i As Integer, j As Integer, k As Integer
        Dim col As Integer
        ' One connection serves both files in turn; its ConnectionString may only be changed while
        ' it is closed, hence the Close before the second open.
        Dim cn As New OleDbConnection
        Dim cm As OleDbCommand
        Dim ds As New DataSet("DS_RESULT")
        Dim dr As DataRow
        Dim dt As DataTable
        Dim strSELECT As String
        Dim da As OleDbDataAdapter

        Try
            ' The column order here sets the indexes dr(0) to dr(7) used below. The INSERT names
            ' no columns, so it also depends on FileIndex having these eight columns in this
            ' order.
            strSELECT = "SELECT FileID,NendoCode,UnivCode,FileNo,NitteiInfo,GakubuInfo,GakubuCode,NyushiInfo FROM FileIndex"
            '
            '　ＤＢオープン
            '
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDownloadMdb & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            cn.Open()

            da = New OleDbDataAdapter(strSELECT, cn)

            ' The whole table is loaded into memory here, which lets the downloaded file be closed
            ' before the local file is opened.
            Call da.Fill(ds, "t_FileIndex")
            '
            '　ＤＢクローズ
            '
            Call cn.Close()
            '
            '　行数カウント
            '
            dt = ds.Tables("t_FileIndex")
            k = dt.Rows.Count
            '
            '　ＤＢオープン
            '
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sOrgMdb & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            cn.Open()
            '
            '　データ更新
            '
            For i = 0 To k - 1


                ' A new DataSet for each row keeps the existence check counting only this row's
                ' key, not rows left over from earlier passes.
                Dim ds2 As New DataSet("DS_RESULT")
                dr = dt.Rows(i)
                '
                '　データチェック
                '
                strSELECT = "SELECT * FROM FileIndex WHERE FileID=?"
                da = New OleDbDataAdapter(strSELECT, cn)
                ' OleDb binds '?' placeholders by position, so the parameter name has no effect
                ' and only the order counts.
                da.SelectCommand.Parameters.AddWithValue("@FileID", dr(0))
                da.Fill(ds2, "t_FileIndex2")
                Dim dt2 As DataTable
                dt2 = ds2.Tables("t_FileIndex2")
                ' Zero matches means the row is new and is inserted; one or more means every local
                ' row with this FileID is overwritten.
                j = dt2.Rows.Count
                '
                'ＳＱＬ設定
                '
                If dr(3) & "" = "" Then
                    dr(3) = " "
                End If
                If dr(4) & "" = "" Then
                    dr(4) = " "
                End If
                If dr(5) & "" = "" Then
                    dr(5) = " "
                End If
                If dr(6) & "" = "" Then
                    dr(6) = " "
                End If
                If dr(7) & "" = "" Then
                    dr(7) = " "
                End If
                If j = 0 Then
                    strSELECT = "INSERT INTO FileIndex VALUES(?,?,?,?,?,?,?,?)"
                Else
                    strSELECT = "UPDATE FileIndex SET NendoCode=?"
                    strSELECT = strSELECT & ",UnivCode=?"
                    strSELECT = strSELECT & ",FileNo=?"
                    strSELECT = strSELECT & ",NitteiInfo=?"
                    strSELECT = strSELECT & ",GakubuInfo=?"
                    strSELECT = strSELECT & ",GakubuCode=?"
                    strSELECT = strSELECT & ",NyushiInfo=?"
                    strSELECT = strSELECT & " WHERE FileID=?"
                End If
                '
                'ＤＢ更新
                '
                cm = New OleDbCommand(strSELECT, cn)
                ' For INSERT the eight values go in table order, with FileID first.
                If j = 0 Then
                    For col = 0 To 7
                        cm.Parameters.AddWithValue("@p" & col, dr(col))
                    Next
                Else
                    ' For UPDATE the seven SET placeholders come first, so columns 1 to 7 are
                    ' added in that order.
                    For col = 1 To 7
                        cm.Parameters.AddWithValue("@p" & col, dr(col))
                    Next
                    ' FileID is added last to fill the WHERE placeholder, which is the eighth
                    ' position; the "@p0" name does not move it.
                    cm.Parameters.AddWithValue("@p0", dr(0))
                End If
                ' Each row is written at once with no transaction, so rows written before an
                ' exception stay in the local database.
                cm.ExecuteNonQuery()
            Next
            '
            '　ＤＢクローズ
            '
            Call cn.Close()

        Catch ex As Exception
            ' The first failure ends the loop, and the rows after it are not applied.
            strMessage = ex.Message
        Finally
            ' Runs on success and on failure alike, releasing whichever file the connection has
            ' open at that moment.
            cn.Dispose()
        End Try

        Return strMessage

    End Function

#End Region

#Region " 関数 UpdateUnivIndex(sOrgMdb As String, sDownloadMdb As String) "

    ''-------------------------------------------------------------------
    ''機能: 大学索引テーブルを更新する
    ''
    ''引数: sOrgMdb      : ＤＢパス
    ''　　　sDownloadMdb : ＤＬファイル
    ''
    ''戻値: エラーメッセージ
    ''
    ''備考:
    ''-------------------------------------------------------------------
    Private Function UpdateUnivIndex(sOrgMdb As String, sDownloadMdb As String) As String

        ' As in UpdateFileIndex, an empty string is returned on success.
        Dim strMessage As String = ""

        Dim i As Integer, j As Integer, k As Integer
        Dim col As Integer
        Dim cn As New OleDbConnection
        Dim cm As OleDbCommand
        Dim ds As New DataSet("DS_RESULT")
        Dim dr As DataRow
        Dim dt As DataTable
        Dim strSELECT As String
        Dim da As OleDbDataAdapter

        Try
            ' These six columns fix the order for dr(0) to dr(5) and for the INSERT without column
            ' names; UnivCode, in position 0, is the key.
            strSELECT = "SELECT UnivCode,UnivName,Furigana,PrefCode,AiueoCode,KousyuCode FROM UnivIndex"
            '
            '　ＤＢオープン
            '
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDownloadMdb & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            cn.Open()

            da = New OleDbDataAdapter(strSELECT, cn)

            Call da.Fill(ds, "t_UnivIndex")
            '
            '　ＤＢクローズ
            '
            Call cn.Close()
            '
            '　行数カウント
            '
            dt = ds.Tables("t_UnivIndex")
            k = dt.Rows.Count
            '
            '　ＤＢオープン
            '
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sOrgMdb & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
            ' The connection was closed above, so its target can be switched to the local file.
            cn.Open()
            '
            '　データ更新
            '
            For i = 0 To k - 1


                ' This is a new DataSet for each row, so the count below covers only the current
                ' UnivCode.
                Dim ds2 As New DataSet("DS_RESULT")
                dr = dt.Rows(i)
                '
                '　データチェック
                '
                strSELECT = "SELECT * FROM UnivIndex WHERE UnivCode=?"
                da = New OleDbDataAdapter(strSELECT, cn)
                da.SelectCommand.Parameters.AddWithValue("@UnivCode", dr(0))
                da.Fill(ds2, "t_UnivIndex2")
                Dim dt2 As DataTable
                dt2 = ds2.Tables("t_UnivIndex2")
                ' Zero means the university is new and is inserted; otherwise every matching local
                ' row is updated.
                j = dt2.Rows.Count
                '
                'ＳＱＬ設定
                '
                If dr(1) & "" = "" Then
                    dr(1) = " "
                End If
                If dr(2) & "" = "" Then
                    dr(2) = " "
                End If
                If j = 0 Then
                    strSELECT = "INSERT INTO UnivIndex VALUES(?,?,?,?,?,?)"
                Else
                    strSELECT = "UPDATE UnivIndex SET UnivName=?"
                    strSELECT = strSELECT & ",Furigana=?"
                    strSELECT = strSELECT & ",PrefCode=?"
                    strSELECT = strSELECT & ",AiueoCode=?"
                    strSELECT = strSELECT & ",KousyuCode=?"
                    strSELECT = strSELECT & " WHERE UnivCode=?"
                End If
                '
                'ＤＢ更新
                '
                cm = New OleDbCommand(strSELECT, cn)
                If j = 0 Then
                    For col = 0 To 5
                        cm.Parameters.AddWithValue("@p" & col, dr(col))
                    Next
                Else
                    ' The five SET placeholders take columns 1 to 5 in order, before the key.
                    For col = 1 To 5
                        cm.Parameters.AddWithValue("@p" & col, dr(col))
                    Next
                    ' UnivCode is bound last for the WHERE clause, making six positional
                    ' parameters in all.
                    cm.Parameters.AddWithValue("@p0", dr(0))
                End If
                cm.ExecuteNonQuery()
            Next
            '
            '　ＤＢクローズ
            '
            Call cn.Close()

        Catch ex As Exception
            ' Rows updated before the failure remain written, and the rest are skipped.
            strMessage = ex.Message
        Finally
            cn.Dispose()
        End Try

        Return strMessage

    End Function

#End Region

End Class
