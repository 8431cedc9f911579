' Handles the result grid (dgResult) of the main form. It opens a selected row's text file or an
' info page, builds a hex token from encrypted data, and turns mouse clicks, drags and
' double-clicks into context-menu states and test-tray additions. Form fields carry the state
' between handlers. MouseDown stores the hit row and column in pv_sDropDownRow and pv_sDropDownCol
' and may set pv_bAllowDragDrop. MouseMove then starts a drag of that row and tags its source in
' pv_sWhichDragFrom, which dgWel_DragDrop reads before it checks the row and calls
' SetTestTrayFromResult. MouseUp and DoubleClick act on the row that MouseDown stored, and
' PutTray_All runs the same checks over every checked row.
Imports System.Data.OleDb
Imports System.IO
Imports System.Runtime.InteropServices
Imports SearchTreeLib
Imports RichTextBoxExLib
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '**********************************************************************************
    '   結果表示エリアで使われる
    '**********************************************************************************
    'テキストファイルの表示
    Private Function DispTxtFile(ByRef DataGrid As DataGridExLib.clsDataGridEx, Optional ByVal bExistCheck As Boolean = False) As Boolean

        ' The result is False in check mode when the file is missing, or when the file cannot be opened. It is True in every
        ' other case, including after an exception.
        DispTxtFile = True

        ' This is the folder segment placed between the year's data directory and the year
        ' subfolder when the full path is built.
        Const CONSTfile As String = "\TXT\"
        Dim sFilename As String
        Dim ext As String
        Dim nRow As Integer
        Dim sFID As String = ""
        Dim sMsg As String
        Dim sYear As String

        ext = ".TXT"

        Try
            '選択されている行の取得
            nRow = GetSelectedLine_dbResult(DataGrid)
            'ファイル名が存在する場合は取得
            sFID = GetStringFromDataGrid(DataGrid, nRow, 22)
            ' The year folder is the first four characters of the same column 22 value. A value
            ' shorter than four characters makes Substring throw, and the outer Catch shows the
            ' error while the function still returns True.
            sYear = GetStringFromDataGrid(DataGrid, nRow, 22).Substring(0, 4)

            ' From here on, every exit path puts the cursor back to Default before leaving.
            Cursor = Cursors.WaitCursor
            '-------------------
            sMsg = strctMySubject.sDataDir(GetYearByFileName(sFID) - 2000) & CONSTfile & sYear & "\" & sFID & ext

            ' sMsg is the data directory chosen by GetYearByFileName(sFID) minus 2000, followed by
            ' the TXT segment, the year folder, the ID and ".TXT". For example, a year of 2015
            ' selects entry 15 of sDataDir.
            If File.Exists(sMsg) = False Then
                Cursor = Cursors.Default
                ' In check mode a missing file only makes the result False. Otherwise the user is
                ' told the full path and the result stays True.
                If bExistCheck Then
                    DispTxtFile = False
                Else
                    MessageBox.Show("指定されたファイルが存在しません。" & vbCrLf & "ファイル名：" & sMsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                Exit Function
            End If

            ' In check mode, existence alone decides the result and nothing is opened.
            If bExistCheck = False Then
                ' Errors from Process.Start are shown, and the function then returns False.
                Try
                    '閲覧するファイルを関連付けされているアプリケーションで開く
                    System.Diagnostics.Process.Start(sMsg)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    DispTxtFile = False
                    MessageBox.Show("(DispTxtFile)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
                End Try
            End If

        Catch ex As Exception
            ' Failures before or outside the open step, such as a bad row or a short column value,
            ' are reported but leave the result True.
            MessageBox.Show("(DispTxtFile)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

        Cursor = Cursors.Default
    End Function
    '/////////////////////////////////////////////////////////////
    'PDFファイルの表示
    Private Function DispFileInfo(ByRef DataGrid As DataGridExLib.clsDataGridEx, Optional ByVal bExistCheck As Boolean = False) As Boolean
        ' Only check mode can change this result, so a caller that uses DispFileInfo to test
        ' availability must pass bExistCheck.
        DispFileInfo = True

        Dim nRow As Integer
        Dim sFID As String = ""
        Dim sInfo As String

        Try
            '選択されている行の取得
            nRow = GetSelectedLine_dbResult(DataGrid)
            'ファイル名が存在する場合は取得
            sFID = GetStringFromDataGrid(DataGrid, nRow, 22)

            ' Check mode returns only whether the year derived from the row's ID is set up. It
            ' skips the registration check and the browser launch.
            If bExistCheck Then
                DispFileInfo = IsDataSetup(GetYearByFileName(sFID))
                Exit Function
            Else
                ' When registration is not done, the user is warned, WriteRegistInfo is called
                ' with an empty string, and the function returns True without opening anything.
                If IsUserRegistDone() = False Then
                    MessageBox.Show("キー登録をすませてから実行してください。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Call WriteRegistInfo("")
                    Exit Function
                End If

                Cursor = Cursors.WaitCursor
                Try
                    ' The k parameter encrypts the current time as yyyyMMddHHmmss followed by the
                    ' serial key, so the token differs from second to second. Process.Start hands
                    ' the address to the shell, which opens it in the default browser.
                    sInfo = "https://www.vendor.example/user/app/info.php?" & "fid=" & sFID & "&" & "k=" & EncryptKey(Format(Now, "yyyyMMddHHmmss") & strctMySubject.sSerialKey)
                    System.Diagnostics.Process.Start(sInfo)
                Catch ex As Exception
                    Cursor = Cursors.Default
                    MessageBox.Show("(DispFileInfo)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
                End Try
            End If

        Catch ex As Exception
            MessageBox.Show("(DispFileInfo)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try


        Cursor = Cursors.Default
    End Function
    '/////////////////////////////////////////////////////////////
    'sCodeを文字列とみなして暗号化する関数です。
    Private Function EncryptKey(ByRef sCode As String) As String

        'DESCryptoServiceProviderオブジェクトの作成
        Dim des As New System.Security.Cryptography.DESCryptoServiceProvider()

        '共有鍵を設定(8バイトの文字列を指定する)
        des.Key = System.Text.Encoding.ASCII.GetBytes("CHANGEME")
        '初期化ベクタIVは自動的に生成されるので、コードからは指定しない

        'バイト配列に変換
        Dim strBytes() As Byte = System.Text.Encoding.ASCII.GetBytes(sCode)

        'メモリストリームを作成
        Dim msEncrypt As New System.IO.MemoryStream()

        'CryptoStreamの作成
        Dim csEncrypt As New System.Security.Cryptography.CryptoStream(
        msEncrypt, des.CreateEncryptor(),
        System.Security.Cryptography.CryptoStreamMode.Write)

        '暗号化データを書き込む
        csEncrypt.Write(strBytes, 0, strBytes.Length)
        'ここでCloseしないと、ストリームが不完全になる
        csEncrypt.Close()

        '暗号化されたデータを取得
        Dim encBuffer() As Byte = msEncrypt.ToArray()
        'ストリームを閉じる
        msEncrypt.Close()

        'IVと暗号化データを16進文字列にする/////////////////////////
        Dim encString As String = ""
        ' The IV is never set here, so the provider makes a random one. Reading des.IV after
        ' CreateEncryptor returns that same IV, which keeps the prefix matched to the ciphertext.
        Dim cnt As Integer

        ' The token is the 8 IV bytes followed by the ciphertext, each byte written as exactly two
        ' hex digits. Hex(10) gives "A", and Right("00A", 2) gives "0A".
        For cnt = LBound(des.IV) To UBound(des.IV)
            encString = encString & Microsoft.VisualBasic.Right("00" & Hex(des.IV(cnt)), 2)
        Next

        ' DES here uses its default CBC mode with PKCS7 padding, so the ciphertext is a multiple
        ' of 8 bytes. A 14-character timestamp plus a 10-character serial gives 24 input bytes and
        ' 32 cipher bytes, so the whole token is 16 + 64 = 80 hex characters.
        For cnt = LBound(encBuffer) To UBound(encBuffer)
            encString = encString & Microsoft.VisualBasic.Right("00" & Hex(encBuffer(cnt)), 2)
        Next

        ' Hex returns upper-case digits, so the final string is lowered to give a lower-case
        ' token.
        EncryptKey = StrConv(encString, vbLowerCase)

    End Function
    '/////////////////////////////////////////////////////////////

    '/////////////////////////////////////////////////////////////

    Private Sub dgResult_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgResult.MouseDown

        Dim nCntLine As Integer
        Dim nCntLineTemp As Integer

        Dim nSaisyu As Integer
        Dim output As DataGrid.HitTestInfo

        Dim bMenuEnabled As Boolean
        Dim bMultiSelected As Boolean

        Try
            ' An empty grid exits before CurrentCell is read, which also skips the focus call at
            ' the end.
            If GetRecordsCount(dgResult) < 1 Then
                Exit Sub
            Else
                ' The hit-test row is -1 over blank space and the column is -1 over the row
                ' header. Both are stored in form fields because MouseUp, MouseMove, DoubleClick
                ' and dgWel_DragDrop read them later.
                output = DirectCast(sender, DataGrid).HitTest(e.X, e.Y)
                pv_sDropDownRow = output.Row
                pv_sDropDownCol = output.Column

                ' This is the current row as it was before the click. The left-click branch uses
                ' it to unselect the old row when the click lands on a different one.
                nCntLine = dgResult.CurrentCell.RowNumber
                nCntLineTemp = GetRecordsCount(dgResult)

                ' Column 4 of the clicked row supplies nSaisyu, which is checked with IsDataSetup
                ' and compared with 2000 below. Blank space uses 0.
                If CInt(pv_sDropDownRow) <> -1 Then
                    'ラインに於ける最終問題
                    nSaisyu = dgResult.Item(CInt(pv_sDropDownRow), 4)
                Else
                    nSaisyu = 0
                End If

                Select Case e.Button
                    Case System.Windows.Forms.MouseButtons.Right        '右メニュー

                        bMultiSelected = False

                        ' A right click on blank space leaves every menu item disabled and does
                        ' not move the current row.
                        If CInt(pv_sDropDownRow) = -1 Then
                            'セルだけで無く空白領域でもメニュー表示
                            bMenuEnabled = False

                        Else
                            'セル領域
                            If CInt(pv_sDropDownCol) = -1 Then
                                'セルヘッダー部分の処理

                                If My.Computer.Keyboard.ShiftKeyDown OrElse My.Computer.Keyboard.CtrlKeyDown Then
                                    ' A Shift or Ctrl right click on the row header keeps the
                                    ' whole multi-selection and switches the menu to the bulk
                                    ' items.
                                    bMultiSelected = True
                                Else
                                    'シフトやコントロールクリックで無い場合

                                    If IsMultiSelectedResult() Then
                                        ' A plain header click keeps an existing multi-selection.
                                        ' Otherwise UnselectedResult receives the clicked row
                                        ' before the menu opens.
                                        bMultiSelected = True
                                    Else
                                        'クリックした項目を選択状態にする
                                        Call Me.UnselectedResult(CInt(pv_sDropDownRow))
                                    End If
                                End If

                            End If

                            ' Single-row items are enabled only when IsDataSetup accepts the
                            ' clicked row's nSaisyu value.
                            If IsDataSetup(nSaisyu) = False Then
                                'セットアップされていない場合
                                bMenuEnabled = False
                            Else
                                'セットアップされている場合
                                bMenuEnabled = True
                            End If

                            '再度ポイント
                            dgResult.CurrentRowIndex = CInt(pv_sDropDownRow)
                        End If

                        '最初から最後までメニュー項目を表示しておかないと、はじめからコントロールキーを押さないとメニューが
                        'SELECT(focuse)されず、メニュー表示Enable=Falseになってしまう

                        If bMultiSelected Then
                            'ここに来るのはフォーカスがダブルクリックした行に無く、シフトやコントロールキーでの複数選択状態のみ
                            Me.conMenuResult_TrayIn.Visible = False
                            Me.conMenuResult_CheckOn.Visible = False
                            Me.conMenuResult_CheckOff.Visible = False
                            Me.conMenuResult_Mondai.Visible = False
                            Me.conMenuResult_Kaitou.Visible = False
                            Me.conMenuResult_PDF.Visible = False
                            Me.conMenuResult_Text.Visible = False
                            Me.conMenuResult_WpTan.Visible = False
                            Me.conMenuResult_WpAll.Visible = False
                            ' In multi-select mode only the two bulk check items are shown.
                            Me.conMenuResult_AllCheckOn.Visible = True
                            Me.conMenuResult_AllCheckOff.Visible = True
                        Else
                            ' Every item's visibility is set again on each right click because the
                            ' same menu serves both modes. If it were not, items hidden in
                            ' multi-select mode would stay hidden.
                            Me.conMenuResult_TrayIn.Visible = True
                            Me.conMenuResult_CheckOn.Visible = True
                            Me.conMenuResult_CheckOff.Visible = True
                            Me.conMenuResult_Mondai.Visible = True
                            Me.conMenuResult_Kaitou.Visible = True
                            Me.conMenuResult_PDF.Visible = True
                            Me.conMenuResult_Text.Visible = True
                            Me.conMenuResult_WpTan.Visible = True
                            Me.conMenuResult_WpAll.Visible = True
                            Me.conMenuResult_AllCheckOn.Visible = False
                            Me.conMenuResult_AllCheckOff.Visible = False
                            Me.conMenuResult_TrayIn.Enabled = bMenuEnabled
                            Me.conMenuResult_CheckOn.Enabled = bMenuEnabled
                            Me.conMenuResult_CheckOff.Enabled = bMenuEnabled
                            Me.conMenuResult_Mondai.Enabled = bMenuEnabled
                            Me.conMenuResult_Kaitou.Enabled = bMenuEnabled
                            Me.conMenuResult_PDF.Enabled = bMenuEnabled
                            Me.conMenuResult_Text.Enabled = bMenuEnabled
                            Me.conMenuResult_WpTan.Enabled = bMenuEnabled
                            Me.conMenuResult_WpAll.Enabled = bMenuEnabled

                            '★＊▽■◎・▲その他履歴からは解説表示はしない
                            If nSaisyu = 2000 Then
                                ' Rows whose nSaisyu is 2000 always get the text item disabled,
                                ' whatever their other columns hold.
                                Me.conMenuResult_Text.Enabled = False
                            Else
                                ' For any other real row, the text item also needs column 2 to
                                ' equal pv_sHensyu_Exist.
                                If CInt(pv_sDropDownRow) <> -1 Then
                                    If GetStringFromDataGrid(Me.dgResult, CInt(pv_sDropDownRow), 2) <> pv_sHensyu_Exist Then
                                        Me.conMenuResult_Text.Enabled = False
                                    End If
                                End If
                            End If
                            '---

                            If CInt(pv_sDropDownRow) <> -1 Then
                                ' These checks only turn items off, so they never re-enable items
                                ' that bMenuEnabled disabled. For example, a row whose column 2
                                ' matches but whose column 3 differs from pv_sKaitou_Exist loses
                                ' only the Kaitou item.
                                If GetStringFromDataGrid(Me.dgResult, CInt(pv_sDropDownRow), 2) <> pv_sHensyu_Exist Then
                                    Me.conMenuResult_Mondai.Enabled = False
                                    Me.conMenuResult_WpTan.Enabled = False
                                    Me.conMenuResult_WpAll.Enabled = False
                                End If

                                If GetStringFromDataGrid(Me.dgResult, CInt(pv_sDropDownRow), 3) <> pv_sKaitou_Exist Then
                                    Me.conMenuResult_Kaitou.Enabled = False
                                End If
                            End If
                        End If

                    Case System.Windows.Forms.MouseButtons.Left     '左クリック

                        ' A left click on blank space returns at once, so the focus call below is
                        ' skipped.
                        If CInt(pv_sDropDownRow) = -1 Then
                            '空白領域で左クリックした場合
                            Exit Sub
                        End If

                        ' Only data columns above 0 arm a drag. The row header (-1) and column 0
                        ' do not, and column 0's check is toggled in MouseUp instead.
                        If 0 < CInt(pv_sDropDownCol) Then
                            '列名クリックはＯＫ
                            pv_bAllowDragDrop = True

                            ' The old current row is unselected before the current row moves, so
                            ' only the clicked row stays highlighted.
                            If nCntLine <> CInt(pv_sDropDownRow) Then
                                dgResult.UnSelect(nCntLine)
                                dgResult.CurrentRowIndex = CInt(pv_sDropDownRow)
                            End If
                        End If
                End Select
            End If

            'フォーカス設定
            Call grdResultActive()

        Catch ex As Exception
            MessageBox.Show("frmMain:dgResult_MouseDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '/////////////////////////////////////////////////////////////
    Private Sub dgResult_MouseUp(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgResult.MouseUp

        Dim nRow As Integer
        Dim nCol As Integer
        Dim nSaisyu As Integer
        Dim output As DataGrid.HitTestInfo

        Try
            If GetRecordsCount(dgResult) < 1 Then
                Exit Sub
            Else
                ' Release is hit-tested on its own and then compared with the row MouseDown
                ' stored.
                output = DirectCast(sender, DataGrid).HitTest(e.X, e.Y)
                nRow = output.Row
                nCol = output.Column

                '行番号が取得できない
                If nRow < 0 Then
                    ' A click on a column header has sorted the rows: the current row may now hold
                    ' another question, so the preview is shown anew.
                    If output.Type = DataGrid.HitTestType.ColumnHeader Then
                        pv_grdPrevDataBef = Nothing
                        ShowCurrentPreview(dgResult, IsOtherSelectedResult(dgResult.CurrentCell.RowNumber))
                    End If
                    ' Any release outside a row returns here, so pv_bAllowDragDrop is not cleared
                    ' on this path.
                    Exit Sub
                End If

                '現在の選択行と違う場合
                If nRow <> pv_sDropDownRow Then
                    ' Pressing on one row and releasing on another toggles nothing and leaves the
                    ' drag flag as it was.
                    Exit Sub
                End If

                ' Column 4 of the released row decides whether column 0 acts as a check box.
                nSaisyu = dgResult.Item(nRow, 4)

                Select Case nCol
                    ' For years set up, column 0 flips between True and False. For other years it
                    ' is forced to False, so such rows can never stay checked.
                    Case 0
                        'チェックボックス検討
                        If IsDataSetup(nSaisyu) = True Then
                            'チェックボックス

                            dgResult.Item(nRow, 0) = Not dgResult.Item(nRow, 0)
                        Else
                            'ラジオボタン
                            dgResult.Item(nRow, 0) = False
                        End If
                    Case Else
                End Select

                ' The drag flag is cleared once the click is finished on the same row, so a later
                ' mouse move does not start a drag.
                pv_bAllowDragDrop = False
            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:dgResult_MouseUp：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '/////////////////////////////////////////////////////////////
    Private Sub dgResult_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgResult.MouseMove

        Try
            If GetRecordsCount(dgResult) < 1 Then
                Exit Sub
            End If

            ' A drag starts only when MouseDown armed it over a real row. The dragged data is the
            ' stored row index, and the tag "Result" tells dgWel_DragDrop where it came from.
            If pv_bAllowDragDrop And 0 <= CInt(pv_sDropDownRow) Then

                pv_sWhichDragFrom = "Result"
                dgResult.DoDragDrop(pv_sDropDownRow, DragDropEffects.Copy)
            End If

            ' The flag is cleared after any move, drag or not, so one press starts at most one
            ' drag.
            pv_bAllowDragDrop = False

        Catch ex As Exception
            MessageBox.Show("frmMain:dgResult_MouseMove：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '/////////////////////////////////////////////////////////////
    Private Sub dgWel_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgWel.DragEnter

        Try
            '-----------------------------
            If e.Data.GetDataPresent(DataFormats.Text) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:dgWel_DragEnter：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '/////////////////////////////////////////////////////////////
    Private Sub dgWel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgWel.KeyDown

        'デリートはダブルクリックで無効になっているためここでの使用はない
        Try
            ' Delete is marked handled so the grid does not act on the key.
            If e.KeyCode = Keys.Delete Then
                e.Handled = True

            End If
        Catch ex As Exception
            MessageBox.Show("frmMain:dgWel_KeyDown：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub dgWel_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles dgWel.DragDrop

        Dim nRow As Integer

        Dim nSaisyu As Integer

        Try
            ' The source tag is cleared at once in this branch, so every early Exit Sub below
            ' still leaves it empty for the next drag.
            If pv_sWhichDragFrom = "Result" Then
                pv_sWhichDragFrom = ""
                '検索結果エリアから和訳エリアにドラッグした場合

                'ドロップされたデータ(dgに直接ドロップしたらインデックス番号がドロップ

                nRow = e.Data.GetData(DataFormats.Text)

                'して和訳エリアに返ってきた)
                If pv_sDropDownRow >= 0 Then
                    ' The checks read the row from pv_sDropDownRow, while the tray call uses nRow
                    ' taken from the drag data. Both refer to the row MouseDown stored.
                    nSaisyu = CInt(dgResult.Item(CInt(pv_sDropDownRow), 4))
                    If IsDataSetup(nSaisyu) = False Then
                        MsgBox("セットアップされていない年度のデータはトレイに入れることはできません。", MsgBoxStyle.Exclamation, "エラー")
                        Exit Sub
                    End If
                End If


                ' This is the same column 2 check that limits the context menu and the
                ' double-click path.
                If GetStringFromDataGrid(Me.dgResult, CInt(pv_sDropDownRow), 2) <> pv_sHensyu_Exist Then
                    MessageBox.Show("編集なしの問題はテストトレイに入れられません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If


                'ワープロファイルが存在しない場合はNG
                If Me.DispWpFile(False, dgResult, True, False) = False Then
                    ' A False result from this DispWpFile call rejects the row before anything is
                    ' added to the tray.
                    MessageBox.Show("ワープロファイルが参照先にないためテストトレイに入れられません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' A False result from SetTestTrayFromResult is reported to the user as the row
                ' already being in the tray.
                If SetTestTrayFromResult(nRow) = False Then
                    MessageBox.Show("すでに追加されています。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            ElseIf pv_sWhichDragFrom = "History" Then
                '履歴エリアから和訳エリアにドラッグした場合
                Call Me.SetTestTrayFromHistory(False)
            Else
                'ソース側が有効なドラッグ元でない
                MsgBox("ドラッグ＆ドロップのコピー先が不正です。", MsgBoxStyle.Exclamation, "エラー")

            End If

            ' Clearing the tag here also resets it after the History and invalid-source branches.
            pv_sWhichDragFrom = ""

        Catch ex As Exception
            MessageBox.Show("frmMain:dgWel_DragDrop：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgResult.DoubleClick

        Try
            If GetRecordsCount(dgResult) < 1 Then
                Exit Sub
            End If

            ' Only double-clicks on the row header of a real row continue. Clicks on cells or
            ' blank space just pump pending messages and return.
            If CInt(pv_sDropDownRow) = -1 Or -1 < CInt(pv_sDropDownCol) Then
                Application.DoEvents()
                Exit Sub
            End If

            ' From here on, the checks and the tray call use the grid's current row, not the row
            ' MouseDown stored.
            If GetStringFromDataGrid(Me.dgResult, dgResult.CurrentCell.RowNumber, 2) <> pv_sHensyu_Exist Then
                MessageBox.Show("編集なしの問題はテストトレイに入れられません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            'ワープロファイルが存在しない場合はNG
            If Me.DispWpFile(False, dgResult, True, False) = False Then
                MessageBox.Show("ワープロファイルが参照先にないためテストトレイに入れられません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' A False result is shown to the user as a duplicate, the same as in dgWel_DragDrop.
            If SetTestTrayFromResult(dgResult.CurrentCell.RowNumber) = False Then
                MsgBox("すでに追加されています。", MsgBoxStyle.Exclamation, "メッセージ")
            End If

        Catch ex As Exception
            MessageBox.Show("frmMain:dgResult_DoubleClick：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnPutTray_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPutTray.Click

        ' The sound is played before the checked rows are processed.
        Call PlaySound("Click4.wav")
        Call PutTray_All()

    End Sub
    '/////////////////////////////////////////////////////////////
    'チェックされた検索結果をテストトレイに入れる
    Private Sub PutTray_All()

        Dim j As Integer
        Dim nCntAll As Integer
        Dim bIsExistError As Boolean
        Dim bIsExistHensyu As Boolean
        Dim bIsExistWP As Boolean
        Dim sSql(7) As String
        Dim workDataSet As DataSet
        Dim workDataTable As DataTable

        Try
            '余計なメッセージやボタンのフォーカスを消しておく
            Call DelFocus()

            Cursor = Cursors.WaitCursor

            ' DirectCast requires the grid's source to be a DataSet. Any other source throws, and
            ' the Catch below reports it.
            workDataSet = DirectCast(dgResult.DataSource, DataSet)
            workDataTable = workDataSet.Tables(dgResult.DataMember)
            ' The loop bound is the table's row count, and each row index is read through
            ' dgResult.Item.
            nCntAll = workDataTable.Rows.Count
            bIsExistError = True
            bIsExistHensyu = False
            bIsExistWP = False

            ' Each checked row ends in exactly one of three outcomes: it is added to the tray, it
            ' sets bIsExistWP, or it sets bIsExistHensyu. Unchecked rows are ignored.
            For j = 0 To nCntAll - 1
                If dgResult.Item(j, 0) = True Then

                    If dgResult.Item(j, 2) = pv_sHensyu_Exist Then
                        If Me.DispWpFileWithLine(False, dgResult, j, True) Then
                            ' The result is not checked here, so rows already in the tray are
                            ' skipped without any message.
                            Call SetTestTrayFromResult(j)
                        Else
                            'ワープロファイル無し
                            bIsExistWP = True
                        End If

                    Else
                        bIsExistHensyu = True
                    End If

                End If
            Next

            Cursor = Cursors.Default

            ' One message is chosen after the loop. For example, one checked row failing the
            ' column 2 check plus another lacking its file gives the combined message, and no
            ' failures give no message.
            If bIsExistHensyu Then
                If bIsExistWP Then
                    '両方ある
                    MessageBox.Show("ワープロファイルが参照先にない問題や編集なしの問題が含まれています。" & vbCrLf & "これをテストトレイに入れられませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    '編集なしだけある
                    MessageBox.Show("編集なしの問題が含まれています。" & vbCrLf & "これをテストトレイに入れられませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Else
                If bIsExistWP Then
                    'ワープロファイルだけある
                    MessageBox.Show("ワープロファイルが参照先にない問題が含まれています。" & vbCrLf & "これをテストトレイに入れられませんでした。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If


        Catch ex As Exception
            ' The cursor is restored here too, because an exception skips the reset after the
            ' loop.
            Cursor = Cursors.Default
            MessageBox.Show("(PutTray_All)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub

End Class
