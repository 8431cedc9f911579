Imports System.Data.OleDb

Partial Public Class frmWebUpdate
    Inherits System.Windows.Forms.Form

    'ログ格納先

    'ダウンロード用のACCESSファイル名

    'WebUpdate用の作業ファイル格納先

    'NoLoadテーブル情報

    '　エラー関連

    'プログラム関連

    'ファイルのダウンロードはすべてのユーザのNoLoadに記録されていれば該当するユーザのログが作成されていればOKだった。

    Private Function Load_or_UnLoad(ByVal iYear As Integer, ByVal iID As Integer) As Boolean
        ' Searches strctUnLoadTag from index 0. The first entry whose iXamYear and iID both equal
        ' the given pair makes the result False, and no match leaves it True. InitTable calls this
        ' for each flagged strctWebUpdate entry and clears its bFlg when the result is False, so a
        ' listed pair is not downloaded.
        Dim iLoop1 As Integer

        'UPGRADE_WARNING: 配列 strctUnLoadTag の下限が 0 から 1 に変わりました。
        For iLoop1 = 0 To UBound(strctUnLoadTag)
            If iYear = strctUnLoadTag(iLoop1).iXamYear And iID = strctUnLoadTag(iLoop1).iID Then
                'False(ダウンロードしない)の項目(違うユーザ用)ならfalseを返す
                Load_or_UnLoad = False
                Exit Function
            End If
        Next iLoop1

        '1つでもある違うユーザ用でなければダウンロードする
        Load_or_UnLoad = True

    End Function

    Private Function DellWebUpdateDB() As String
        ' Deletes pv_csWebUpdateFileName from pv_sWorkDir if it is there. Returns an empty string
        ' when the file was deleted or absent, and "number:description" otherwise. Load calls it
        ' after InitTable and ignores the result.
        Dim sErrMsg As String

        sErrMsg = ""

        Try
            ' Dir returns an empty string when nothing matches, so a missing file skips the delete
            ' and counts as success.
            If Dir(Me.pv_sWorkDir & pv_csWebUpdateFileName) <> "" Then
                Try
                    System.IO.File.Delete(Me.pv_sWorkDir & pv_csWebUpdateFileName)

                Catch ex As Exception
                    ' Inside a Catch, Err is filled from the caught exception, so its number and
                    ' description describe the failed delete.
                    sErrMsg = CStr(Err.Number) & ":" & Err.Description

                    DellWebUpdateDB = sErrMsg

                    Exit Function
                End Try

            End If

        Catch ex As Exception
            ' This outer Catch covers exceptions raised by the Dir check itself and uses the same
            ' message format.
            sErrMsg = CStr(Err.Number) & ":" & Err.Description

            DellWebUpdateDB = sErrMsg

            Exit Function
        End Try

        DellWebUpdateDB = sErrMsg

    End Function
    'ダウンロードファイルのファイル移動
    'ダウンロードしたファイルをテンポラリから正規のフォルダへ移動

    Private Function MoveDocumentFiles() As String

        Static sUpdate As String = ""

        Dim sFileName As String
        Dim sOrgFileName As String

        ' This is declared once outside the loop and never reset. A file whose extension is not
        ' pdf, doc, jtd or txt gets the subfolder chosen for the last such file before it, or none
        ' if there was none.
        Dim sBackUpFileName As String = ""
        Dim sYearDir As String

        Dim iStartPos As Integer
        Dim iLength As Integer

        Dim iYear As Integer
        Dim sTargetDir As String    'ファイル移動先

        Dim IsImportant As Boolean

        'MSGボックスに渡すメッセージ
        Dim sResultMessage As String

        ' Sends each file in pv_sWorkDir to its destination and returns an empty string on
        ' success. The first failure stops the loop and its message is returned. Files already
        ' handled stay where they were put, and the rest stay in the work folder. A database merge
        ' or a .doc/.jtd move sets pv_bBootRebuildDB, and a program file sets
        ' pv_sUpdateProgramFile and pv_bProgramUpdate.
        MoveDocumentFiles = ""

        Try

            IsImportant = False

            ' GetFiles returns full paths under pv_sWorkDir in no guaranteed order, so the
            ' database merge and the other moves can happen in any order.
            For Each sOrgFileName In System.IO.Directory.GetFiles(pv_sWorkDir, "*.*")

                ' The bare name is taken after the last "\" or "/". For
                ' "C:\Db\Update\2013abc.pdf", iStartPos is 12 and sFileName is "2013abc.pdf". With
                ' no separator, iStartPos is -1 and the whole string is kept.
                iStartPos = sOrgFileName.LastIndexOfAny("\/".ToCharArray())
                iLength = Len(sOrgFileName)
                sFileName = sOrgFileName.Substring(iStartPos + 1, iLength - iStartPos - 1)

                '拡張子により移動先ディレクトリを切り替える
                If Strings.Right(sOrgFileName, 3).ToLower() = "exe" Then

                    'プログラムフォルダへ
                    'UPGRADE_WARNING: オブジェクト strctMySubject の既定のプロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                    sTargetDir = strctMySubject.sDatabaseDir & IsAppendSeparator(strctMySubject.sDatabaseDir) & "Update\"

                    ' SetPath builds pv_sWorkDir from the same sDatabaseDir expression plus
                    ' "Update\", so this target is the program file's own path in the work folder.
                    ' The file is not moved, only recorded further down.
                    sFileName = sTargetDir & sFileName
                    'ＤＢファイル
                ElseIf Strings.Right(sOrgFileName, 3).ToLower() = "mdb" Then
                    'データデータベースフォルダへ 2007.10.23.11.00.DBサーバーへ
                    'UPGRADE_WARNING: オブジェクト strctMySubject の既定のプロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                    sFileName = strctMySubject.sDatabaseDir & IsAppendSeparator(strctMySubject.sDatabaseDir) & "IndexTbl_T.mdb"

                ElseIf sFileName = "___$$$BootRebuild$$$___.$$$" Then

                    ' The marker keeps its bare name and skips the path building. Below, it takes
                    ' the marker branch to Skip2, and since its extension is neither doc nor jtd,
                    ' it is left in the work folder. Del_AllWork's patterns do not remove it
                    ' either.
                    GoTo Skip
                Else
                    ' .pdfに変更なら 2010.12.7.
                    If Strings.Right(sOrgFileName, 3).ToLower() = "pdf" Then
                        ' Other files go to sDataDir(year - 2000), then the type folder, then the
                        ' first four characters of the name as a folder. For example, if
                        ' GetYearByFileName gives 2013, then "2013abc.pdf" goes to sDataDir(13)
                        ' plus "PDF\2013\2013abc.pdf".
                        sBackUpFileName = "PDF\"
                        ' .docに変更なら　2012.01.20
                    ElseIf Strings.Right(sOrgFileName, 3).ToLower() = "doc" Then
                        sBackUpFileName = "Word\"
                        ' .jtdに変更なら 2012.03.02
                    ElseIf Strings.Right(sOrgFileName, 3).ToLower() = "jtd" Then
                        sBackUpFileName = "Ichitaro\"
                        ' txtTディレクトリ
                    ElseIf Strings.Right(sOrgFileName, 3).ToLower() = "txt" Then
                        ' 2013・・・・のtxt   
                        If sFileName.Substring(6, 1) = "0" Then
                            ' The seventh character of the name (index 6) picks the folder: "0"
                            ' sends the file to TXT0\ and any other character to TXT\. A name
                            ' shorter than seven characters throws here, and the outer Catch then
                            ' ends the whole loop.
                            sBackUpFileName = "TXT0\"
                            ' 2113・・・・等のtxt   
                        Else

                            sBackUpFileName = "TXT\"

                        End If

                    End If

                    'ファイル名からデータ年度、カテゴリディレクトリを求める
                    sYearDir = sFileName.Substring(0, 4) & "\"

                    'ドキュメントフォルダ　ファイル名から年を求める
                    iYear = GetYearByFileName(sFileName)
                    'UPGRADE_WARNING: オブジェクト strctMySubject の既定のプロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                    sFileName = strctMySubject.sDataDir((iYear - 2000)) & IsAppendSeparator(strctMySubject.sDataDir((iYear - 2000))) & sBackUpFileName & sYearDir & sFileName

                End If
