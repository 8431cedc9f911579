' Fills the region list box with universities and handles the keyword option button on the main
' form. Each prefecture button click passes its own Text and Tag to JKTiikiList. JKTiikiList
' queries the OLE DB database for universities with that prefecture code and rebuilds lboxJKTiiki
' together with the parallel array sJKTiikiListUnivCode. JKInitTiikiList does the same for all
' prefecture codes except 99. Both keep the list items and the array index-aligned, so a selected
' item's index gives its university code. The option button sends the four stored keywords to
' frmJKOption, stores what it returns and then runs ZenbunKensaku.
Imports System.Windows.Forms
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Data.OleDb
Imports System.Management
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "　■　学部選択操作系　■"

    ' 地域選択 各種イベント
    ' ---------------------------------------------------------------------------------------------
    Private Sub btnTiiki神奈川_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki神奈川.Click
        ' Every region handler has this same body. The button's Text becomes the remembered
        ' prefecture name, and its Tag, converted to String, becomes the prefecture code. The Tag
        ' must therefore hold a value CInt can convert, or JKTiikiList reports the exception in
        ' its message box.
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki新潟_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki新潟.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki富山_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki富山.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki石川_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki石川.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki福井_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki福井.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki山梨_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki山梨.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki長野_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki長野.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki岐阜_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki岐阜.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki静岡_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki静岡.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki愛知_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki愛知.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki三重_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki三重.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki滋賀_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki滋賀.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki京都_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki京都.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki大阪_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki大阪.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki兵庫_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki兵庫.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki奈良_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki奈良.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki和歌山_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki和歌山.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki鳥取_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki鳥取.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki島根_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki島根.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki岡山_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki岡山.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki広島_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki広島.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki山口_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki山口.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki徳島_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki徳島.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki香川_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki香川.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki愛媛_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki愛媛.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki高知_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki高知.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki福岡_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki福岡.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki佐賀_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki佐賀.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki長崎_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki長崎.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki熊本_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki熊本.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki大分_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki大分.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki宮崎_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki宮崎.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki鹿児島_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki鹿児島.Click
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki沖縄_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTiiki沖縄.Click
        ' The last region handler follows the same pattern, so adding a prefecture needs only a
        ' button with a numeric Tag and a handler like these.
        Call JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)

    End Sub

    ''' <summary>
    ''' 地域選択 リストボックスに大学を入れる
    ''' </summary>
    Private Sub JKTiikiList(ByVal sPref As String, ByVal sPrefCode As String)

        ' Loads the universities for one prefecture code. sPref is stored in sJKTiikiListPref only
        ' after at least one row has been added, so an empty result leaves that field blank.
        Dim sdbConn As New OleDbConnection
        Dim oda As OleDbDataAdapter
        Dim sSQL As String
        Dim ds As New DataSet("DS_RESULT")
        Dim dt As DataTable
        Dim i As Integer, iCount As Integer

        Try
            sdbConn.ConnectionString = CreateDBConnStr()

            ' The join yields one row per matching MainIndex entry, so DISTINCT collapses the
            ' repeats of each university. Rows come sorted by Furigana within the prefecture.
            ' Column 0 (UnivName) is displayed and column 2 (UnivCode) is stored.
            sSQL = "SELECT DISTINCT(UnivIndex.UnivName), UnivIndex.Furigana, UnivIndex.UnivCode, PrefIndex.PrefCode " _
                   & "FROM MainIndex, UnivIndex, PrefIndex " _
                   & "WHERE MainIndex.UnivCode = UnivIndex.UnivCode " _
                   & "AND PrefIndex.PrefCode = UnivIndex.PrefCode " _
                   & "AND PrefIndex.PrefCode <> 99 " _
                   & "AND PrefIndex.PrefCode = ?" _
                   & " ORDER BY PrefIndex.PrefCode, UnivIndex.Furigana"

            oda = New OleDbDataAdapter(sSQL, sdbConn)
            ' OLE DB binds ? placeholders by position, so this single parameter fills the PrefCode
            ' = ? condition. CInt throws for a non-numeric code, and the outer Catch reports it.
            oda.SelectCommand.Parameters.Add("?", OleDbType.Integer).Value = CInt(sPrefCode)
            ' Fill opens the closed connection itself and closes it afterwards, so no explicit
            ' Open is needed before this call.
            oda.Fill(ds, "t_Pref")

            dt = ds.Tables("t_Pref")
            iCount = dt.Rows.Count

            ' The inner Try swallows any exception from clearing the text, so the reload still
            ' proceeds.
            Try
                lboxJKTiiki.Text = ""
                ' リストボックスを初期化した際に、コントロール選択中のためイベントが発生し
                ' --- [sJKTiikiListPref]が空白で上書きされてしまう
                sJKTiikiListPref = ""
            Catch ex As Exception
            End Try

            With lboxJKTiiki
                .Items.Clear()
                If iCount > 0 Then
                    ' The array is sized to exactly iCount entries, so list item i always maps to
                    ' array slot i. For example, 3 rows give indices 0 to 2 in both.
                    ReDim sJKTiikiListUnivCode(iCount - 1)
                    For i = 0 To iCount - 1
                        .Items.Add(dt.Rows(i)(0).ToString)
                        sJKTiikiListUnivCode(i) = dt.Rows(i)(2).ToString
                    Next i
                    sJKTiikiListPref = sPref

                Else
                    ' With no rows, the array becomes Nothing and sJKTiikiListPref stays empty, so
                    ' code reading them after an empty prefecture sees both of those values.
                    Erase sJKTiikiListUnivCode
                End If
            End With

            sdbConn.Close()

        Catch ex As Exception
            ' Err.Number and Err.Description describe the caught exception. A failure in the
            ' connection, query, conversion or loop lands here, and the list may already be partly
            ' rebuilt.
            MessageBox.Show("(JKTiikiList)エラー番号：" & Err.Number & vbCrLf & Err.Description, _
                "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the list with universities from every prefecture except code 99, ordered by prefecture
    ''' code and then Furigana. Unlike JKTiikiList, it never assigns sJKTiikiListPref, so that field
    ''' stays empty after it runs even when rows load. sJKTiikiListUnivCode is still aligned with
    ''' the items the same way.
    ''' </summary>
    Private Sub JKInitTiikiList()

        Dim sdbConn As New OleDbConnection
        Dim oda As OleDbDataAdapter
        Dim sSQL As String
        Dim ds As New DataSet("DS_RESULT")
        Dim dt As DataTable
        Dim i As Integer, iCount As Integer

        Try
            sdbConn.ConnectionString = CreateDBConnStr()

            sSQL = "SELECT DISTINCT(UnivIndex.UnivName), UnivIndex.Furigana, UnivIndex.UnivCode, PrefIndex.PrefCode " _
                   & "FROM MainIndex, UnivIndex, PrefIndex " _
                   & "WHERE MainIndex.UnivCode = UnivIndex.UnivCode " _
                   & "AND PrefIndex.PrefCode = UnivIndex.PrefCode " _
                   & "AND PrefIndex.PrefCode <> 99 " _
                   & "ORDER BY PrefIndex.PrefCode, UnivIndex.Furigana"

            oda = New OleDbDataAdapter(sSQL, sdbConn)
            ' No parameter is added because this query has no placeholder.
            oda.Fill(ds, "t_Pref")

            dt = ds.Tables("t_Pref")
            iCount = dt.Rows.Count

            Try
                lboxJKTiiki.Text = ""
                ' リストボックスを初期化した際に、コントロール選択中のためイベントが発生し
                ' --- [sJKTiikiListPref]が空白で上書きされてしまう
                sJKTiikiListPref = ""
            Catch ex As Exception
            End Try

            With lboxJKTiiki
                .Items.Clear()
                If iCount > 0 Then
                    ' A university appears once per prefecture, so the array holds one code per
                    ' list line across all prefectures in query order.
                    ReDim sJKTiikiListUnivCode(iCount - 1)
                    For i = 0 To iCount - 1
                        .Items.Add(dt.Rows(i)(0).ToString)
                        sJKTiikiListUnivCode(i) = dt.Rows(i)(2).ToString
                    Next i

                Else
                    Erase sJKTiikiListUnivCode
                End If
            End With

            sdbConn.Close()

        Catch ex As Exception
            ' Errors are reported the same way as in JKTiikiList, with the same label text in the
            ' message.
            MessageBox.Show("(JKTiikiList)エラー番号：" & Err.Number & vbCrLf & Err.Description, _
                "エラー")
        End Try

    End Sub

#End Region

    ' ***************************************************************************************

#Region "　■　ツールバーボタン　■"

#Region "　■　オプションボタン　■"

    ''' <summary>
    ''' Opens the keyword option dialog with the four stored keywords. If the dialog returns a
    ''' non-empty result, the new keywords are stored, the combined result text goes into
    ''' cboFreeWord and ZenbunKensaku runs.
    ''' </summary>
    Private Sub btnJKOption_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJKOption.Click
        Dim jkoption As New frmJKOption(pv_sJKOptionKEYWORD1, pv_sJKOptionKEYWORD2, pv_sJKOptionKEYWORD3, pv_sJKOptionKEYWORD4)

        With jkoption
            ' ShowDialog is modal, so the result properties read below are read only after the
            ' dialog closes.
            .ShowDialog(Me)

            ' An empty sResult clears all four keywords and returns before any search runs.
            If "" = .sResult Then
                pv_sJKOptionKEYWORD1 = ""
                pv_sJKOptionKEYWORD2 = ""
                pv_sJKOptionKEYWORD3 = ""
                pv_sJKOptionKEYWORD4 = ""
                Exit Sub
            End If

            pv_sJKOptionKEYWORD1 = .sJK1
            pv_sJKOptionKEYWORD2 = .sJK2
            pv_sJKOptionKEYWORD3 = .sJK3
            ' The fourth slot takes sNOT, so its position must stay in step with the fourth
            ' constructor argument passed to frmJKOption.
            pv_sJKOptionKEYWORD4 = .sNOT

            ' ZenbunKensaku runs after this assignment, so the search sees the dialog's combined
            ' text in the combo box.
            cboFreeWord.Text = .sResult
        End With

        ' The keywords are kept only when ZenbunKensaku returns False. A True result clears them,
        ' so the next dialog receives empty strings.
        If Me.ZenbunKensaku() Then
            pv_sJKOptionKEYWORD1 = ""
            pv_sJKOptionKEYWORD2 = ""
            pv_sJKOptionKEYWORD3 = ""
            pv_sJKOptionKEYWORD4 = ""
        End If

    End Sub


#End Region

#End Region

End Class
