' Opens the exam document tied to the selected row of a results grid, and fills the university
' pickers on the individual-search tab. OpenDocFile reads the file name from the grid, works out
' its year and passes both to OpenDocFile_sub, which builds a path from the per-year data
' directory and the configured word processor. OpenDocFile_sub then either only tests whether that
' file is writable, or starts the processor through automation and jumps to a problem or answer
' bookmark. After a successful real open, ShowDialogDocOpened may show a notice. The kana buttons
' pass their caption to JKDaigaku50List, which, like JKInitDaigaku50List, refills lboxJKDaigaku50
' together with the index-aligned array sJKDaigaku50ListUnivCode and the string
' sJKDaigaku50ListMoji.
Imports Xam17T_S.mdlCommon

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " 新問取得 "

    Private Sub lboxJKNewMondai_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lboxJKNewMondai.SelectedIndexChanged
    End Sub

    ''' <summary>
    ''' Clicking the label flips the checkbox, so the label works as a clickable caption for
    ''' chkJKNewMondaiNaiyouNot.
    ''' </summary>
    Private Sub lblJKNewMondaiNaiyouNot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblJKNewMondaiNaiyouNot.Click
        chkJKNewMondaiNaiyouNot.Checked = Not chkJKNewMondaiNaiyouNot.Checked
    End Sub

#End Region

