' Handlers for the main form's Help and Edit menus, plus the test-making and tray-clearing buttons
' that work on the checked rows of the dgWel grid. The Help items open files or web pages, show
' modal dialogs, or build a system-information text file on the desktop from .NET, WMI, COM and
' helper scripts in the startup folder. OpenMakeTest copies the checked grid rows into
' pb_sTblLinkData before showing the test wizard, then refreshes the history tree.
' btnClearAll_Click rebinds dgWel to an empty table with the same column layout, so OpenMakeTest
' can still read column 0 as the check flag. Several handlers move focus to txtDummy and pump
' messages first.
Option Strict Off
Option Explicit On

Imports DataGridExLib
Imports SearchTreeLib
Imports RichTextBoxExLib
Imports System.Management
Imports Microsoft.Win32
Imports System.IO

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region "定数宣言"


#End Region

	''' <summary>
	''' Opens the newest manual PDF that exists beside the executable.
	''' </summary>
	Private Sub MenuHPDFManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHPDFManual.Click
		Dim fileName As String

		Try
			Try
				'最新のマニュアルを開く
				fileName = Application.StartupPath & "\ManualXam17.pdf"
				' Each line runs only while the file named on the line before is missing, so the
				' search steps down from 17 to 04. If none exists, fileName is left at the 04
				' path, Process.Start throws, and the inner Catch shows the not-found message.
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam16.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam15.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam14.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam13.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam12.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam11.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam10.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam09.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam08.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam07.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam06.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam05.pdf"
				If Dir$(fileName) = "" Then fileName = Application.StartupPath & "\ManualXam04.pdf"
				System.Diagnostics.Process.Start(fileName)

			Catch ex As Exception
				MessageBox.Show("マニュアル(PDF)が見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		Catch ex As Exception
			MessageBox.Show("(btnPDFManual_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try
	End Sub

	''' <summary>
	''' Parks focus on txtDummy and pumps messages before opening the FAQ page in the default
	''' handler.
	''' </summary>
	Private Sub MenuHSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHSupport.Click
		Try
			Me.ActiveControl = txtDummy
			Application.DoEvents()
			Process.Start("http://product.vendor.example/faq/index.php")
		Catch ex As Exception
			MessageBox.Show("frmMenu:MenuHSupport_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Builds a system report on the desktop section by section after the user confirms. Any
	''' exception stops the remaining sections, so the file may be left partly written.
	''' </summary>
	Private Sub MenuHSystemInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHSystemInfo.Click
		'まずシェルでdxdiagの結果を取得
		Dim myProcess As Process
		Dim strExeFileName As String
		Dim strOutFileName As String

		'Word情報取得
		Dim objWord As Object = Nothing

		'OS情報取得
		Dim os As System.OperatingSystem

		'CPU情報取得
		Dim s1 As String
		Dim mos As ManagementObjectSearcher
		Dim mo As ManagementObject

		If DialogResult.Cancel = MessageBox.Show("システム情報を取得しますか？" & vbCrLf & vbCrLf & _
				"プログラムの動作に問題がある場合、システム情報をサポートに送ることにより問題解決の役に立つ場合があります。", _
				"確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) Then Exit Sub

		Try
			Try
				strOutFileName = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\" & "Xam2017システム情報.txt"

				'デスクトップに出力ファイルを作成
				Me.Cursor = Cursors.WaitCursor
				' Append=False creates or truncates the file and stamps the current time. Every
				' later writer opens it with Append=True in shift_jis.
				Using sw As New StreamWriter(strOutFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))
					sw.Write(Now.ToString & vbCrLf & vbCrLf)
				End Using

				'************************************************
				'OS情報取得(Microsoft Windows Versionを取得)
				'************************************************
				os = Environment.OSVersion
				s1 = "■OS" & vbCrLf
				s1 = s1 & os.VersionString & vbCrLf & vbCrLf
				' Each section is written in its own Using block, so the file is closed before an
				' external script is started and told to append to it.
				Using sw As New StreamWriter(strOutFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
					sw.Write(s1)
				End Using

				'************************************************
				'DirectX情報取得
				'************************************************
				strExeFileName = Application.StartupPath & "\getdnfwv.cmd"

				' The output path is passed to the script after ">>" in quotes. WaitForExit keeps
				' the script's output ahead of the next section.
				myProcess = System.Diagnostics.Process.Start(New ProcessStartInfo(strExeFileName, ">> """ & strOutFileName & """") With {.WindowStyle = ProcessWindowStyle.Hidden})
				myProcess.WaitForExit()

				'************************************************
				'IE情報取得
				'************************************************
				strExeFileName = Application.StartupPath & "\getiev.cmd"

				myProcess = System.Diagnostics.Process.Start(New ProcessStartInfo(strExeFileName, ">> """ & strOutFileName & """") With {.WindowStyle = ProcessWindowStyle.Hidden})
				myProcess.WaitForExit()

				'************************************************
				'Word情報取得
				'************************************************
				s1 = "■Word" & vbCrLf

				' If the Word.Application COM object can't be created or queried, the section
				' records the not-installed marker instead of failing the whole report.
				Try
					objWord = CreateObject("Word.Application")
					s1 = s1 & "Version:" & objWord.Version.ToString() & vbCrLf
					s1 = s1 & "Build:" & objWord.Build.ToString() & vbCrLf

					objWord.Quit()
				Catch
					s1 = s1 & "未インストール" & vbCrLf
				End Try
				' Cleared whether or not the inner Try succeeded.
				objWord = Nothing
				s1 = s1 & vbCrLf

				Using sw As New StreamWriter(strOutFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
					sw.Write(s1)
				End Using


				'************************************************
				'CPU情報取得
				'************************************************
				s1 = "■CPU" & vbCrLf

				' Adds four lines per processor object WMI returns, so a machine reporting two
				' processors lists two blocks.
				mos = New ManagementObjectSearcher("SELECT * FROM Win32_Processor")
				For Each mo In mos.Get()
					s1 = s1 & "CreationClassName:" & mo("CreationClassName") & vbCrLf
					s1 = s1 & "MaxClockSpeed:" & mo("MaxClockSpeed") & vbCrLf
					s1 = s1 & "ExtClock:" & mo("ExtClock") & "MHz" & vbCrLf
					s1 = s1 & "Caption:" & mo("Caption") & vbCrLf
				Next mo
				s1 = s1 & vbCrLf

				Using sw As New StreamWriter(strOutFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
					sw.Write(s1)
				End Using

				'************************************************
				'メモリ取得
				'************************************************
				s1 = "■メモリ" & vbCrLf
				' Memory figures are raw byte counts converted with CStr.
				s1 = s1 & "合計物理メモリ:" & CStr(My.Computer.Info.TotalPhysicalMemory) & "バイト" & vbCrLf
				s1 = s1 & "利用可能物理メモリ:" & CStr(My.Computer.Info.AvailablePhysicalMemory) & "バイト" & vbCrLf
				s1 = s1 & "合計仮想メモリ:" & CStr(My.Computer.Info.TotalVirtualMemory) & "バイト" & vbCrLf
				s1 = s1 & "利用可能仮想メモリ:" & CStr(My.Computer.Info.AvailableVirtualMemory) & "バイト" & vbCrLf
				s1 = s1 & vbCrLf

				Using sw As New StreamWriter(strOutFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
					sw.Write(s1)
				End Using

				'************************************************
				'DISK情報取得(全てのドライブの情報)
				'************************************************
				s1 = "■ディスク" & vbCrLf

				' Drives that are not ready get only their name and "Not Ready". Reading size
				' properties on them would throw.
				For Each objDrive As IO.DriveInfo In IO.DriveInfo.GetDrives
					s1 = s1 & objDrive.Name
					If objDrive.IsReady Then
						' A second DriveInfo is built from the first letter of the name, e.g. "C"
						' from "C:\". Declaring it as Object makes its size properties late-bound,
						' which Option Strict Off allows.
						Dim objAvailableDrive As Object = New System.IO.DriveInfo(objDrive.Name.Substring(0, 1))
						s1 = s1 & vbTab & objDrive.DriveFormat & vbTab & objDrive.DriveType.ToString & vbTab & _
								objDrive.VolumeLabel & vbTab & _
								"容量:" & objAvailableDrive.TotalSize & vbTab & _
								"空き容量:" & objAvailableDrive.TotalFreeSpace & vbTab & _
								"ユーザの空き容量:" & objAvailableDrive.AvailableFreeSpace
					Else
						s1 = s1 & vbTab & "Not Ready"
					End If
					s1 = s1 & vbCrLf
				Next objDrive
				s1 = s1 & vbCrLf
				Using sw As New StreamWriter(strOutFileName, True, System.Text.Encoding.GetEncoding("shift_jis"))
					sw.Write(s1)
				End Using


				'************************************************
				'レジストリ取得
				'************************************************

				If pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_XP Then
					' The registry script is chosen by platform: getregxp.cmd for XP, getreg.cmd
					' otherwise.
					strExeFileName = Application.StartupPath & "\getregxp.cmd"
				Else
					strExeFileName = Application.StartupPath & "\getreg.cmd"
				End If

				myProcess = System.Diagnostics.Process.Start(New ProcessStartInfo(strExeFileName, ">> """ & strOutFileName & """") With {.WindowStyle = ProcessWindowStyle.Hidden})
				myProcess.WaitForExit()
				' The cursor is reset on success and in both Catch blocks, so the wait cursor does
				' not stay after a failure.
				Me.Cursor = Cursors.Default

				Application.DoEvents()
				Me.Focus()
				Application.DoEvents()

				MessageBox.Show("システム情報を取得しました。" & vbCrLf & vbCrLf & _
						"デスクトップに作成された「Xam2017システム情報」というファイルをメールに添付してお送りください。", _
						"メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Information)
			Catch ex As Exception
				Me.Cursor = Cursors.Default
				MessageBox.Show("システム情報を取得できません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		Catch ex As Exception
			Me.Cursor = Cursors.Default
			MessageBox.Show("(MenuHSystemInfo_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try
	End Sub
	'--------------------------------------------------------------------------------
	Private Sub MenuHUserRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHUserRegist.Click
		Dim fileName As String
		Try
			Try
				fileName = Application.StartupPath & "\HtmlFiles\regist.htm"
				System.Diagnostics.Process.Start(fileName)

			Catch ex As Exception
				MessageBox.Show("regist.htmが見つかりません", "エラー", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		Catch ex As Exception
			MessageBox.Show("(MenuHUserRegist_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
		End Try
	End Sub

	''' <summary>
	''' Same focus handling as MenuHSupport_Click, then opens the registration page in the default
	''' handler.
	''' </summary>
	Private Sub MenuHSoftwareRegist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHSoftwareRegist.Click
		Try
			Me.ActiveControl = txtDummy
			Application.DoEvents()
			Process.Start("https://www.vendor.example/support/reg/index.html")
		Catch ex As Exception
			MessageBox.Show("frmMenu:MenuHSoftwareRegist_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	'--------------------------------------------------------------------------------
	Private Sub MenuHUserKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHUserKey.Click
		' Set_SubjectCode runs after the user-key dialog closes, whatever the user chose. Using
		' disposes the dialog even if Set_SubjectCode throws.
		Using obj As New frmUsrRegist
			Try
				obj.ShowDialog()
				Set_SubjectCode()
			Catch ex As Exception
				MessageBox.Show("(MenuHUserKey_Click)エラー番号：" & Err.Number & vbCrLf & Err.Description, "エラー")
			End Try
		End Using
	End Sub
	Private Sub MenuHVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHVersion.Click
		Using obj As New frmVersion
			obj.ShowDialog()
		End Using
	End Sub

	''' <summary>
	''' Moves focus to the hidden txtDummy and pumps messages, the same pattern the menu handlers
	''' use inline.
	''' </summary>
	Private Sub DelFocus()
		txtDummy.Focus()
		Application.DoEvents()
	End Sub

	Private Sub btnMakeTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeTest.Click
		PlaySound("Type.wav")
		Call OpenMakeTest()
	End Sub

	''' <summary>
	''' Counts the checked tray rows, enforces the size limits, then fills pb_sTblLinkData for
	''' frmMakeTestWiz. The wizard is created before the checks, and an early exit returns without
	''' disposing it.
	''' </summary>
	Private Sub OpenMakeTest()
		Dim objMakeTestWiz As frmMakeTestWiz
		Dim objAlertMakeTestWiz As frmAlertMakeTest
		Dim ds As DataSet
		Dim dt As DataTable
		Dim iChk As Integer
		Dim iCount As Integer
		Dim i As Integer
		Dim j As Integer

		objMakeTestWiz = New frmMakeTestWiz()

		'ﾃﾞｰﾀｾｯﾄの参照
		ds = CType(dgWel.DataSource, DataSet)
		' The grid's data source is expected to be a DataSet, with the table named by
		' dgWel.DataMember.
		dt = ds.Tables(dgWel.DataMember)

		Me.ActiveControl = txtDummy
		Application.DoEvents()

		iCount = GetRecordsCount(dgWel)
		If iCount = 0 Then
			MsgBox("作成する問題をテストトレイに追加してください。", MsgBoxStyle.Exclamation, "エラー")
			Exit Sub
		End If
		'チェックボックスがONになってるレコードを数える
		iChk = 0
		For i = 0 To iCount - 1
			' Column 0 holds the check flag, the Boolean column that btnClearAll_Click creates at
			' index 0.
			If (dt.Rows(i).Item(0) = True) Then
				iChk = iChk + 1
			End If
		Next
		'１つもチェックされていない場合の処理
		If iChk = 0 Then
			MsgBox("チェックが１つもつけられていません。", MsgBoxStyle.Exclamation, "エラー")
			Exit Sub
		Else
			' Limits: 1–20 checked rows go straight on; 21–99 need confirmation in
			' frmAlertMakeTest; 100 or more are refused. So 20 rows skip the alert, 21 show it,
			' and 100 are rejected.
			If (iChk > 20) And (iChk < 100) Then
				objAlertMakeTestWiz = New frmAlertMakeTest()
				objAlertMakeTestWiz.ShowDialog()

				If Not (objAlertMakeTestWiz.IsMakeTest()) Then
					objAlertMakeTestWiz.Dispose()
					Exit Sub
				End If
				objAlertMakeTestWiz.Dispose()
			ElseIf (iChk >= 100) Then
				MsgBox("一度に100問以上のテスト作成はできません。" & vbCrLf & _
						"テスト作成の問題数を減らしてください。", MsgBoxStyle.Exclamation, "エラー")
				Exit Sub
			End If
		End If

		'テスト作成用リンクテーブル加工
		ReDim pb_sTblLinkData(iChk - 1, UBound(pb_sMappingNameTbl1) - 1)
		' Reused as the output row index. It ends equal to the checked count again.
		iChk = 0
		For i = 0 To iCount - 1
			If (dt.Rows(i).Item(LBound(pb_sMappingNameTbl1)) = True) Then
				For j = LBound(pb_sTblLinkData, 2) To UBound(pb_sTblLinkData, 2)
					' Shifted by one to skip the flag column, so output column 0 takes grid column
					' 1 and column 9 takes grid column 10. Appending "" turns a null cell into an
					' empty string.
					pb_sTblLinkData(iChk, j) = dt.Rows(i).Item(j + 1) & ""
				Next
				iChk = iChk + 1
			End If
		Next
		objMakeTestWiz.ShowDialog()
		objMakeTestWiz.Dispose()

		'Set_HistoryTreeを呼ぶとどうやっても、dgWelVerSeparator関数が再設定され、
		'作成された問題紐付けがおかしくなるため、テストを作成した際だけ
		'履歴検索の画面を更新する。
		Call SetHistoryTree()

	End Sub
	''' <summary>
	''' Does nothing when the tray is empty. Otherwise it may ask for confirmation, then replaces
	''' the grid's binding with a new empty DataSet rather than deleting rows from the old one.
	''' </summary>
	Private Sub btnClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearAll.Click
		Dim dstData2 As New DataSet("データセット２")
		Dim dtbl As DataTable
		Dim i As Integer

		If GetRecordsCount(dgWel) < 1 Then Exit Sub

		'Focusが行き場を失い、操作できないと思われるのを避けるため
		Me.ActiveControl = txtDummy
		Application.DoEvents()

		Try
			'クリック音をならす
			PlaySound("Click4.wav")

			'ダイアログ表示確認
			If strctMySubject.bShowDialogTrayClear = True Then
				Using dlg As New frmAlertTrayClear()
					dlg.ShowDialog(Me)

					'今後表示しないにチェックが入っていた場合、レジストリに値を設定する
					If dlg.IsDontCare Then
						strctMySubject.bShowDialogTrayClear = False
						SetRegValue("ShowDialogTrayClear", "0")
					End If

					If Not dlg.IsClearYes() Then
						' Leaving here still disposes the dialog through Using, and the grid keeps
						' its rows.
						Exit Sub
					End If
				End Using
			End If

			'データグリッドの初期化
			dtbl = dstData2.Tables.Add("t_Wel")
			' Rebuilds the same column names as pb_sMappingNameTbl1, with index 0 typed Boolean
			' for the check flag and the rest String. This keeps the layout OpenMakeTest reads.
			For i = LBound(pb_sMappingNameTbl1) To UBound(pb_sMappingNameTbl1)
				If (i = 0) Then
					dtbl.Columns.Add(pb_sMappingNameTbl1(i), Type.GetType("System.Boolean"))
				Else
					dtbl.Columns.Add(pb_sMappingNameTbl1(i), Type.GetType("System.String"))
				End If
			Next
			dgWel.SetDataBinding(dstData2, "t_Wel")

			'グリッドをアクティブにする
			pv_iActiveGrid = 1
			grdResultActive()
		Catch ex As Exception
			MessageBox.Show("frmMain:btnClearAll_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub


	Private Sub MenuESearchCommand_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuESearchCommand.Click
		Call ControlHistory()
	End Sub

	Private Sub MenuEPreView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEPreView.Click
		Call ControlPreview()
	End Sub

	''' <summary>
	''' Shows or hides the preview tab and updates the size button to match. ResumeLayout sits after
	''' the Try, so layout resumes even when an error is shown.
	''' </summary>
	Private Sub MenuEMaxMin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuEMaxMin.Click
		Me.SuspendLayout()
		Try
			''最大化・もとに戻す
			TabCtrPreview.Visible = Not TabCtrPreview.Visible
			ResizePreviewArea()

			With btnSizeKaniHyouji
				If TabCtrPreview.Visible = True Then
					' Image 1 and TIPS_KANIMIN go with the visible preview. Image 0 and
					' TIPS_KANIMAX go with the hidden one.
					.BackgroundImage = imgSizeKaniHyouji.Images(1)
					ToolTip1.SetToolTip(btnSizeKaniHyouji, TIPS_KANIMIN)
				Else
					.BackgroundImage = imgSizeKaniHyouji.Images(0)
					ToolTip1.SetToolTip(btnSizeKaniHyouji, TIPS_KANIMAX)
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("frmMain:MenuEMaxMin_Click：" & Err.Number & vbCrLf & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		Me.ResumeLayout()
	End Sub

	''' <summary>
	''' Blanks every preview field. The rich text box's Keyword is reset along with its Text.
	''' </summary>
	Private Sub ClearPreview()
		txtPreTitle.Text = ""
		With rtxtKaniHyouji
			.Text = ""
			.Keyword = ""
		End With
		txtNittei.Text = ""
		txtGakubu.Text = ""
		txtNanido.Text = ""
		txtKaitoHousiki.Text = ""
		txtBunrui1.Text = ""
		txtBunrui2.Text = ""
		txtBunrui3.Text = ""
		txtBunrui4.Text = ""
		txtBunrui5.Text = ""
		txtBunrui6.Text = ""
		txtBunrui7.Text = ""
		txtBunrui8.Text = ""
		txtBikou.Text = ""
		txtMemo.Text = ""
	End Sub

End Class
