Imports System.Data.OleDb

''' <summary>
''' Shown while the new index database (pb_sNewIndexFilePath) takes the place of the one in use
''' (pb_sOldIndexFilePath). It carries the user's own data over into the new one, then records the
''' date of the change. With bDateOnly the index in use holds no data, so only the date is recorded.
''' </summary>
Public Class frmSucceedDB

    '引き継ぐデータがなく、移行日付だけ記録する
    Private pv_bDateOnly As Boolean

    Public Sub New(ByVal bDateOnly As Boolean)
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        pv_bDateOnly = bDateOnly
    End Sub

    Private Sub frmSucceedDB_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Dim sMsg As String = ""

        Me.Refresh()
        If Not pv_bDateOnly Then
            sMsg = SucceedData()
            If sMsg <> "" Then
                MessageBox.Show("以前のデータを引き継げませんでした。" & vbCrLf & sMsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
        '移行日付の記録
        SetRegValue("SucceedDBDate", Format(Now, "yyyy/MM/dd HH:mm:ss"))
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the search memos and notes of MainIndex, the test history (TestLogIndex) and the
    ''' keyword history (KeyIndex) into the new database. Returns "" on success, else the error.
    ''' </summary>
    Private Function SucceedData() As String
        Dim cnOld As New OleDbConnection(ConnStr(pb_sOldIndexFilePath))
        Dim cnNew As New OleDbConnection(ConnStr(pb_sNewIndexFilePath))
        Dim ds As New DataSet
        Dim da As OleDbDataAdapter
        Dim cmd As OleDbCommand

        Try
            cnNew.Open()

            '検索メモ・備考
            da = New OleDbDataAdapter("SELECT FileID,DaimonID,MainMemo,ExtraMemo FROM MainIndex WHERE MainMemo<>'' OR ExtraMemo<>''", cnOld)
            da.Fill(ds, "MainIndex")
            For Each dr As DataRow In ds.Tables("MainIndex").Rows
                cmd = New OleDbCommand("UPDATE MainIndex SET MainMemo=?,ExtraMemo=? WHERE FileID=? AND DaimonID=?", cnNew)
                cmd.Parameters.AddWithValue("@MainMemo", dr("MainMemo"))
                cmd.Parameters.AddWithValue("@ExtraMemo", dr("ExtraMemo"))
                cmd.Parameters.AddWithValue("@FileID", dr("FileID"))
                cmd.Parameters.AddWithValue("@DaimonID", dr("DaimonID"))
                cmd.ExecuteNonQuery()
            Next

            'テスト作成履歴・キーワード履歴
            For Each sTable As String In New String() {"TestLogIndex", "KeyIndex"}
                da = New OleDbDataAdapter("SELECT * FROM " & sTable, cnOld)
                da.Fill(ds, sTable)
                For Each dr As DataRow In ds.Tables(sTable).Rows
                    cmd = New OleDbCommand("INSERT INTO " & sTable & " VALUES(" & String.Join(",", Enumerable.Repeat("?", dr.ItemArray.Length)) & ")", cnNew)
                    For Each oValue As Object In dr.ItemArray
                        cmd.Parameters.AddWithValue("?", oValue)
                    Next
                    cmd.ExecuteNonQuery()
                Next
            Next
            Return ""
        Catch ex As Exception
            Return ex.Message
        Finally
            cnNew.Close()
        End Try
    End Function

    Private Function ConnStr(ByVal sPath As String) As String
        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & ";Jet OLEDB:Database Password=YOUR_DB_PASSWORD;"
    End Function

End Class
