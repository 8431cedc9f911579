Option Strict Off
Option Explicit On

Imports DataGridExLib

Partial Public Class frmWebUpdate
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Set to False here; no code shown changes or reads it.
	''' </summary>
	Dim bFinished As Boolean = False
	Private webClient As New System.Net.WebClient


	'upgrade specific variables
	Dim pv_bSilentMode As Boolean = False
	Dim pv_sUpdateFile As String
	Dim pv_bIsTestMode As Boolean
	Dim pv_frmSplash As Form
	Dim pv_bSkipRecord As Boolean = False   '強制的に「前回アップデート日」を更新しない

	''' <summary>
	''' Running counts of completed and failed items, declared together as two Integer fields.
	''' </summary>
	Dim nTotalDoneCount, nTotalErrCount As Integer
	Dim pv_iProductVersion As Integer
	Dim pv_iProductRelease As Integer

	''' <summary>
	''' IIf(True, "_T", "") yields "_T" and IIf(False, "_T", "") yields "", so the name evaluates to
	''' "UpdateLog_T.mdb".
	''' </summary>
	Dim pv_sLogFillName As String = "UpdateLog" & IIf(True, "_T", "") & IIf(False, "_T", "") & ".mdb"
	Const pv_csURL_UpdMdb As String = _
	 "http://update.example/Xam####/Update/TestDoc_T/"
	Const pv_csURL_UpdMdb2010 As String = _
	 "http://update.example/Xam2010/1zb7OeAj/TestDoc_T/"
	Const pv_csURL_UpdMdb2004 As String = _
	 "http://update.example/Xam2004/Update/Aug/TestDoc_T/"
	Dim pv_sWorkDir As String

	Const pv_csDT_NoLoad As String = "NoLoad"

	'２重起動防止用Mutexオブジェクト(Silent Mode)
	Dim objMutex, objMutex_S As System.Threading.Mutex

	Public Const MSG_ERRUPDATEWEBSITE As String = _
	 "Webアップデート用のサーバーにアクセスできませんでした"

	''' <summary>
	''' Dynamic arrays of the WEB_UPDATE and UNLOAD_TAG structures; they stay Nothing until sized
	''' with ReDim.
	''' </summary>
	Dim strctWebUpdate() As WEB_UPDATE
	Dim strctUnLoadTag() As UNLOAD_TAG

	Private Const pb_csMsgTitle_01 As String = "エラー"
	Private Const pb_csMsgTitle_02 As String = "メッセージ"

	Private Const pv_csMsg_01 As String = _
	 "Xamのメニュー以外のプログラムをすべて終了してください。"

	Private Const pv_csMsg_02 As String = _
	 "アップデートできるファイルは現在ありません。"
	Private Const pv_csMsg_03 As String = _
	 "ユーザー登録が済んでいませんので、アップデートできません。"
	Private Const pv_csMsg_04 As String = _
	 "ダウンロードできるファイルがありません。"
	Private Const pv_csMsg_05 As String = _
	 "データベースファイルのアップデートに失敗しました。"


	Dim pv_iWebUpdateNum As Integer
	Dim pv_iUpdatelogNum As Integer

	Dim pv_bBootRebuildDB As Boolean
	Dim pv_bProgramUpdate As Boolean
	Dim pv_sUpdateProgramFile As String = ""
	''' <summary>
	''' Twelve column mapping names, in fixed order; any code that indexes this array by position
	''' depends on that order.
	''' </summary>
	Dim pv_sTbl1MappingName() As String = {"重要度", "ﾁｪｯｸ", "No．", "年度", "ファイル名", "内容", "URL", "連番", "更新日", "Xam年度", "VERSION", "RELEASE"}
	Dim pv_bStopFlg As Boolean
	Dim pv_iEnableFlg As Integer = 0
	Dim IsBusyBackgroundWorker2 As Boolean = True

	Private Declare Function GetSystemMenu Lib "USER32.DLL" (ByVal hWnd As IntPtr, ByVal bRevert As Integer) As IntPtr
	Private Declare Function RemoveMenu Lib "USER32.DLL" (ByVal hMenu As IntPtr, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

	''' <summary>
	''' &amp;HF060 is the Win32 system-menu Close command ID, and MF_BYCOMMAND (0) tells RemoveMenu
	''' to treat its position argument as that command ID rather than as an index.
	''' </summary>
	Private Shared SC_CLOSE As Integer = &HF060
	Private Shared MF_BYCOMMAND As Integer = &H0

	Public Sub New()
		MyBase.New()

		'このフォームは、Windows フォーム デザイナで必要です。
		InitializeComponent()
		' Reading Me.Handle forces the window handle to exist. Removing SC_CLOSE from the system
		' menu disables the title-bar close box and the menu's Close item, so the form must be
		' closed from code or its own buttons.
		Dim IPtr As IntPtr = GetSystemMenu(Me.Handle, 0)
		RemoveMenu(IPtr, SC_CLOSE, MF_BYCOMMAND)
	End Sub

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' Managed components are disposed only on an explicit Dispose call, not on the finalizer
		' path where disposing is False.
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnStop As System.Windows.Forms.Button
	Friend WithEvents btnDownLoad As System.Windows.Forms.Button
	Friend WithEvents dgWebUpdate As DataGridExLib.clsDataGridEx
	Friend WithEvents txtDummy As System.Windows.Forms.TextBox
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	Friend WithEvents btnHistory As System.Windows.Forms.Button
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents lblMessage As System.Windows.Forms.Label
	Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
	Friend WithEvents BackgroundWorker2 As System.ComponentModel.BackgroundWorker
	Friend WithEvents PanelCtrl As System.Windows.Forms.Panel

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。    
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWebUpdate))
		Me.PanelCtrl = New System.Windows.Forms.Panel()
		Me.btnHistory = New System.Windows.Forms.Button()
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
		Me.btnDownLoad = New System.Windows.Forms.Button()
		Me.btnStop = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.txtDummy = New System.Windows.Forms.TextBox()
		Me.dgWebUpdate = New DataGridExLib.clsDataGridEx()
		Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
		Me.lblMessage = New System.Windows.Forms.Label()
		Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
		Me.BackgroundWorker2 = New System.ComponentModel.BackgroundWorker()
		Me.PanelCtrl.SuspendLayout()
		CType(Me.dgWebUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'PanelCtrl
		'
		Me.PanelCtrl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.PanelCtrl.Controls.Add(Me.btnHistory)
		Me.PanelCtrl.Controls.Add(Me.ProgressBar1)
		Me.PanelCtrl.Controls.Add(Me.btnDownLoad)
		Me.PanelCtrl.Controls.Add(Me.btnStop)
		Me.PanelCtrl.Controls.Add(Me.btnClose)
		Me.PanelCtrl.Controls.Add(Me.txtDummy)
		Me.PanelCtrl.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.PanelCtrl.Location = New System.Drawing.Point(0, 342)
		Me.PanelCtrl.Name = "PanelCtrl"
		Me.PanelCtrl.Size = New System.Drawing.Size(592, 36)
		Me.PanelCtrl.TabIndex = 0
		'
		'btnHistory
		'
		Me.btnHistory.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnHistory.Enabled = False
		Me.btnHistory.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnHistory.Location = New System.Drawing.Point(308, 0)
		Me.btnHistory.Name = "btnHistory"
		Me.btnHistory.Size = New System.Drawing.Size(70, 32)
		Me.btnHistory.TabIndex = 4
		Me.btnHistory.Text = "履歴"
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(16, 9)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(272, 16)
		Me.ProgressBar1.TabIndex = 3
		'
		'btnDownLoad
		'
		Me.btnDownLoad.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnDownLoad.Enabled = False
		Me.btnDownLoad.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDownLoad.Location = New System.Drawing.Point(378, 0)
		Me.btnDownLoad.Name = "btnDownLoad"
		Me.btnDownLoad.Size = New System.Drawing.Size(70, 32)
		Me.btnDownLoad.TabIndex = 2
		Me.btnDownLoad.Text = "ダウンロード"
		'
		'btnStop
		'
		Me.btnStop.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnStop.Enabled = False
		Me.btnStop.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnStop.Location = New System.Drawing.Point(448, 0)
		Me.btnStop.Name = "btnStop"
		Me.btnStop.Size = New System.Drawing.Size(70, 32)
		Me.btnStop.TabIndex = 1
		Me.btnStop.Text = "中止"
		'
		'btnClose
		'
		Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
		Me.btnClose.Enabled = False
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(518, 0)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(70, 32)
		Me.btnClose.TabIndex = 0
		Me.btnClose.Text = "閉じる"
		'
		'txtDummy
		'
		Me.txtDummy.Dock = System.Windows.Forms.DockStyle.Left
		Me.txtDummy.Location = New System.Drawing.Point(0, 0)
		Me.txtDummy.Name = "txtDummy"
		Me.txtDummy.Size = New System.Drawing.Size(0, 19)
		Me.txtDummy.TabIndex = 2
		Me.txtDummy.Text = "TextBox1"
		'
		'dgWebUpdate
		'
		Me.dgWebUpdate.DataMember = ""
		Me.dgWebUpdate.Dock = System.Windows.Forms.DockStyle.Fill
		Me.dgWebUpdate.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.dgWebUpdate.Location = New System.Drawing.Point(0, 0)
		Me.dgWebUpdate.Name = "dgWebUpdate"
		Me.dgWebUpdate.ReadOnly = True
		Me.dgWebUpdate.Size = New System.Drawing.Size(592, 342)
		Me.dgWebUpdate.TabIndex = 1
		'
		'lblMessage
		'
		Me.lblMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblMessage.Location = New System.Drawing.Point(16, 24)
		Me.lblMessage.Name = "lblMessage"
		Me.lblMessage.Size = New System.Drawing.Size(352, 32)
		Me.lblMessage.TabIndex = 2
		Me.lblMessage.Text = vbCrLf & "アップデートの実行中です。しばらくお待ちください。"
		Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblMessage.Visible = False
		'
		'BackgroundWorker1
		'
		Me.BackgroundWorker1.WorkerSupportsCancellation = True
		'
		'frmWebUpdate
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(592, 378)
		Me.Controls.Add(Me.lblMessage)
		Me.Controls.Add(Me.dgWebUpdate)
		Me.Controls.Add(Me.PanelCtrl)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmWebUpdate"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Xam2017 Webアップデート"
		Me.PanelCtrl.ResumeLayout(False)
		Me.PanelCtrl.PerformLayout()
		CType(Me.dgWebUpdate, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	''' <summary>
	''' Runs once after the form closes. It cleans up and may record the update time, then hands
	''' control to one of two programs: the downloaded update program, or the database rebuild or
	''' the main program.
	''' </summary>
	Private Sub frmWebUpdate_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Closed
		' Initialised to True and never cleared here, so the rebuild branches below depend only on
		' pv_bBootRebuildDB.
		Dim bUpdateSuccess As Boolean = True

		Del_AllWork()
		' Runs after Del_AllWork and before any other program is started below.
		objMutex.Close()

		' Example: silent mode without auto update skips recording; interactive mode records
		' unless pv_bSkipRecord is set.
		If pb_bAutoUpdate Or (Not pv_bSilentMode And Not pv_bSkipRecord) Then
			Try
				' No time is recorded when an update program will be installed. Any recording
				' error is swallowed so the launch steps below still run.
				If Not pv_bProgramUpdate Then
					RecordWebUpdateTime()
				End If
			Catch ex As Exception
			End Try
		End If

		Dim sXamPath As String
		Dim bStartedDbcomp As Boolean
		sXamPath = ""
		bStartedDbcomp = False
		'RebuildDB 実行が必要だった場合、セーブ

		If pv_bBootRebuildDB And bUpdateSuccess Then
			Dim fs As IO.FileStream = Nothing
				Try
					Dim sResumeFile As String
					' Builds the flag file path under the database directory's Update folder, with
					' whatever IsAppendSeparator returns placed between the directory and
					' "Update\".
					sResumeFile = strctMySubject.sDatabaseDir & IsAppendSeparator(strctMySubject.sDatabaseDir) & _
					 "Update\" & "___$$$BootRebuild$$$___.$$$"
					' File.Create creates the file, or truncates an existing one, and nothing is
					' written to it, so the file is left empty.
					fs = IO.File.Create(sResumeFile)

					'ファイルにアクセスコントロールリストを書込む

					Dim fs_secure As System.Security.AccessControl.FileSecurity

					fs_secure = IO.File.GetAccessControl(sResumeFile)

					'現在のユーザーの FileSystemAccessRuleを作成
					Dim fs_Access As _
					System.Security.AccessControl.FileSystemAccessRule
					fs_Access = New System.Security.AccessControl.FileSystemAccessRule( _
					   System.Environment.UserDomainName & "\" & System.Environment.UserName, _
					   System.Security.AccessControl.FileSystemRights.FullControl, _
					   System.Security.AccessControl.AccessControlType.Allow)

					'ファイルのセキュリティー設定に追加
					fs_secure.AddAccessRule(fs_Access)

					'ファイル セキュリティー設定を適用
					IO.File.SetAccessControl(sResumeFile, fs_secure)
				Catch ex As PlatformNotSupportedException
					' File ACLs exist only on Windows; elsewhere the flag file keeps its default rights.
				Finally
					' Closing in Finally releases the handle that File.Create opened, including
					' after a PlatformNotSupportedException.
					If fs IsNot Nothing Then fs.Close()
				End Try
		End If

		If pv_bProgramUpdate Then
			MessageBox.Show("更新プログラムが見つかりました。" & vbCrLf & _
			 "自動的にインストールします。" & vbCrLf & vbCrLf & _
			 "更新プログラムのインストール途中で[キャンセル]された場合は、" & vbCrLf & _
			 "改めて「" & pv_sUpdateProgramFile & "」を実行してください。", _
			 pb_csMsgTitle_02, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Try
				Try
					Dim fs_secure As System.Security.AccessControl.FileSecurity

					' The current user is granted full control of the downloaded program before it
					' is started.
					fs_secure = IO.File.GetAccessControl(pv_sUpdateProgramFile)

					'現在のユーザーの FileSystemAccessRuleを作成
					Dim fs_Access As _
					System.Security.AccessControl.FileSystemAccessRule
					fs_Access = New System.Security.AccessControl.FileSystemAccessRule( _
					   System.Environment.UserDomainName & "\" & System.Environment.UserName, _
					   System.Security.AccessControl.FileSystemRights.FullControl, _
					   System.Security.AccessControl.AccessControlType.Allow)

					'ファイルのセキュリティー設定に追加
					fs_secure.AddAccessRule(fs_Access)

					'ファイル セキュリティー設定を適用
					IO.File.SetAccessControl(pv_sUpdateProgramFile, fs_secure)
				Catch ex As PlatformNotSupportedException
					' File ACLs exist only on Windows; elsewhere the program keeps its default rights.
				End Try
				' Any failure here, such as a missing file or an ACL error other than
				' PlatformNotSupportedException, goes to the message box below instead of escaping
				' the handler.
				Process.Start(pv_sUpdateProgramFile)
			Catch ex As Exception
				MessageBox.Show("更新プログラムが起動できません", _
				 pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			End Try
		Else

			' Example: a rebuild is needed and the user answers No, so bStartedDbcomp stays False
			' and no program is launched.
			If pv_bBootRebuildDB And bUpdateSuccess Then
				If DialogResult.Yes = MessageBox.Show( _
				  "ここでデータベース再構築を行いますか？", _
				   "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) Then

					Try
						sXamPath = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "RebuildDB2.exe"
						Diagnostics.Process.Start(sXamPath, "Ns5IkUasd42tReT")
					Catch eX As Exception
						MessageBox.Show( _
						 "データベース再構築プログラムが見つかりません", _
						 pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						' If the rebuild program cannot start, control falls through to
						' relaunching the main program.
						bStartedDbcomp = True
					End Try
				End If
			Else
				' No rebuild is needed, so the main program is restarted directly.
				bStartedDbcomp = True
			End If

			If bStartedDbcomp Then
				Try
					sXamPath = strctMySubject.sInitInstallDir & IsAppendSeparator(strctMySubject.sInitInstallDir) & "Xam17T_S.exe"
					' The "noupdate" argument is passed to the relaunched program unchanged.
					Diagnostics.Process.Start(sXamPath, "noupdate")
				Catch eX As Exception
					MessageBox.Show("Xam2017が起動できません", _
					 pb_csMsgTitle_01, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				End Try
			End If
		End If
	End Sub

End Class
