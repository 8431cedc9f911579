' Sets up this partial main form and handles its File, Edit and Tool menu commands. At load-time,
' helpers assign tooltip texts, hide the subject-selection group box and pull the controls below
' it upward, and read one name each from the ExistIndex and ExistIndex_1 tables into
' pv_sHensyu_Exist and pv_sKaitou_Exist. The menu handlers open files through dialogs starting in
' folders taken from strctMySubject, or act on whichever grid pv_iActiveGrid selects (0 for
' dgResult, 1 for dgWel). The remaining handlers launch an external copy tool and export search
' results to CSV.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Data.OleDb
Imports SearchTreeLib.clsSearchTree
Imports SearchTreeLib.clsSearchItem
Imports DataGridExLib
Imports DataGridExLib.clsDataGridEx
Imports RichTextBoxExLib
Imports RichTextBoxExLib.clsRichTextBox


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " フィールド "


#End Region

#Region " Windows フォーム デザイナで生成されたコード "

  ''' <summary>
  ''' ToolTipBunrui first copies its three timing values from ToolTip1 so that both tooltip
  ''' components show, hide and reshow at the same speed. Each button then gets its tip text from
  ''' ToolTip1.
  ''' </summary>
  Private Sub SetToolTips()
    With ToolTipBunrui
      .InitialDelay = ToolTip1.InitialDelay
      .AutoPopDelay = ToolTip1.AutoPopDelay
      .ReshowDelay = ToolTip1.ReshowDelay
    End With
    With ToolTip1

      .SetToolTip(btnMondai, "問題ファイルの編集")
      .SetToolTip(btnKaitou, "解答ファイルの編集")

      .SetToolTip(btnListenSound, "テスト問題を音声で読み上げます")
      .SetToolTip(btnDispPDF, "テスト問題を Acrobat で開きます")
      .SetToolTip(btnDispText, "テスト問題をテキストエディタで開きます")
      .SetToolTip(btnDispWpAppAll, "テスト問題をワープロソフトで開きます(全問)")
      .SetToolTip(btnDispWpApp, "テスト問題をワープロソフトで開きます(単問)")
      .SetToolTip(btnDispWpAppAns, "テスト解答をワープロソフトで開きます")
      .SetToolTip(btnDispInfo, "テスト問題の各種情報をブラウザで開きます")

      ' The lock buttons share the TIPS_BTNLOCK text. The preview and history controls each set
      ' the same text on both the button and its panel, so hovering over either one shows the tip.
      .SetToolTip(btnSizeKaniHyouji, TIPS_KANIMAX)
      .SetToolTip(btnLockKaniHyouji, TIPS_BTNLOCK)
      .SetToolTip(btnLockBikou, TIPS_BTNLOCK)
      .SetToolTip(btnLockMemo, TIPS_BTNLOCK)

      .SetToolTip(btnMakeTest, "選択されたテスト問題でテストを自動作成します")

      .SetToolTip(btnClearAll, "検索項目をすべて削除します")
      .SetToolTip(btnGo, "キーワード検索を行います")
      .SetToolTip(btnGoHelp, "キーワード検索の使い方を開きます")
      .SetToolTip(btnClearJoken, "条件入力欄をクリアします")
      .SetToolTip(btnClearJoken2, "条件入力欄をクリアします")
      .SetToolTip(btnJKBack, "検索条件を戻します")
      .SetToolTip(btnJKBack2, "検索条件を戻します")
      .SetToolTip(btnJKForward, "検索条件を進めます")
      .SetToolTip(btnPutTray, "チェックのついた問題をテストトレイに追加します")
      .SetToolTip(btnAllChecked, "表示されている全問題にチェックをつけます")
      .SetToolTip(btnAllUnChecked, "表示されている全問題のチェックをはずします")
      .SetToolTip(btnUp, "選択行を上へ移動")
      .SetToolTip(btnDown, "選択行を下へ移動")
      .SetToolTip(btnMoveFirst, "最初のデータ")
      .SetToolTip(btnMovePre, "前のデータ")
      .SetToolTip(btnNext, "次のデータ")
      .SetToolTip(btnLast, "最後のデータ")
      .SetToolTip(btnPreviewControl, TIPS_PREVSHOW)
      .SetToolTip(PanelPreviewControl, TIPS_PREVSHOW)
      .SetToolTip(btnHistoryControl, TIPS_SRCHSHOW)
      .SetToolTip(PanelHistoryControl, TIPS_SRCHSHOW)
      .SetToolTip(btnExpResult, "検索結果をCSV形式にエクスポートします")
      .SetToolTip(btnExpHistry, "ヒストリーをCSV形式にエクスポートします")
      .SetToolTip(btnInpHistry, "CSV形式のヒストリーをインポートします")
    End With
  End Sub

  ''' <summary>
  ''' Removes the tab keyed "modeOldKatei" (RemoveByKey does nothing if that key is absent), hides
  ''' GroupBoxSlctKamoku and reclaims its space. Every call moves the controls again, so it must run
  ''' only once per form.
  ''' </summary>
  Private Sub SetKamokuSentaku()
    Me.TabCtrKensakuJoken.TabPages.RemoveByKey("modeOldKatei")

    ' Despite the variable name, this holds the group box's height, and that amount is the
    ' vertical shift applied to the panel, labels and list boxes below.
    Dim nWidthSlctKamoku As Integer = GroupBoxSlctKamoku.Height
    Me.GroupBoxSlctKamoku.Visible = False
    Me.PanelLeftTop.Height -= nWidthSlctKamoku
    ' The tab control shrinks by only height/2.5, and CInt rounds the result. For example, a tab
    ' of 300 and a group of 45 give 300 - 18 = 282, while the panel and the labels move up by the
    ' full 45.
    Me.TabCtrKensakuJoken.Height = CInt(Me.TabCtrKensakuJoken.Height - nWidthSlctKamoku / 2.5)
    Me.lblMondaiNaiyouTips.Top -= nWidthSlctKamoku
    Me.lblDaibunrui.Top -= nWidthSlctKamoku
    Me.lboxJKDaibunrui.Top -= nWidthSlctKamoku
    Me.lblCyubunrui.Top -= nWidthSlctKamoku
    Me.lboxJKCyubunrui.Top -= nWidthSlctKamoku
    Me.lblSyoubunrui.Top -= nWidthSlctKamoku
    Me.lboxJKSyoubunrui.Top -= nWidthSlctKamoku

    ' The subject box keeps only radio buttons 1, 2 and 7 visible and relabels them. The pixel
    ' offsets re-space those three once the other four are hidden.
    Me.gboxKamoku.Visible = True
    Me.rdoJKKamoku1.Text = "地学基礎"
    Me.rdoJKKamoku2.Text = "地学"
    Me.rdoJKKamoku3.Visible = False
    Me.rdoJKKamoku4.Visible = False
    Me.rdoJKKamoku5.Visible = False
    Me.rdoJKKamoku6.Visible = False
    Me.rdoJKKamoku7.Text = "その他"
    Me.rdoJKKamoku1.Left += 10
    Me.rdoJKKamoku2.Left += 10
    Me.rdoJKKamoku7.Left -= 20
    Me.rdoJKKamoku1.Top += 7
    Me.rdoJKKamoku2.Top += 14
    Me.rdoJKKamoku7.Top += 7

  End Sub

    ''' <summary>
    ''' Shows the row count of the table that dgResult is bound to. The DataSource must be a DataSet
    ''' holding a table named by DataMember. A null source, a non-DataSet source or a missing table
    ''' each throw, and the Catch then shows "0".
    ''' </summary>
    Private Sub ShowRecords()
        Dim ds As DataSet
        Dim dt As DataTable
        Try
            ds = CType(Me.dgResult.DataSource, DataSet)
            dt = ds.Tables(Me.dgResult.DataMember)
            Me.lblMaxRecCount.Text = CType(dt.Rows.Count, String)
        Catch ex As Exception
            Me.lblMaxRecCount.Text = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Returns "" on success, and also after any exception once its message box has been shown. It
    ''' returns a Japanese error text only when the query yields no rows. On success, the first
    ''' column of the first row is stored in pv_sHensyu_Exist.
    ''' </summary>
    Private Function Set_Hensyu_Exist_String() As String

        Dim cn As New OleDbConnection

        Dim dataset As New DataSet("DS_RESULT_HEN")
        Dim da As OleDbDataAdapter

        Dim sMsg As String = ""
        Dim sql As String
        Dim dt As DataTable
        Dim dr As DataRow

        Dim iRecCount As Integer

        Try

            ' Concatenating True into the string produces the literal text "True", so the query
            ' filters on ExistCode=True.
            cn.ConnectionString = CreateDBConnStr()

            ' SQL command 
            sql = "SELECT ExistName FROM ExistIndex WHERE ExistCode=" & True
            da = New OleDbDataAdapter(sql, cn)
            ' Fill opens the closed connection itself and closes it again afterwards. The early
            ' return below therefore leaves no connection open.
            da.Fill(dataset, "t_MainIndex_HEN")

            dt = dataset.Tables("t_MainIndex_HEN")
            iRecCount = dt.Rows.Count
            If iRecCount = 0 Then
                sMsg = "ExistIndexにレコードがありません。"
                Return sMsg
            End If
            dr = dt.Rows(0)
            ' A DBNull value in ExistName makes this CType throw. The Catch then reports the
            ' error, and the function still returns "".
            Me.pv_sHensyu_Exist = CType(dr.Item(0), String)

            cn.Close()

        Catch E As Exception
            ' Err.Number and Err.Description reflect the exception that was just caught.
            MsgBox(Err.Number & ":" & Err.Description)
        End Try

        Return sMsg

    End Function
    ''' <summary>
    ''' Mirrors Set_Hensyu_Exist_String but reads ExistIndex_1 and fills pv_sKaitou_Exist. It uses
    ''' the same return rules: a message only when there are no rows, and "" otherwise.
    ''' </summary>
    Private Function Set_Kaitou_Exist_String() As String

        Dim cn As New OleDbConnection

        Dim dataset As New DataSet("DS_RESULT_KAI")
        Dim da As OleDbDataAdapter

        Dim sMsg As String = ""
        Dim sql As String
        Dim dt As DataTable
        Dim dr As DataRow

        Dim iRecCount As Integer

        Try

            cn.ConnectionString = CreateDBConnStr()

            ' SQL command 
            sql = "SELECT ExistName FROM ExistIndex_1 WHERE ExistCode=" & True
            da = New OleDbDataAdapter(sql, cn)
            da.Fill(dataset, "t_MainIndex_KAI")

            dt = dataset.Tables("t_MainIndex_KAI")
            iRecCount = dt.Rows.Count
            If iRecCount = 0 Then
                sMsg = "ExistIndex_1にレコードがありません。"
                Return sMsg
            End If
            dr = dt.Rows(0)
            Me.pv_sKaitou_Exist = CType(dr.Item(0), String)

            cn.Close()

        Catch E As Exception
            MsgBox(Err.Number & ":" & Err.Description)
        End Try

        Return sMsg

    End Function

