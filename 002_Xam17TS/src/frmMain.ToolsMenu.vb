' Handles the main form's Tools and Help menu actions. These export the result grid to a CSV file,
' import and export history CSV files through the file dialogs, start external helper programs
' (database rebuild, access-rights change, web update) and open the local help pages. Each handler
' catches its own exceptions and shows Err.Number and Err.Description in a message box rather than
' passing them on. The rebuild and update launchers close this form once the external program has
' started. Before either launcher proceeds, it runs the IsUserRegistDone/WriteRegistInfo first-run
' check, and both web-update paths also require SetYear_Of_Enabled to succeed.
Option Strict Off
Option Explicit On
Imports DataGridExLib.DataGridCellEx
Imports System.IO
Imports Microsoft.Win32

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '    *************************************************************************************************
    '	機能	    エクスポート出力
    '   パラメタ    sCSVFileName  エクスポート前のファイル名
    '   戻り値      ""            正常
    '               "異常文字列"  エラー内容
    '	機能説明    結果をCSV(CommaSeparatedValue)ファイルに書き込む
    '   *************************************************************************************
	Private Function ExportResult(ByVal sCSVFileName As String) As String
		Dim lrow As Integer
		Dim lSuu As Integer
		Dim sImportString As String
		Dim DataSet1 As DataSet
		Dim DataTable1 As DataTable
		Dim datarow1 As DataRow
		Dim sw As StreamWriter
		Dim ex As Exception
		' The result starts empty, which the caller reads as success; any caught exception
		' replaces it with "number:description" text.
		ExportResult = ""
        Try
            ' Passing False overwrites any existing file, and Encoding.Default writes the Japanese
            ' headings and data in the machine's ANSI code page rather than UTF-8.
            sw = New StreamWriter(sCSVFileName, False, System.Text.Encoding.Default)
            '無変換で出力
            DataSet1 = dgResult.DataSource
            ' The grid's DataSource must be a DataSet holding a table named by DataMember; any
            ' other source fails here and the Catch turns that into the returned error text.
            DataTable1 = DataSet1.Tables(dgResult.DataMember)
            '１行目の見出し行
            sImportString = """編集"",""解答"",""年度"",""校種"",""県名"",""大学"",""学部学科"",""日程"",""大問"",""分類１"",""分類２""," & """分類３"",""分類４"",""分類５"",""分類６"",""分類７"",""分類８"",""難易度"",""解答方式"",""メモ"",""共通問題情報"""
            ' The heading line has 21 quoted names, one for each field written per data row below.
            sw.WriteLine(sImportString)
            lSuu = DataTable1.Rows.Count
            ' With zero rows the loop body never runs, and the file holds only the heading line.
            For lrow = 0 To lSuu - 1

        datarow1 = DataTable1.Rows(lrow)

        ' Each row writes columns 1 to 20 and then column 22 in that order, skipping columns 0 and
        ' 21, so the 21st heading lines up with Item(22).
        sImportString = """" & datarow1.Item(1) & ""","
        sImportString = sImportString & """" & datarow1.Item(2) & ""","
        sImportString = sImportString & """" & datarow1.Item(3) & ""","
        sImportString = sImportString & """" & datarow1.Item(4) & ""","
        sImportString = sImportString & """" & datarow1.Item(5) & ""","
        sImportString = sImportString & """" & datarow1.Item(6) & ""","
        sImportString = sImportString & """" & datarow1.Item(7) & ""","
        sImportString = sImportString & """" & datarow1.Item(8) & ""","
        sImportString = sImportString & """" & datarow1.Item(9) & ""","
        sImportString = sImportString & """" & datarow1.Item(10) & ""","
        sImportString = sImportString & """" & datarow1.Item(11) & ""","
        sImportString = sImportString & """" & datarow1.Item(12) & ""","
        sImportString = sImportString & """" & datarow1.Item(13) & ""","
        sImportString = sImportString & """" & datarow1.Item(14) & ""","
        sImportString = sImportString & """" & datarow1.Item(15) & ""","
        sImportString = sImportString & """" & datarow1.Item(16) & ""","
        sImportString = sImportString & """" & datarow1.Item(17) & ""","
        sImportString = sImportString & """" & datarow1.Item(18) & ""","
        sImportString = sImportString & """" & datarow1.Item(19) & ""","
        sImportString = sImportString & """" & datarow1.Item(20) & ""","
        ' The last field closes its quote with no trailing comma, so every line has exactly 21
        ' fields.
        sImportString = sImportString & """" & datarow1.Item(22) & """"
        sw.WriteLine(sImportString)
            Next lrow
            sw.Flush()
            sw.Close()
        Catch ex
            ' In a VB Catch the Err object is filled from the caught exception, so Err.Number and
            ' Err.Description describe the same failure.
            ExportResult = Err.Number & ":" & Err.Description
        Finally
            ' If the StreamWriter constructor threw, sw is still Nothing, and this guard skips
            ' Close; on the success path this repeats the Close above.
            If Not sw Is Nothing Then sw.Close()
        End Try
	End Function
	''' <summary>
	''' Exports history through Export_His_CSV, which follows the same convention as ExportResult:
	''' an empty string means success and anything else is an error message to show.
	''' </summary>
	Private Sub MenuTHistoryExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTHistoryExp.Click

		Dim sCSVFileName As String
        Dim sStatus As String
        Dim ex As Exception

        Try

            '初期化
            '履歴一覧ＣＳＶ
            With SaveFileDialog1
                .RestoreDirectory = True
                ' With OverwritePrompt set, the user confirms before an existing file is replaced.
                .OverwritePrompt = True
                .Filter = "CSVファイル(*.csv)|*.csv"
                .FilterIndex = 1
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    sCSVFileName = .FileName
                    ' The extension is lowercased before the comparison, so "data.CSV" passes and
                    ' "data.txt" is rejected with a message.
                    If System.IO.Path.GetExtension(sCSVFileName).ToLower = ".csv" Then

                        Me.Cursor = Cursors.WaitCursor
                        sStatus = Export_His_CSV(sCSVFileName)
                        Me.Cursor = Cursors.Default
                        If sStatus = "" Then
                        Else
                            MessageBox.Show(sStatus, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    Else
                        MessageBox.Show("拡張子はCSVにしてください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If

            End With

        Catch ex
            MessageBox.Show("(MenuTHistoryExp_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
	End Sub
	''' <summary>
	''' Imports history through Inport_His_CSV and then rebuilds the history tree with
	''' SetHistoryTree, so the tree reflects whatever state the import left.
	''' </summary>
	Private Sub MenuTHistoryInp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuTHistoryInp.Click
		Dim sCSVFileName As String
        Dim sStatus As String
        Dim ex As Exception

        Try

            '初期化
            ''履歴一覧ＣＳＶ
            With OpenFileDialog1
                ' CheckFileExists makes the dialog refuse a path that does not exist, so
                ' Inport_His_CSV only receives an existing file.
                .CheckFileExists = True
                .RestoreDirectory = True
                .ReadOnlyChecked = True
                .ShowReadOnly = True
                .Filter = "CSVファイル(*.CSV)|*.CSV"
                .FilterIndex = 2

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    sCSVFileName = .FileName
                    If System.IO.Path.GetExtension(sCSVFileName).ToLower = ".csv" Then
                        Me.Cursor = Cursors.WaitCursor
                        sStatus = Inport_His_CSV(sCSVFileName)
                        Me.Cursor = Cursors.Default
                        If sStatus = "" Then
                        Else
                            MessageBox.Show(sStatus, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            ' The tree is rebuilt even after a reported import error, before the
                            ' early exit.
                            SetHistoryTree()
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("CSVファイルを指定してください", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If
                ' This call is reached when the import succeeds and also when the dialog is
                ' cancelled, so Cancel still refreshes the tree.
                SetHistoryTree()
            End With

        Catch ex
            MessageBox.Show("(MenuTHistoryInp_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
	End Sub

    ''' <summary>
    ''' Asks the user to confirm, then starts RebuildDB2.exe from the application folder with a
    ''' fixed argument and closes this form.
    ''' </summary>
    Private Sub MenuTRebuildDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTRebuildDB.Click
        Dim sRebuildDBFileName As String
        Dim sApplicationTitle As String
        Dim iResult As Integer
        Dim pExecuteFlag As String
        Dim ex As Exception

        Try
            '起動時、登録がない場合の処理
            If IsUserRegistDone() = False Then
                WriteRegistInfo("")
            End If

            sApplicationTitle = "Xam2017"
            iResult = MessageBox.Show("データベース再構築を行うため、" & sApplicationTitle & "を終了します。", "メッセージ", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            ' Under Option Strict Off the DialogResult is stored as an Integer; closing the prompt
            ' with the window button also returns Cancel.
            If iResult = DialogResult.OK Then
                Try
                    sRebuildDBFileName = Application.StartupPath & "\RebuildDB2.exe"
                    ' This fixed string is passed as the single command-line argument to the
                    ' rebuild program.
                    pExecuteFlag = "Ns5IkUasd42tReT"
                    ' If the executable is missing, Process.Start throws, the inner Catch shows
                    ' the not-found message, and Me.Close is skipped, so the form stays open.
                    System.Diagnostics.Process.Start(sRebuildDBFileName, pExecuteFlag)
                    Me.Close()
                Catch ex
                    MessageBox.Show("データベース再構築プログラムが見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

            ElseIf iResult = DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex
            MessageBox.Show("(MenuTRebuildDB_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Starts caclssdr.exe from the application folder with no arguments; unlike the rebuild and
    ''' update launchers, it leaves this form open.
    ''' </summary>
    Private Sub MenuTCaclssdr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTCaclssdr.Click
        Dim sChgFileAccessRGHFileName As String
        Dim ex As Exception

        Try

            Try
                sChgFileAccessRGHFileName = Application.StartupPath & "\caclssdr.exe"
                System.Diagnostics.Process.Start(sChgFileAccessRGHFileName)

            Catch ex
                MessageBox.Show("アクセス権の変更プログラムが見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Catch ex
            MessageBox.Show("(MenuTCaclssdr_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' A manual web update first runs the first-run registration dialogs, then the data-on-disk
    ''' check, then the confirmation, and finally starts WebUpdateT.exe and closes this form.
    ''' </summary>
    Private Sub MenuTWebUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuTWebUpdate.Click
        Dim sWebUpdateFileName As String
        Dim sApplicationTitle As String
        Dim iResult As Integer
        Dim pExecuteFlag As String
        Dim ex As Exception

        Try

            '起動時、登録がない場合の処理
            If IsUserRegistDone() = False Then
                WriteRegistInfo("")

                ' A positive pb_nWebUpdateInfo selects frmAlertWebUpdate; zero or less selects
                ' frmAlertWebUpdate2 opened in manual mode.
                If 0 < pb_nWebUpdateInfo Then
                    '初回起動時(問題データあり)
                    Dim pfrmAlertWebUpdate As New frmAlertWebUpdate
                    pfrmAlertWebUpdate.ShowDialog()
                    If pfrmAlertWebUpdate.IsRegistInfo Then
                        Dim pfrmToDoRegist As New frmToDoRegist
                        pfrmToDoRegist.ShowDialog()
                        If pfrmToDoRegist.IsRegistNow Then
                            MenuHUserKey.PerformClick()
                        End If
                        ' Once the user asks to register, the handler returns whether or not
                        ' registration happens now; if they decline, execution falls through to
                        ' the update checks below.
                        Exit Sub
                    End If
                Else
                    '初回起動時(問題データなし)
                    Dim pfrmAlertWebUpdate2 As New frmAlertWebUpdate2
                    pfrmAlertWebUpdate2.SetManualOpen(True)
                    pfrmAlertWebUpdate2.ShowDialog()
                    If pfrmAlertWebUpdate2.IsRegistInfo Then
                        Dim pfrmToDoRegist As New frmToDoRegist
                        pfrmToDoRegist.ShowDialog()
                        If pfrmToDoRegist.IsRegistNow Then
                            MenuHUserKey.PerformClick()
                        End If
                        Exit Sub
                    End If
                    If pfrmAlertWebUpdate2.IsRegistNow Then
                        MenuHUserKey.PerformClick()
                        Exit Sub
                    End If
                    ' In the no-data branch every path exits, so an unregistered user without
                    ' question data never reaches the update launch from this menu.
                    Exit Sub
                End If
            End If

            ' If SetYear_Of_Enabled returns False, the update is refused with a message and
            ' nothing is started.
            If SetYear_Of_Enabled() = False Then
                MessageBox.Show("問題データがハードディスクにコピーされていませんので、アップデートできません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            sApplicationTitle = "Xam2017"
            iResult = MessageBox.Show("Webアップデートを行うため、" & sApplicationTitle & "を終了します。", "メッセージ", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If iResult = DialogResult.OK Then
                Try
                    ' The updater path is built from sInitInstallDir, not the startup folder used
                    ' by the rebuild launcher.
                    sWebUpdateFileName = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "WebUpdateT.exe"
                    ' The update file name is wrapped in square brackets; for example, an
                    ' sUpdateFile of "abc" passes the argument "[abc]".
                    pExecuteFlag = "[" & strctMySubject.sUpdateFile & "]"
                    System.Diagnostics.Process.Start(sWebUpdateFileName, pExecuteFlag)
                    Me.Close()
                Catch ex
                    MessageBox.Show("Webアップデートプログラムが見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

            ElseIf iResult = DialogResult.Cancel Then
                Exit Sub
            End If

        Catch ex
            MessageBox.Show("(MenuTWebUpdate_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after the updater process has started and the form close has been
    ''' requested; every other exit leaves it False.
    ''' </summary>
    Private Function AutoWebUpdate() As Boolean
        Dim sWebUpdateFileName As String
        Dim ex As Exception

        AutoWebUpdate = False

        Try

            '自動アップデートしないモードならアップデートプログラムは起動しない
            If Not IsWebUpdateExecute(strctMySubject.iUpdateMode) Then
                Exit Function
            End If

            If IsUserRegistDone() = False Then
                ' The startup form is closed and its reference cleared before the modal first-run
                ' dialogs are shown.
                pv_frmStartUp.Close()
                pv_frmStartUp = Nothing

                If 0 < pb_nWebUpdateInfo Then
                    '初回起動時(問題データあり)
                    Dim pfrmAlertWebUpdate As New frmAlertWebUpdate
                    pfrmAlertWebUpdate.ShowDialog()
                    If pfrmAlertWebUpdate.IsRegistInfo Then
                        Dim pfrmToDoRegist As New frmToDoRegist
                        pfrmToDoRegist.ShowDialog()
                        If pfrmToDoRegist.IsRegistNow Then
                            MenuHUserKey.PerformClick()
                        End If
                        Exit Function
                    End If

                    If pb_nWebUpdateInfo > 0 Then
                        ' On this first-run path a failed data check shows a message, whereas the
                        ' check for registered users further down exits silently.
                        If SetYear_Of_Enabled() = False Then
                            MessageBox.Show("問題データがハードディスクにコピーされていませんので、アップデートできません。", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Function
                        End If
                    Else
                        Exit Function
                    End If
                Else
                    '初回起動時問題なし
                    Dim pfrmAlertWebUpdate2 As New frmAlertWebUpdate2
                    pfrmAlertWebUpdate2.ShowDialog()
                    If pfrmAlertWebUpdate2.IsDontCare Then
                        ' Choosing "don't care" sets mode 3 both in memory and in the
                        ' WebUpdateMode registry value, so the choice is kept for later starts.
                        strctMySubject.iUpdateMode = 3
                        SetRegValue("WebUpdateMode", "3")
                    End If
                    If pfrmAlertWebUpdate2.IsRegistInfo Then
                        Dim pfrmToDoRegist As New frmToDoRegist
                        pfrmToDoRegist.ShowDialog()
                        If pfrmToDoRegist.IsRegistNow Then
                            MenuHUserKey.PerformClick()
                        End If
                        Exit Function
                    End If
                    If pfrmAlertWebUpdate2.IsRegistNow Then
                        MenuHUserKey.PerformClick()
                        Exit Function
                    End If
                    Exit Function
                End If
            End If

            ' For registered users a failed data check exits without a message, because this runs
            ' automatically rather than from a menu.
            If SetYear_Of_Enabled() = False Then
                Exit Function
            End If

            Try
                sWebUpdateFileName = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "WebUpdateT.exe"
                ' The argument is prefixed with "silent"; for example, an sUpdateFile of "abc"
                ' gives "silent[abc]", unlike the bracket-only argument of the manual menu.
                System.Diagnostics.Process.Start(sWebUpdateFileName, "silent" & "[" & strctMySubject.sUpdateFile & "]")
                Me.Close()
                AutoWebUpdate = True
            Catch ex
                MessageBox.Show("Webアップデートプログラムが見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Catch ex
            MessageBox.Show("(AutoWebUpdate)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Function

    ''' <summary>
    ''' Opens HtmlFiles\first.htm under the application folder with the shell's default handler; a
    ''' missing file raises an exception that shows the not-found message.
    ''' </summary>
    Private Sub MenuHAtFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHAtFirst.Click
        Dim sFirstFileName As String
        Dim ex As Exception

        Try

            Try
                sFirstFileName = Application.StartupPath & "\HtmlFiles\first.htm"
                System.Diagnostics.Process.Start(sFirstFileName)

            Catch ex
                MessageBox.Show("はじめにファイル(first.htm)が見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Catch ex
            MessageBox.Show("(btnFirst_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub

    ''' <summary>
    ''' Opens HtmlFiles\tutorial\index.htm under the application folder with the shell's default
    ''' handler, and reports a failure with the "operation guide not found" message.
    ''' </summary>
    Private Sub MenuHTut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuHTut.Click
        Dim sPDFFileName As String
        Dim ex As Exception

        Try

            Try
                sPDFFileName = Application.StartupPath & "\HtmlFiles\tutorial\index.htm"
                System.Diagnostics.Process.Start(sPDFFileName)

            Catch ex
                MessageBox.Show("操作方法が見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

        Catch ex
            MessageBox.Show("(btnPDFManual_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
        End Try
    End Sub
End Class