Skip:
                ' The test is on the destination name. Every downloaded .mdb was mapped to
                ' IndexTbl_T.mdb above, so each one is merged into that single local database
                ' rather than copied over it.
                If Strings.Right(sFileName, 3).ToLower() = "mdb" Then
                    ' UpdateMDB takes the local database first and the downloaded one second, and
                    ' returns an empty string on success.
                    sResultMessage = UpdateMDB(sFileName, sOrgFileName)
                    If sResultMessage <> "" Then
                        'UPGRADE_WARNING: オブジェクト MessageBox.Show() の戻り値を解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A7EE"' をクリックしてください。
                        MessageBox.Show(pv_csMsg_05, pb_csMsgTitle_01, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    End If

                    ' The download is deleted and a rebuild is requested even when the merge
                    ' failed. The error is raised only after that.
                    System.IO.File.Delete(sOrgFileName)

                    pv_bBootRebuildDB = True

                    If sResultMessage <> "" Then

                        ' The error goes to the outer Catch, so its text becomes the return value
                        ' and the remaining files are not handled.
                        Throw New Exception(sResultMessage)

                    End If

                    '実行ファイルの時置換
                    '．exeファイルを含む場合はバックアップを取らない
                ElseIf Strings.Right(sOrgFileName, 3).ToLower() = "exe" Then

                    ' Only the path and the flag are recorded here. The program file is neither
                    ' moved nor backed up.
                    pv_sUpdateProgramFile = sFileName

                    'UPGRADE_WARNING: オブジェクト pv_bProgramUpdate の既定のプロパティを解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"' をクリックしてください。
                    pv_bProgramUpdate = True

                ElseIf sFileName = "___$$$BootRebuild$$$___.$$$" Then

                    GoTo Skip2

                Else

                    ' File.Move does not overwrite, so an existing destination is first renamed to
                    ' a numbered backup to free the name.
                    If System.IO.File.Exists(sFileName) Then
                        'ファイルをバックアップする

                        sResultMessage = FileBackUp(sFileName)
                        If sResultMessage <> "" Then

                            ' If the backup fails, the move is abandoned and the whole loop stops
                            ' with the backup message.
                            Throw New Exception(sResultMessage)

                        End If

                    End If
                    '1ファイルを移動する。

                    Try
                        ' A failed move is treated as missing folders. The destination's parent
                        ' and grandparent are created and the move is tried once more, and a
                        ' second failure goes to the outer Catch. For ...\PDF\2013\2013abc.pdf,
                        ' sTmpDir1 is ...\PDF\2013 and sTmpDir2 is ...\PDF.
                        System.IO.File.Move(sOrgFileName, sFileName)
                    Catch e As Exception
                        Dim sTmpDir1 As String
                        Dim sTmpDir2 As String

                        sTmpDir1 = sFileName.Substring(0, sFileName.LastIndexOf("\"))
                        sTmpDir2 = sTmpDir1.Substring(0, sTmpDir1.LastIndexOf("\"))

                        ' The folders are created outermost first, each one only when it is
                        ' absent.
                        If Not System.IO.Directory.Exists(sTmpDir2) Then
                            MkDir(sTmpDir2)

                        End If
                        If Not System.IO.Directory.Exists(sTmpDir1) Then
                            MkDir(sTmpDir1)

                        End If
                        System.IO.File.Move(sOrgFileName, sFileName)

                    End Try

Skip2:
                    ' A moved .doc or .jtd file also requests a database rebuild, while PDF and
                    ' text files do not.
                    If Strings.Right(sOrgFileName, 3).ToLower() = "doc" Or Strings.Right(sOrgFileName, 3).ToLower() = "jtd" Then

                        pv_bBootRebuildDB = True

                    End If

                End If

            Next sOrgFileName

        Catch ex As Exception
            ' Err.Description carries the exception text, including the messages thrown above from
            ' UpdateMDB and FileBackUp.
            sResultMessage = Err.Description
            MoveDocumentFiles = sResultMessage

            Exit Function
        End Try

    End Function
    'ファイルのバックアップ
    'データベースの場合は置き換えがあるのでバックアップしない
    '2008.7.11.pdf,docのバックアップ

    Private Function FileBackUp(ByVal sFileName As String) As String

        ' Renames sFileName to the first free name of the form name.NNN, counting from 001.
        ' Returns an empty string, or a message prefixed "(FileBackUp)" on failure.
        Dim iFileNo As Integer
        Dim sNumber As String

        Dim sResult As String

        sResult = ""

        Try
            iFileNo = 1

            ' Taking the right three characters of "00" plus the number gives "001" for 1, "012"
            ' for 12 and "100" for 100. From 1000 on, only the last three digits remain, so 1000
            ' gives "000".
            sNumber = Strings.Right("00" & iFileNo.ToString, 3)

            ' Dir returns an empty string once no file has the candidate name, which ends the
            ' search. With a.pdf.001 and a.pdf.002 present, the backup becomes a.pdf.003.
            Do While Dir(sFileName & "." & sNumber) <> ""
                iFileNo = iFileNo + 1
                sNumber = Strings.Right("00" & iFileNo.ToString, 3)
            Loop
            ' Attributes are reset to Normal first, so the backup does not keep read-only or
            ' hidden flags.
            System.IO.File.SetAttributes(sFileName, IO.FileAttributes.Normal)
            System.IO.File.Move(sFileName, sFileName & "." & sNumber)

        Catch ex As Exception

            sResult = "(FileBackUp)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description

        End Try

        FileBackUp = sResult

    End Function
    'MyDocuments内のWord,PDF,JTD,TXT,データベースの作業テンポラリファイルをすべて消す
    'ログイン時とログアウト時

    Private Sub Del_AllWork()

        'DB
        Dim sOrgFileName As String

        ' Clears the work folder of database, Word, .jtd, PDF and text files. Attributes are set
        ' to Normal before each delete, because File.Delete refuses read-only files. Program files
        ' and the rebuild marker stay. There is no Try, so a locked file stops the sub and its
        ' exception reaches the caller.
        For Each sOrgFileName In System.IO.Directory.GetFiles(pv_sWorkDir, "*.mdb")
            System.IO.File.SetAttributes(sOrgFileName, IO.FileAttributes.Normal)
            System.IO.File.Delete(sOrgFileName)
        Next sOrgFileName

        'Word
        For Each sOrgFileName In System.IO.Directory.GetFiles(pv_sWorkDir, "*.doc")
            ' A three-letter extension pattern in GetFiles also matches longer extensions, so
            ' "*.doc" removes .docx files too.
            System.IO.File.SetAttributes(sOrgFileName, IO.FileAttributes.Normal)
            System.IO.File.Delete(sOrgFileName)
        Next sOrgFileName

        'JTD
        For Each sOrgFileName In System.IO.Directory.GetFiles(pv_sWorkDir, "*.jtd")
            System.IO.File.SetAttributes(sOrgFileName, IO.FileAttributes.Normal)
            System.IO.File.Delete(sOrgFileName)
        Next sOrgFileName

        'PDF
        For Each sOrgFileName In System.IO.Directory.GetFiles(pv_sWorkDir, "*.pdf")
            System.IO.File.SetAttributes(sOrgFileName, IO.FileAttributes.Normal)
            System.IO.File.Delete(sOrgFileName)
        Next sOrgFileName

        'TXT
        For Each sOrgFileName In System.IO.Directory.GetFiles(pv_sWorkDir, "*.txt")
            System.IO.File.SetAttributes(sOrgFileName, IO.FileAttributes.Normal)
            System.IO.File.Delete(sOrgFileName)
        Next sOrgFileName

    End Sub

    Private Sub dgWebUpdate_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgWebUpdate.MouseDown

        Dim ds As DataSet = dgWebUpdate.DataSource
        Dim dt As DataTable = ds.Tables(dgWebUpdate.DataMember)

        Dim myGrid As DataGrid = sender
        Dim myHitInfo As DataGrid.HitTestInfo
        Dim myCol As Integer
        Dim myRow As Integer

        Try
            ' HitTest gives -1 for the row or column when the press is outside the cells, for
            ' example on a header.
            myHitInfo = myGrid.HitTest(e.X, e.Y)

            myRow = myHitInfo.Row
            myCol = myHitInfo.Column

            ' Rows outside 0 to count-1 are ignored, and GetMaxRow supplies the count.
            If myRow < 0 Then

                Exit Sub

            ElseIf myRow > GetMaxRow(dgWebUpdate) - 1 Then

                Exit Sub

            End If

            ' Column 1 is the Boolean check column built by SetDataGrid. Skipping it and -1 keeps
            ' a press there from moving the selection, and MouseUp toggles the value.
            If myCol <> 1 AndAlso myCol <> -1 Then

                dgWebUpdate.UnSelect(dgWebUpdate.CurrentRowIndex)
                dgWebUpdate.Select(myRow)

            End If

            dgWebUpdate.Refresh()

        Catch ex As Exception
            MessageBox.Show("(dgWebUpdate_MouseDown)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, pb_csMsgTitle_01)

            Exit Sub

        End Try

    End Sub

    Private Sub dgWebUpdate_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgWebUpdate.MouseUp

        Dim chkflg As Boolean
        Dim myGrid As DataGrid = sender
        Dim myHitInfo As DataGrid.HitTestInfo

        Dim iCol As Integer
        Dim iRow As Integer
        Dim iLoop1 As Integer

        Dim sURL As String

        ' On release, a click in the check column flips its value. The selection then moves to the
        ' clicked row, and a click in the "内容" column opens the address found in the cell.
        myHitInfo = myGrid.HitTest(e.X, e.Y)
        iRow = myHitInfo.Row
        iCol = myHitInfo.Column

        ' Row -1 and rows past the last one end the handler before anything changes.
        If iRow > GetMaxRow(dgWebUpdate) - 1 Or iRow < 0 Then
            Exit Sub
        End If

        If iCol = 1 Then
            'チェック 選択状態が現在は反対
            chkflg = CBool(dgWebUpdate.Item(iRow, iCol))

            ' The stored value is read and its negation written back, so each release on column 1
            ' flips the check.
            dgWebUpdate.Item(iRow, iCol) = Not chkflg

        End If

        '選択をクリアして選択状態にする
        If iRow >= 0 Then

            ' The current row and the clicked row are unselected before the clicked row is
            ' selected, so the highlight moves to the clicked row.
            dgWebUpdate.UnSelect(dgWebUpdate.CurrentRowIndex)

            myGrid.UnSelect(iRow)

            myGrid.Select(iRow)

        End If

        ' Finds the index of the column named "内容". With no match, iLoop1 ends one past the last
        ' index, no column can equal it, and no link is opened.
        For iLoop1 = 0 To UBound(pv_sTbl1MappingName)
            If pv_sTbl1MappingName(iLoop1) = "内容" Then
                Exit For
            End If
        Next iLoop1
        If iCol = iLoop1 Then
            'URLボックスから適当なURLを取り出す

            sURL = dgWebUpdate.Item(iRow, iCol)

            ' GetURL extracts an address from the cell text, and an empty result means there is
            ' nothing to open.
            sURL = GetURL(sURL)

            If sURL <> "" Then
                ' Process.Start with an address hands it to the system's default handler.
                System.Diagnostics.Process.Start(sURL)
            End If

        End If
        dgWebUpdate.Refresh()

    End Sub

    'UPGRADE_WARNING: イベント dgWebUpdate.CurrentCellChanged に対応するデリゲート クラスが宣言されました。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9D11DF8-36EA-43E8-9A4D-0F703C3D7C1D"' をクリックしてください。
    Private Sub dgWebUpdate_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgWebUpdate.CurrentCellChanged

        Dim ds As DataSet = dgWebUpdate.DataSource
        Dim dt As DataTable = ds.Tables(dgWebUpdate.DataMember)
        ' Keeps a row highlighted after the current cell moves. The index is clamped to the last
        ' row, so with 5 rows an index of 5 becomes 4. An empty table leaves the grid untouched.
        Dim i As Integer = dgWebUpdate.CurrentRowIndex
        '現在行は0以上

        If dt.Rows.Count > 0 Then

            If i >= dt.Rows.Count Then

                i = dt.Rows.Count - 1

            End If

            'カレントの選択チェックはすべてはずす
            dgWebUpdate.UnSelect(i)

            'カレントを選択にする
            dgWebUpdate.Select(i)

        End If

    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click

        ' The history dialog opens only when loading the log filled strctUpdateLog. The Finally
        ' disposes the dialog on every path, including the early Exit Sub.
        Dim myForm As frmWebUpdHistory
        myForm = New frmWebUpdHistory

        Try
            Call DelFocus()
            Call Get_AllDataLogMDB(1)

            If IsNothing(strctUpdateLog) Then
                'UPGRADE_WARNING: オブジェクト MessageBox.Show() の戻り値を解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A7EE"' をクリックしてください。
                MessageBox.Show("現在ログはありません", pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Exit Sub

            Else
                myForm.ShowDialog()
            End If

        Catch ex As Exception

            'UPGRADE_WARNING: オブジェクト MessageBox.Show() の戻り値を解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A7EE"' をクリックしてください。
            MessageBox.Show("(btnHistory_Click)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, pb_csMsgTitle_01)

            Exit Sub

        Finally
            myForm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' This is the last step of a hidden sequence kept in pv_iEnableFlg. The steps are: panel click
    ''' (0→1), progress bar click (1→2), panel (2→3), progress bar (3→4), panel (4→5), progress bar
    ''' (5→6), and the pointer leaving the Close button (6→7). Only at 7 does a double-click offer
    ''' to clear the log, and any other value resets to 0.
    ''' </summary>
    Private Sub Panel1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelCtrl.DoubleClick

        Dim Cnn As New OleDbConnection
        Dim Cmmd As OleDbCommand
        Dim strSQL As String

        Try

            '７．ダブルクリック(7 Left 7 right Double)
            Select Case pv_iEnableFlg

                Case 7

                Case Else

                    pv_iEnableFlg = 0
                    Exit Sub

            End Select

            ' The Then branch is empty. OK goes on to the delete, and Cancel resets the sequence.
            If MessageBox.Show("アップデートログを消去しますか？", pb_csMsgTitle_02, _
                                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            Else
                pv_iEnableFlg = 0
                Exit Sub
            End If
            'ログ消去

            Cnn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                    pv_sLogFillName & ";Persist Security Info=False"
            Cnn.Open()

            '履歴をクリア
            strSQL = "DELETE FROM WebUpdateLog "
            ' Every row of WebUpdateLog and NoLoad in the log database is deleted, while the
            ' tables themselves remain.
            Cmmd = New OleDbCommand(strSQL, Cnn)
            Cmmd.ExecuteNonQuery()

            strSQL = "DELETE FROM NoLoad "
            Cmmd = New OleDbCommand(strSQL, Cnn)
            Cmmd.ExecuteNonQuery()

            Cnn.Close()
            pv_iEnableFlg = 0

        Catch ex As Exception

            'UPGRADE_WARNING: オブジェクト MessageBox.Show() の戻り値を解決できませんでした。 詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="9B7D5ADD-D8FE-4819-A36C-6DEC3998A7EE"' をクリックしてください。
            MessageBox.Show("(Panel1_DoubleClick)エラー番号：" & CStr(Err.Number) & vbCrLf & Err.Description, pb_csMsgTitle_01)

            Exit Sub

        Finally
            ' Close runs again in Finally, so the connection is released on failure, and closing
            ' an already closed OleDbConnection does nothing. The Catch path leaves pv_iEnableFlg
            ' at 7.
            Cnn.Close()
        End Try

    End Sub

    Private Sub Panel1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PanelCtrl.Click

        '１．シングルクリック(1 Left 2 right single)
        '２．シングルクリック(1 Left 3 right single)

        Select Case pv_iEnableFlg

            ' A panel click advances only from the even states 0, 2 and 4, and any other click
            ' resets the sequence to 0.
            Case 0

                pv_iEnableFlg = pv_iEnableFlg + 1

            Case 2

                pv_iEnableFlg = pv_iEnableFlg + 1

            Case 4

                pv_iEnableFlg = pv_iEnableFlg + 1

            ' State 7 is kept as it is. A double-click raises Click before DoubleClick, and a
            ' reset here would block the log-clearing prompt.
            Case 7
            Case Else

                pv_iEnableFlg = 0

        End Select

    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProgressBar1.Click

        Select Case pv_iEnableFlg
            ' Progress bar clicks advance only from the odd states 1, 3 and 5. Anything else
            ' resets to 0, including a click at 7.
            Case 1
                '４．シングルクリック(2 Left　1 Right　Single)
                '５．シングルクリック(2 Left　1 Right　Single)
                pv_iEnableFlg = pv_iEnableFlg + 1

            Case 3
                pv_iEnableFlg = pv_iEnableFlg + 1

            Case 5
                pv_iEnableFlg = pv_iEnableFlg + 1

            Case Else

                pv_iEnableFlg = 0

        End Select

    End Sub

    Private Sub btnClose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.MouseLeave

        Select Case pv_iEnableFlg

            ' Leaving the Close button advances only from state 6. Leaving it at any other time,
            ' even at 7, resets to 0, so after the last step the pointer must reach the panel
            ' without leaving the button again.
            Case 6

                pv_iEnableFlg = pv_iEnableFlg + 1

            Case Else

                pv_iEnableFlg = 0

        End Select

    End Sub
    'ファイル名（_T込みのフルパス)

    Private Function UpdateMDB(ByVal sOrgMdb As String, ByVal sDownloadMdb As String) As String

        ' Merges the index tables of the downloaded database (sDownloadMdb) into the local one
        ' (sOrgMdb). Returns an empty string on success, or else the first error message. After an
        ' error the later tables are skipped, but earlier merges stay written.
        Dim IstTable As DataTable
        Dim rw As DataRow
        Dim iTables As Integer

        Dim ctr As Integer

        Dim Cnn1 As OleDbConnection

        'MSGボックスに渡すメッセージ
        Dim sResultMessage As String
        Dim sErrorMessage As String

        Dim strArray() As String

        sResultMessage = ""
        '2007.9.8.エラーの時MSGにエラーメッセージを返す
        sErrorMessage = ""

        Cnn1 = New OleDbConnection

        Try

            ' Both files must exist, and a missing one becomes the returned message.
            If Not System.IO.File.Exists(sOrgMdb) Then
                sErrorMessage = "ファイル[" & sOrgMdb & "]がありません"

                Throw New Exception(sErrorMessage)

            End If
            If Not System.IO.File.Exists(sDownloadMdb) Then

                sErrorMessage = "ファイル[" & sDownloadMdb & "]がありません"

                Throw New Exception(sErrorMessage)

            End If

            Cnn1.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                sDownloadMdb & ";Persist Security Info=False"
            Cnn1.Open()

            ' ファイル内のテーブル名一覧を取得
            IstTable = Cnn1.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, _
                                                New Object() {Nothing, Nothing, Nothing, "TABLE"})

            ' The "TABLE" restriction limits the schema rows to user tables, leaving out system
            ' tables and views. Column 2 of each row is TABLE_NAME.
            iTables = IstTable.Rows.Count

            ' The connection is closed once the names are read, because each update function opens
            ' its own connection.
            Cnn1.Close()

            ' With zero tables the upper bound is -1, which gives an empty array, so no table
            ' matches and nothing is merged.
            ReDim strArray(iTables - 1)

            ctr = 0
            For Each rw In IstTable.Rows
                strArray(ctr) = CStr(rw(2))
                ctr = ctr + 1
            Next rw

            ' Tables are merged in a fixed order: BunruiIndex, oBunruiIndex, nBunruiIndex,
            ' FileIndex, UnivIndex, then MainIndex. Each one is merged only if the download
            ' contains it.
            If ExistTable("BunruiIndex", strArray) Then
                '分類テーブルの更新を行う

                sResultMessage = UpdateBunruiIndex(sOrgMdb, sDownloadMdb)
                If sResultMessage <> "" Then

                    Throw New Exception(sResultMessage)

                End If

            End If

            ' The "o" prefix makes UpdateBunruiIndex read and write oBunruiIndex in both
            ' databases.
            If ExistTable("oBunruiIndex", strArray) Then
                '他事例分類インデックス

                sResultMessage = UpdateBunruiIndex(sOrgMdb, sDownloadMdb, "o")
                If sResultMessage <> "" Then
                    Throw New Exception(sResultMessage)

                End If

            End If

            If ExistTable("nBunruiIndex", strArray) Then
                '判例分類インデックス

                sResultMessage = UpdateBunruiIndex(sOrgMdb, sDownloadMdb, "n")
                If sResultMessage <> "" Then
                    Throw New Exception(sResultMessage)

                End If

            End If

            If ExistTable("FileIndex", strArray) Then
                'ファイルインデックスの更新を行う
                sResultMessage = UpdateFileIndex(sOrgMdb, sDownloadMdb)
                If sResultMessage <> "" Then

                    Throw New Exception(sResultMessage)

                End If

            End If

            If ExistTable("UnivIndex", strArray) Then
                'ユニバーサルインデックスの更新を行う

                sResultMessage = UpdateUnivIndex(sOrgMdb, sDownloadMdb)
                If sResultMessage <> "" Then

                    Throw New Exception(sResultMessage)

                End If

            End If
            If ExistTable("MainIndex", strArray) Then
                'メインインデックスの更新を行う

                sResultMessage = UpdateMainIndex(sOrgMdb, sDownloadMdb)
                If sResultMessage <> "" Then

                    Throw New Exception(sResultMessage)

                End If

            End If

        Catch ex As Exception

            ' Messages thrown by the existence checks and by the update functions all arrive here
            ' and become the result.
            sResultMessage = ex.Message

        End Try

        UpdateMDB = sResultMessage

    End Function

    Private Function ExistTable(ByVal sTableName As String, ByVal sArray() As String) As Boolean

        Dim TableName As String
        ' Searches the array for an exact match of the table name, and an empty array gives False.
        ExistTable = False
        For Each TableName In sArray

            If sTableName = TableName Then
                ExistTable = True
                Exit Function
            End If

        Next TableName

    End Function
    'UpDate関数には、
    '分類テーブル以外に判例と他事例（判例と他事例は中分類のみ）を含む

    Private Function UpdateBunruiIndex(ByVal sOrgMdb As String, ByVal sDownloadMdb As String, _
                                        Optional ByVal sKind As String = "") As String

        ' Inserts or updates downloaded classification rows in the local table, keyed by
        ' BunruiCode. sKind is prefixed to the table name, so "" means BunruiIndex and "o" or "n"
        ' means the prefixed table. Rows that exist only locally are kept. Returns an empty string
        ' or the error text.
        Dim Istrw As DataRow
        Dim IstDs As DataSet

        Dim IstDs2 As DataSet
        Dim IstTable2 As DataTable

        Dim IsMdbcmmd As OleDbCommand

        Dim OrgIstTable As DataTable
        Dim OrgIrows2 As Integer
        Dim ctr2 As Integer

        Dim IsDdapter As OleDbDataAdapter
        Dim sSQLString As String

        'MSGボックスに渡すメッセージ
        Dim sResultMessage As String
        Dim iRows As Integer
        Dim IstCnn As OleDbConnection

        sResultMessage = ""

        '分類テーブル

        'ＤＢを作る
        IstCnn = New OleDbConnection
        ' A single connection object is used twice: first for the downloaded file, then for the
        ' local one.
        IstDs = New DataSet("DS_RESULT")

        Try

            sSQLString = "SELECT BunruiCode,Lebel,DaiBunruiCode,ChuBunruiCode,BunruiName,BunruiName2 FROM " _
                            & sKind & "BunruiIndex"

            IstCnn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                            sDownloadMdb & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
            IstCnn.Open()

            IsDdapter = New OleDbDataAdapter(sSQLString, IstCnn)
            ' All downloaded rows, with these six columns, are held in memory before the local
            ' file is opened.
            IsDdapter.Fill(IstDs, "t_BunruiIndex")

            ' The connection must be closed before the ConnectionString is changed below, because
            ' an open OleDbConnection refuses a new connection string.
            IstCnn.Close()

            OrgIstTable = IstDs.Tables("t_BunruiIndex")

            iRows = OrgIstTable.Rows.Count
            IstCnn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                                sOrgMdb & ";Jet OLEDB:Database Password=<DB_PASSWORD>;"
            IstCnn.Open()

            For ctr2 = 0 To iRows - 1

                ' Each row gets a fresh DataSet, so the row count below reflects only this row's
                ' lookup.
                IstDs2 = New DataSet("DS_RESULT")

                Istrw = OrgIstTable.Rows(ctr2)

                sSQLString = "SELECT * FROM " & sKind & "BunruiIndex WHERE BunruiCode=?"
                IsDdapter = New OleDbDataAdapter(sSQLString, IstCnn)
                ' Istrw(0) is BunruiCode, the first column of the download SELECT. The column
                ' order there fixes the indexes 0 to 5 used below.
                IsDdapter.SelectCommand.Parameters.AddWithValue("@BunruiCode", Istrw(0))
                IsDdapter.Fill(IstDs2, "t_BunruiIndex2")

                IstTable2 = IstDs2.Tables("t_BunruiIndex2")

                OrgIrows2 = IstTable2.Rows.Count

                '属性がヌルの可能性がある 2009.09.03.
                If Istrw.Item(4) & "" = "" Then
                    ' Concatenating with "" turns DBNull into an empty string, so null and empty
                    ' names both become a single space. Without this, CStr in the commands below
                    ' would fail on DBNull.
                    Istrw.Item(4) = " "
                End If

                If Istrw.Item(5) & "" = "" Then
                    Istrw.Item(5) = " "
                End If

                ' No local row with this code means an INSERT. Otherwise the other five columns
                ' are updated.
                If OrgIrows2 = 0 Then
                    sSQLString = "INSERT INTO " & sKind & "BunruiIndex (BunruiCode,Lebel,DaiBunruiCode,ChuBunruiCode,BunruiName,BunruiName2) VALUES(?,?,?,?,?,?)"
                    IsMdbcmmd = New OleDbCommand(sSQLString, IstCnn)
                    IsMdbcmmd.Parameters.AddWithValue("@BunruiCode", Istrw.Item(0))
                    IsMdbcmmd.Parameters.AddWithValue("@Lebel", Istrw.Item(1))
                    IsMdbcmmd.Parameters.AddWithValue("@DaiBunruiCode", Istrw.Item(2))
                    IsMdbcmmd.Parameters.AddWithValue("@ChuBunruiCode", Istrw.Item(3))
                    IsMdbcmmd.Parameters.AddWithValue("@BunruiName", CStr(Istrw.Item(4)))
                    IsMdbcmmd.Parameters.AddWithValue("@BunruiName2", CStr(Istrw.Item(5)))
                Else

                    sSQLString = "UPDATE " & sKind & "BunruiIndex SET Lebel=?"
                    sSQLString = sSQLString & ",DaiBunruiCode=?"
                    sSQLString = sSQLString & ",ChuBunruiCode=?"
                    sSQLString = sSQLString & ",BunruiName=?"
                    sSQLString = sSQLString & ",BunruiName2=?"

                    sSQLString = sSQLString & " WHERE BunruiCode=?"

                    ' OLE DB binds ? markers by position and ignores parameter names, so
                    ' BunruiCode is added last to match the WHERE placeholder.
                    IsMdbcmmd = New OleDbCommand(sSQLString, IstCnn)
                    IsMdbcmmd.Parameters.AddWithValue("@Lebel", Istrw.Item(1))
                    IsMdbcmmd.Parameters.AddWithValue("@DaiBunruiCode", Istrw.Item(2))
                    IsMdbcmmd.Parameters.AddWithValue("@ChuBunruiCode", Istrw.Item(3))
                    IsMdbcmmd.Parameters.AddWithValue("@BunruiName", CStr(Istrw.Item(4)))
                    IsMdbcmmd.Parameters.AddWithValue("@BunruiName2", CStr(Istrw.Item(5)))
                    IsMdbcmmd.Parameters.AddWithValue("@BunruiCode", Istrw.Item(0))

                End If

                ' Each row is written at once with no transaction, so an error leaves the earlier
                ' rows of this table already changed.
                IsMdbcmmd.ExecuteNonQuery()

            Next ctr2

            IstCnn.Close()

        Catch ex As Exception

            sResultMessage = ex.Message

        Finally
            ' Finally closes the connection even when a row fails, and a second close has no
            ' effect.
            IstCnn.Close()
        End Try

        UpdateBunruiIndex = sResultMessage

    End Function

End Class