#End Region

#Region " メニューイベントプロシージャ "

    Private Sub MenuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuExit.Click
        ' After the form closes, End terminates the whole program at once, without waiting for
        ' other forms.
        Me.Close()
        End
    End Sub

    ''' <summary>
    ''' Each open-file menu passes a dialog filter plus a subfolder name, and OpenDir appends that
    ''' name to the chosen data directory.
    ''' </summary>
    Private Sub MenuFOpenPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFOpenPDF.Click
        OpenDir("PDFファイル(*.PDF)|*.pdf", "PDF")
    End Sub
    Private Sub MenuFOpenWord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFOpenWord.Click
        OpenDir("Wordファイル(*.DOC)|*.doc", "Word")
    End Sub
    Private Sub MenuFOpenIchitaro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFOpenIchitaro.Click
        OpenDir("一太郎ファイル(*.JTD)|*.jtd", "Ichitaro")
    End Sub
    Private Sub MenuFOpenText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFOpenText.Click
        OpenDir("テキストファイル(*.TXT)|*.TXT", "TXT")
    End Sub

    ''' <summary>
    ''' Shows an open-file dialog and launches the selected file with Process.Start, which uses the
    ''' application associated with the file type. Any failure, including a short sDataDir array, is
    ''' reported with the error number and description.
    ''' </summary>
    Private Sub OpenDir(ByVal sFilter As String, ByVal sKind As String)

        Dim sdir As String = ""
        Try
            Using dlg As New OpenFileDialog()

                With dlg
                    .Filter = sFilter

                    ' Picks the highest-numbered non-empty entry of sDataDir, from 17 down to 0.
                    ' sDataDir must hold at least 18 entries, or the index fails and the Catch below reports it.
                    If strctMySubject.sDataDir(17) <> "" Then
                        sdir = strctMySubject.sDataDir(17)
                    ElseIf strctMySubject.sDataDir(16) <> "" Then
                        sdir = strctMySubject.sDataDir(16)
                    ElseIf strctMySubject.sDataDir(15) <> "" Then
                        sdir = strctMySubject.sDataDir(15)
                    ElseIf strctMySubject.sDataDir(14) <> "" Then
                        sdir = strctMySubject.sDataDir(14)
                    ElseIf strctMySubject.sDataDir(13) <> "" Then
                        sdir = strctMySubject.sDataDir(13)
                    ElseIf strctMySubject.sDataDir(12) <> "" Then
                        sdir = strctMySubject.sDataDir(12)
                    ElseIf strctMySubject.sDataDir(11) <> "" Then
                        sdir = strctMySubject.sDataDir(11)
                    ElseIf strctMySubject.sDataDir(10) <> "" Then
                        sdir = strctMySubject.sDataDir(10)
                    ElseIf strctMySubject.sDataDir(9) <> "" Then
                        sdir = strctMySubject.sDataDir(9)
                    ElseIf strctMySubject.sDataDir(8) <> "" Then
                        sdir = strctMySubject.sDataDir(8)
                    ElseIf strctMySubject.sDataDir(7) <> "" Then
                        sdir = strctMySubject.sDataDir(7)
                    ElseIf strctMySubject.sDataDir(6) <> "" Then
                        sdir = strctMySubject.sDataDir(6)
                    ElseIf strctMySubject.sDataDir(5) <> "" Then
                        sdir = strctMySubject.sDataDir(5)
                    ElseIf strctMySubject.sDataDir(4) <> "" Then
                        sdir = strctMySubject.sDataDir(4)
                    ElseIf strctMySubject.sDataDir(3) <> "" Then
                        sdir = strctMySubject.sDataDir(3)
                    ElseIf strctMySubject.sDataDir(2) <> "" Then
                        sdir = strctMySubject.sDataDir(2)
                    ElseIf strctMySubject.sDataDir(1) <> "" Then
                        sdir = strctMySubject.sDataDir(1)
                    ElseIf strctMySubject.sDataDir(0) <> "" Then
                        sdir = strctMySubject.sDataDir(0)
                    End If

                    .RestoreDirectory = True
                    ' For example, if entries 17 and 16 are empty and entry 15 is "D:\Data", then
                    ' sKind "PDF" gives "D:\Data\PDF". If every entry is empty, sdir stays "" and
                    ' the folder becomes "\PDF". RestoreDirectory makes the dialog put the
                    ' process's current directory back afterwards.
                    .InitialDirectory = sdir & "\" & sKind

                    If .ShowDialog() = DialogResult.OK Then
                        System.Diagnostics.Process.Start(.FileName)
                    End If
                End With
            End Using


        Catch ex As Exception
            MessageBox.Show("(OpenDir)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Works like OpenDir but accepts any file type and starts in the "Utilities" folder under the
    ''' install directory.
    ''' </summary>
    Private Sub MenuFOpenLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFOpenLib.Click
        Try
            Using dlg As New OpenFileDialog()
                With dlg
                    .Filter = "すべてのファイル(*.*)|*.*"
                    .RestoreDirectory = True
                    .InitialDirectory = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "Utilities"
                    If .ShowDialog() = DialogResult.OK Then
                        System.Diagnostics.Process.Start(dlg.FileName)
                    End If
                End With
            End Using
        Catch ex As Exception
            MessageBox.Show("(OpenDir)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub

    ''' <summary>
    ''' Edit-menu handlers all dispatch on pv_iActiveGrid. A value of 0 targets dgResult, 1 targets
    ''' dgWel, and any other value does nothing. The call runs only when the target grid has at
    ''' least one record.
    ''' </summary>
    Private Sub MenuEOpenSound_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEOpenSound.Click
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(dgResult) > 0 Then
                    OpenFileSound(dgResult, True)
                End If
            Case 1
                If GetRecordsCount(dgWel) > 0 Then
                    OpenFileSound(dgWel, True)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Passing False as the last argument distinguishes this menu (edit) from the display buttons
    ''' that share DispFile.
    ''' </summary>
    Private Sub MenuEEditPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEEditPDF.Click
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(dgResult) > 0 Then
                    DispFile("PDF", dgResult, False)
                End If
            Case 1
                If GetRecordsCount(dgWel) > 0 Then
                    DispFile("PDF", dgWel, False)
                End If
        End Select
    End Sub
    Private Sub MenuEEditText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEEditText.Click
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(dgResult) > 0 Then
                    DispTxtFile(dgResult, False)
                End If
            Case 1
                If GetRecordsCount(dgWel) > 0 Then
                    DispTxtFile(dgWel, False)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' DispWpFile's flag arguments here select the whole-document, non-answer form used for
    ''' editing.
    ''' </summary>
    Private Sub MenuEEditDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEEditDoc.Click
        Select Case Me.pv_iActiveGrid
            Case 0
                If GetRecordsCount(dgResult) > 0 Then
                    DispWpFile(True, dgResult, False, False)
                End If
            Case 1
                If GetRecordsCount(dgWel) > 0 Then
                    DispWpFile(True, dgWel, False, False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The Tool-menu handlers delegate directly to the same routines as the test-making and tray
    ''' buttons.
    ''' </summary>
    Private Sub MenuTMakeTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTMakeTest.Click
        OpenMakeTest()
    End Sub
    Private Sub MenuTAddTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTAddTest.Click
        PutTray_All()
    End Sub
    ''' <summary>
    ''' Only OK continues; Cancel, or closing the message box, leaves the program running untouched.
    ''' </summary>
    Private Sub MenuTInstData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTInstData.Click
        Try


            Dim ret As System.Windows.Forms.DialogResult = MessageBox.Show("問題のインストールを行うためには一度プログラムを終了します。", "メッセージ", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            Select Case ret
                Case DialogResult.OK
                    Try
                        Dim copy_path As String = Application.StartupPath & "\XamCopyTool2.exe"
                        ' The copy tool receives "/RESTART:" followed by this executable's full
                        ' path. If starting the tool throws, the inner Catch shows a message and
                        ' the program keeps running, because Close and End are skipped.
                        System.Diagnostics.Process.Start(copy_path, "/RESTART:" & Application.ExecutablePath)
                        Me.Close()
                        End
                    Catch ex As Exception
                        MessageBox.Show("コピーツールが見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                Case DialogResult.Cancel
            End Select

        Catch ex As Exception
            MessageBox.Show("(MenuTInstData_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try


    End Sub

    ''' <summary>
    ''' Exports dgResult to a user-chosen CSV file through ExportResult, which returns "" on success
    ''' or an error text to display.
    ''' </summary>
    Private Sub MenuTResultExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTResultExp.Click

        Dim sMsg As String

        Try

            Dim iMaxRecCount As Integer = 1000
            Dim iRecCount As Integer
            iRecCount = ((Me.GetRecordsCount(dgResult)))
            ' The limit is inclusive: 1000 rows are exported, while 1001 rows are rejected before
            ' any dialog opens.
            If iMaxRecCount < iRecCount Then
                MessageBox.Show("エクスポート処理する行が多すぎます。" & vbCrLf & _
                                 "1000件以内に絞りこんでください。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            With Me.SaveFileDialog1
                .RestoreDirectory = True
                .OverwritePrompt = True
                .Filter = "CSVファイル(*.csv)|*.csv"
                .FilterIndex = 1
                If .ShowDialog() = DialogResult.OK Then
                    ' The extension check ignores case, so "a.CSV" passes, whereas "a.txt" is
                    ' refused with a message. Cancelling the dialog simply ends the handler.
                    If Path.GetExtension(.FileName).ToLower = ".csv" Then
                        Me.Cursor = Cursors.WaitCursor
                        sMsg = ExportResult(.FileName)
                        Me.Cursor = Cursors.Default
                        If Not sMsg = "" Then
                            MessageBox.Show(sMsg, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("拡張子はCSVにしてください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Exit Sub
                    End If
                End If
            End With

        Catch ex As Exception
            MessageBox.Show("(MenuTResultExp_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try

    End Sub


#End Region

End Class