#Region " OpenDocFile "

    ''' <summary>
    ''' Shows the "document opened" notice modally, but only while
    ''' strctMySubject.bShowDialogDocOpened is True; once the user opts out, later calls return at
    ''' once.
    ''' </summary>
    Private Sub ShowDialogDocOpened()
        If strctMySubject.bShowDialogDocOpened = False Then Exit Sub

        Dim AdfDocOpened As New frmAlertDocOpened
        AdfDocOpened.SetModeMakeTest(False)
        AdfDocOpened.ShowDialog(CType(Me, System.Windows.Forms.IWin32Window))

        ' Opting out clears the flag in memory for this run and writes "0" under the
        ' ShowDialogDocOpened registry value, so the setting is kept.
        If AdfDocOpened.IsDontCare Then
            strctMySubject.bShowDialogDocOpened = False
            SetRegValue("ShowDialogDocOpened", "0")
        End If
        ' Dispose is needed here because a form shown with ShowDialog is not disposed when it
        ' closes.
        AdfDocOpened.Dispose()
    End Sub

#Region " ファイルを開く "

''' <summary>
''' Returns the result of OpenDocFile_sub, or False if reading the grid or the sub throws. With
''' bExistCheck True nothing is opened and no notice is shown; the result only reports whether the
''' file exists and is writable.
''' </summary>
Private Function OpenDocFile(ByRef DataGrid As DataGridExLib.clsDataGridEx, Optional ByVal bJumpAns As Boolean = False, Optional ByVal bExistCheck As Boolean = False) As Boolean

    Dim bResult As Boolean = False

    Dim i As Integer
    Dim iYear As Integer
    Dim bFuncOk As Boolean = True

    ' The previous cursor is saved so it can be restored on both the success path and the error
    ' path.
    Dim old As Cursor = Cursor.Current
    Cursor.Current = Cursors.WaitCursor

    Try
        i = GetSelectedLine_dbResult(DataGrid)

        Dim sDaimonNo As String
        ' Column 22 of the selected row holds the document's file name; the year used to choose
        ' the data directory is derived from that name.
        sDaimonNo = GetStringFromDataGrid(DataGrid, i, 22)  'Filename

        'ファイル名から年を取得する
        iYear = GetYearByFileName(sDaimonNo)
        bResult = OpenDocFile_sub(sDaimonNo, iYear, bJumpAns, bExistCheck)
        bFuncOk = bResult
    Catch ex As Exception
        ' The cursor is restored before the message box, so the error dialog is not shown under a
        ' wait cursor.
        Cursor.Current = old
        MessageBox.Show("(OpenDocFile)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        bFuncOk = False
    End Try
    Cursor.Current = old

    ' bFuncOk mirrors bResult, so the notice appears only after OpenDocFile_sub returned True in
    ' open mode. A GetFileNo error or a missing file suppresses it.
    If bFuncOk And bExistCheck = False Then ShowDialogDocOpened()

    Return bResult

End Function

''' <summary>
''' Every Exit Function path returns the Boolean default, False. In check mode it returns whether
''' the file is writable. In open mode it returns True once the path exists and automation was
''' attempted, whether or not the document actually opened.
''' </summary>
Private Function OpenDocFile_sub(ByVal sDaimonNo As String, ByVal iYear As Integer, ByVal bJumpAns As Boolean, ByVal bExistCheck As Boolean) As Boolean

    Dim sFileDir As String = ""
    Dim sFileNo As String
    Dim iPage As Integer

    Dim objApp As Object
    Dim sBookMark As String = ""
    Dim sFileType As String

    Dim bResult As Boolean = False

    Dim sWpApp As String

    objApp = Nothing

    ' The configured processor picks both the subfolder and the extension: "word" (in any case)
    ' gives \Word\ and .DOC, and any other value gives \Ichitaro\ and .JTD.
    If strctMySubject.sInitWpApp.ToLower = "word" Then
        sWpApp = "\Word\"
        sFileType = ".DOC"
    Else
        sWpApp = "\Ichitaro\"
        sFileType = ".JTD"
    End If

    ' GetFileNo fills sFileDir and iPage through ByRef parameters. A non-empty return value is an
    ' error message, which is shown before returning False.
    sFileNo = GetFileNo(sDaimonNo, sFileDir, iPage)
    If sFileNo <> "" Then
        MessageBox.Show(sFileNo, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Function
    End If

    ' For example, with iYear 2012, bJumpAns True and sFileDir "ABCD12", the path is sDataDir(12)
    ' & "\Word\ABCD\ABCD12a.DOC". The "a" answer-file suffix is added only from 2010 on. sFileDir
    ' needs at least four characters, or Substring throws into OpenDocFile's handler.
    sFileDir = strctMySubject.sDataDir(iYear - 2000) & sWpApp & sFileDir.Substring(0, 4) & "\" & sFileDir & IIf(2010 <= iYear And bJumpAns, "a", "") & sFileType

    If System.IO.File.Exists(sFileDir) = False Then
        ' In check mode a missing file returns False quietly, without the warning dialog.
        If bExistCheck Then Return False
        MessageBox.Show("指定されたファイルが存在しません。" & vbCrLf & "ファイル名：" & sFileDir, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Exit Function
    End If

    ' Check mode counts the file as writable only if an ACL rule for a Users or Authenticated
    ' Users account grants both Write and Modify and the file also lacks the read-only attribute.
    If bExistCheck Then
        Dim fi As New System.IO.FileInfo(sFileDir)
        Dim fs As System.Security.AccessControl.FileSecurity
        ' An exception here is outside the Try below, so it reaches OpenDocFile's handler and its
        ' message box. File ACLs exist only on Windows; elsewhere the read-only attribute decides.
        Try
            fs = fi.GetAccessControl()
        Catch ex As PlatformNotSupportedException
            Return (System.IO.File.GetAttributes(sFileDir) And System.IO.FileAttributes.ReadOnly) <> System.IO.FileAttributes.ReadOnly
        End Try

        Dim fdtmp As System.Security.AccessControl.FileSystemAccessRule
        Dim atrtmp As System.IO.FileAttributes
        Dim bResultTmp As Boolean = False

        Try
            ' Both explicit and inherited rules are read, and identities are translated to
            ' NTAccount names so the lower-cased name can be searched for the group suffix. The
            ' first qualifying rule ends the loop.
            For Each fdtmp In fs.GetAccessRules(True, True, GetType(System.Security.Principal.NTAccount))

                If InStr(fdtmp.IdentityReference.Value.ToLower, "\users") > 0 Then
                    ' Both flags are tested as full bit masks, so a rule granting only part of
                    ' Modify's bits does not qualify.
                    If (fdtmp.FileSystemRights And System.Security.AccessControl.FileSystemRights.Write) = System.Security.AccessControl.FileSystemRights.Write And (fdtmp.FileSystemRights And System.Security.AccessControl.FileSystemRights.Modify) = System.Security.AccessControl.FileSystemRights.Modify Then
                        atrtmp = System.IO.File.GetAttributes(sFileDir)
                        If (atrtmp And System.IO.FileAttributes.ReadOnly) <> System.IO.FileAttributes.ReadOnly Then
                            bResultTmp = True
                            Exit For
                        End If
                    End If
                ElseIf InStr(fdtmp.IdentityReference.Value.ToLower, "\authenticated users") > 0 Then
                    If (fdtmp.FileSystemRights And System.Security.AccessControl.FileSystemRights.Write) = System.Security.AccessControl.FileSystemRights.Write And (fdtmp.FileSystemRights And System.Security.AccessControl.FileSystemRights.Modify) = System.Security.AccessControl.FileSystemRights.Modify Then
                        atrtmp = System.IO.File.GetAttributes(sFileDir)
                        If (atrtmp And System.IO.FileAttributes.ReadOnly) <> System.IO.FileAttributes.ReadOnly Then
                            bResultTmp = True
                            Exit For
                        End If
                    End If
                End If
            Next
        Catch ex2 As Exception

        End Try

        ' Any exception while enumerating rules is swallowed, so the result is whatever was found
        ' before the failure, False if nothing matched yet.
        Return bResultTmp
    End If

    ' Bookmark lookup failures are swallowed and leave sBookMark empty, which later skips the jump
    ' and just opens the document at its start.
    Try
        ' From 2004 on, documents use the two fixed problem and answer bookmark names. Earlier
        ' years pick a name from the pv_csBookMark arrays.
        If 2004 <= iYear Then
            sBookMark = IIf(bJumpAns, "【解答】", "【問題】")
            'by 2005.10.03 ﾌｫｰﾏｯﾄの統一化
        Else
            If bJumpAns Then
                ' The last character of sDaimonNo is converted to a number and made zero-based: a
                ' name ending in "3" selects element 2. A non-digit makes the conversion throw, so
                ' no bookmark is used.
                sBookMark = pv_csBookMarkAnsA(Strings.Right(sDaimonNo, 1) - 1)
            Else
                sBookMark = pv_csBookMarkDocA(Strings.Right(sDaimonNo, 1) - 1)
            End If
        End If
    Catch ex3 As Exception

    End Try

    If strctMySubject.sInitWpApp.ToLower = "word" Then
        'word起動

        If CreateObjectWord(objApp) Then objApp.Visible = False
        With objApp
            'ドキュメントを開く
            Try
                .Documents.Open(sFileDir)
                ' Reading layout is turned off when the Word version number is 15 or higher, so
                ' the document opens in the normal view where the bookmark jump applies.
                If 15 <= .Version Then .ActiveWindow.View.ReadingLayout = False
                If sBookMark <> "" Then
                    ' The first argument -1 is Word's WdGoToItem value for a bookmark, so the
                    ' selection moves to the bookmark named by sBookMark.
                    .Selection.GoTo(-1, , , sBookMark)
                End If
            Catch ex As Exception
            Finally
                ' Errors from Open or GoTo are swallowed, but Finally still shows and activates
                ' Word and releases this method's reference to it.
                .Visible = True
                .Activate()
                objApp = Nothing
            End Try

        End With
    Else
        '一太郎起動
        CreateObjectTaro(objApp)
        ' The same pattern applies for the .JTD processor: it is hidden before Open and made
        ' visible again in Finally, even if Open or the bookmark jump fails.
        With objApp
            Try
                .Visible = False
                'ドキュメントを開く
                .Documents.Open(sFileDir)
                If sBookMark <> "" Then
                    .TaroLibrary.JumpBookmark(sBookMark)
                End If
            Catch ex As Exception
            Finally
                .Visible = True
            End Try
        End With
    End If

    ' Reaching this line means the path existed, so True is returned even if an automation call
    ' above failed silently.
    Return True

End Function

#End Region

#Region " ファイルの書き込み終了待ち "

    ''' <summary>
    ''' Waits until the file can be opened with FileShare.None, which succeeds only when no other
    ''' handle to it is open. It makes up to 50 tries with a 200 ms pause after each failure, about
    ''' 10 seconds in all, then returns without raising if the file never frees up.
    ''' </summary>
    Private Sub WaitForFileReady(ByVal sFileName As String)

        Dim stream As System.IO.Stream = Nothing

        ' ファイルオープン出来るかどうか試す
        For iTimer As Integer = 1 To 50
            ' File.Open either returns a stream or throws, so the first successful open leaves the
            ' loop, and every failure falls into the Catch and its pause.
            Try
                ' オープンで来たらstream取得
                stream = System.IO.File.Open(sFileName, System.IO.FileMode.Open, _
                        System.IO.FileAccess.Read, System.IO.FileShare.None)

                ' Nothing返らない場合は書き込み終わり
                If Not stream Is Nothing Then Exit For
            Catch ex As Exception
                System.Threading.Thread.Sleep(200)
            End Try
        Next

        ' The probe stream is closed at once so the file is free for the real reader, followed by
        ' one more 200 ms pause. If all tries failed, stream is still Nothing and this step is
        ' skipped.
        If Not stream Is Nothing Then
            stream.Close()
            System.Threading.Thread.Sleep(200)
        End If

    End Sub

#End Region

#End Region

#Region " JK個別検索 "

#Region " btnDaigaku(A-Wn)_SetOnClick "

    ''' <summary>
    ''' Each kana button passes its own caption as the search key, so the button text must match an
    ''' AiueoIndex.AiueoName value exactly.
    ''' </summary>
    Private Sub btnDaigakuA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuA.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuI.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuU.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuE.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuO_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuO.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuKa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuKa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuKi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuKi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuKu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuKu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuKe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuKe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuKo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuKo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuSa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuSa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuSi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuSi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuSu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuSu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuSe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuSe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuSo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuSo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuTa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuTa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuTi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuTi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuTu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuTu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuTe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuTe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuTo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuNa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuNa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuNi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuNi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuNu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuNu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuNe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuNe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuNo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuHa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuHa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuHi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuHi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuHu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuHu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuHe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuHe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuHo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuHo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuMa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuMa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuMi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuMi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuMu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuMu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuMe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuMe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuMo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuMo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuYa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuYa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuYu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuYu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuYo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuYo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuRa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuRa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuRi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuRi.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuRu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuRu.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuRe_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuRe.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuRo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuRo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub


    Private Sub btnDaigakuWa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuWa.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    Private Sub btnDaigakuWo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuWo.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

    ''' <summary>
    ''' This is the last kana button; it also relies solely on its caption for the query.
    ''' </summary>
    Private Sub btnDaigakuWn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDaigakuWn.Click
        JKDaigaku50List(CType(sender, Button).Text)
    End Sub

#End Region

#Region " JKDaigaku50List "

    ''' <summary>
    ''' Lists the universities whose kana group equals sMoji and that have at least one MainIndex
    ''' row, sorted by Furigana. Any database error shows a message box and leaves the previous list
    ''' and arrays as they were, because they are cleared only after Fill succeeds.
    ''' </summary>
    Private Sub JKDaigaku50List(ByVal sMoji As String)

        Dim dataDBRead As New System.Data.OleDb.OleDbConnection
        Dim dsRESULT As New System.Data.DataSet("DS_RESULT")
        Dim daRESULT As System.Data.OleDb.OleDbDataAdapter
        Dim dtRESULT As System.Data.DataTable
        Dim i, iMax As Integer
        Dim sSQL As String

        'Connection String
        Try

            dataDBRead.ConnectionString = mdlCommon.CreateDBConnStr
            ' DISTINCT applies to the whole selected row, not just the parenthesized name. It
            ' removes the duplicates the MainIndex join produces, one per matching MainIndex row.
            sSQL = "SELECT DISTINCT(UnivIndex.UnivName), UnivIndex.Furigana, UnivIndex.UnivCode " & _
                   "FROM MainIndex, UnivIndex, AiueoIndex " & _
                   "WHERE MainIndex.UnivCode = UnivIndex.UnivCode " & _
                   "AND AiueoIndex.AiueoCode = UnivIndex.AiueoCode " & _
                   "AND AiueoIndex.AiueoName = ? " & _
                   "ORDER BY UnivIndex.Furigana"

            daRESULT = New System.Data.OleDb.OleDbDataAdapter(sSQL, dataDBRead)
            ' OleDb binds ? placeholders by position, so the "@AiueoName" label only documents the
            ' value. A Nothing key becomes "" and then matches no group.
            daRESULT.SelectCommand.Parameters.AddWithValue("@AiueoName", If(sMoji, ""))
            ' Fill opens the closed connection itself and closes it again afterwards, so no
            ' explicit Open is needed.
            daRESULT.Fill(dsRESULT, "t_Daigaku50")

            dtRESULT = dsRESULT.Tables("t_Daigaku50")

            iMax = dtRESULT.Rows.Count

            ' Failures while clearing the list box text or the stored key are swallowed so that
            ' the refill below still runs.
            Try
                lboxJKDaigaku50.Text = ""
                sJKDaigaku50ListMoji = ""
            Catch ex2 As Exception

            End Try

            With lboxJKDaigaku50
                .Items.Clear()

                If iMax > 0 Then
                    ' Row i's name goes into list item i and its UnivCode into element i of
                    ' sJKDaigaku50ListUnivCode. The two stay index-aligned, so a selected list
                    ' index maps directly to a university code.
                    ReDim sJKDaigaku50ListUnivCode(iMax - 1)

                    For i = 0 To iMax - 1
                        .Items.Add(dtRESULT.Rows.Item(i)(0).ToString)
                        sJKDaigaku50ListUnivCode(i) = dtRESULT.Rows.Item(i)(2).ToString
                    Next i
                    ' The key is recorded only when rows were found. An empty result leaves
                    ' sJKDaigaku50ListMoji as "" and the code array as Nothing.
                    sJKDaigaku50ListMoji = sMoji
                Else
                    sJKDaigaku50ListUnivCode = Nothing
                End If
            End With
            dataDBRead.Close()

        Catch ex As Exception
            MessageBox.Show("(JKDaigaku50List)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the same list box and arrays as JKDaigaku50List, but without the kana filter, so every
    ''' university with a MainIndex row is listed.
    ''' </summary>
    Private Sub JKInitDaigaku50List()

        Dim dataDBRead As New System.Data.OleDb.OleDbConnection
        Dim dsRESULT As New System.Data.DataSet("DS_RESULT")
        Dim daRESULT As System.Data.OleDb.OleDbDataAdapter
        Dim dtRESULT As System.Data.DataTable
        Dim i, iMax As Integer
        Dim sSQL As String

        'Connection String
        Try

            dataDBRead.ConnectionString = mdlCommon.CreateDBConnStr
            ' The join with AiueoIndex is still kept, so only universities that have a valid
            ' AiueoCode appear.
            sSQL = "SELECT DISTINCT(UnivIndex.UnivName), UnivIndex.Furigana, UnivIndex.UnivCode " & _
                   "FROM MainIndex, UnivIndex, AiueoIndex " & _
                   "WHERE MainIndex.UnivCode = UnivIndex.UnivCode " & _
                   "AND AiueoIndex.AiueoCode = UnivIndex.AiueoCode " & _
                   "ORDER BY UnivIndex.Furigana"

            daRESULT = New System.Data.OleDb.OleDbDataAdapter(sSQL, dataDBRead)
            daRESULT.Fill(dsRESULT, "t_Daigaku50")

            dtRESULT = dsRESULT.Tables("t_Daigaku50")

            iMax = dtRESULT.Rows.Count

            Try
                lboxJKDaigaku50.Text = ""
                ' In this unfiltered fill, sJKDaigaku50ListMoji is never set again and stays "".
                ' That separates it from a kana-filtered list, which stores its kana.
                sJKDaigaku50ListMoji = ""
            Catch ex2 As Exception

            End Try
            With lboxJKDaigaku50
                .Items.Clear()

                If iMax > 0 Then
                    ReDim sJKDaigaku50ListUnivCode(iMax - 1)

                    For i = 0 To iMax - 1
                        .Items.Add(dtRESULT.Rows.Item(i)(0).ToString)
                        sJKDaigaku50ListUnivCode(i) = dtRESULT.Rows.Item(i)(2).ToString
                    Next i
                Else
                    sJKDaigaku50ListUnivCode = Nothing
                End If
            End With
            dataDBRead.Close()

        Catch ex As Exception
            MessageBox.Show("(JKInitDaigaku50List)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub

#End Region

#Region " btnTiiki(北海道-東京) "

    ''' <summary>
    ''' Each prefecture button passes its caption and its Tag object to JKTiikiList, so both must be
    ''' set correctly on the button.
    ''' </summary>
    Private Sub btnTiiki北海道_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki北海道.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki青森_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki青森.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki秋田_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki秋田.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki岩手_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki岩手.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki宮城_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki宮城.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki福島_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki福島.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki山形_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki山形.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki茨城_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki茨城.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki栃木_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki栃木.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki群馬_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki群馬.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki埼玉_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki埼玉.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    Private Sub btnTiiki千葉_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki千葉.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

    ''' <summary>
    ''' This is the last prefecture button; like the others it depends on its Text and Tag being set
    ''' in the designer.
    ''' </summary>
    Private Sub btnTiiki東京_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTiiki東京.Click
        JKTiikiList(CType(sender, Button).Text, CType(sender, Button).Tag)
    End Sub

#End Region

#End Region

End Class
