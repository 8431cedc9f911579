Option Strict Off
Option Explicit On

Public Class clsBoot

    ''' <summary>
    ''' The start of Xam17T_S: sets the platform, reads the subject's settings and the user's
    ''' Windows level, passes the command line to frmMain (its Tag, where "noupdate" skips the
    ''' automatic web update) and runs it.
    ''' Holds the mutex Global\Xam2017T until frmMain closes; WebUpdateT waits on it.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub main()

        Dim objOSVersion As OperatingSystem = Environment.OSVersion
        Dim objMutex As New System.Threading.Mutex(False, "Global\Xam2017T")
        Dim objMain As frmMain
        Dim bOwned As Boolean

        '======================================================
        '       OSの種類を判定（NT系のみ。その他は OTHER）
        '======================================================
        pb_enumWindowsPlatformID = WindowsPlatformID.OTHER
        If objOSVersion.Platform = PlatformID.Win32NT Then
            Select Case objOSVersion.Version.Major * 10 + objOSVersion.Version.Minor
                Case 40 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_NT4
                Case 50 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_2000
                Case 51 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_XP
                Case 52 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_SERVER2003
                Case 60 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_VISTA
                Case 61 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_7
                Case 62 : pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_8
            End Select
        End If

        bOwned = objMutex.WaitOne(0, False)

        '教科（地学）とレジストリの設定、Windows の管理者かどうか（frmMain_Load が読む）
        Set_SubjectCode()
        strctMySubject.sUserLevelWindows = CStr(IIf(IsAdministratorsMember(), "admin", "normal"))

        Application.EnableVisualStyles()
        objMain = New frmMain
        objMain.Tag = Command()
        Try
            System.Windows.Forms.Application.Run(objMain)
        Catch ex As ObjectDisposedException When objMain.IsDisposed
            ' Load closed the main form (the rebuild asked for at start): Windows' Run ends then,
            ' Mono's goes on to show the disposed form.
        End Try

        If bOwned Then objMutex.ReleaseMutex()
        objMutex.Close()

    End Sub

End Class
