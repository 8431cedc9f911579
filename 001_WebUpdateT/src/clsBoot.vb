' Starts the application: main reads Environment.OSVersion and maps the platform and major/minor
' version onto a WindowsPlatformID value in the shared pb_enumWindowsPlatformID. It then creates a
' hidden frmWebUpdate and runs the message loop on it. The platform value is set before the form
' is constructed, and any version the Select blocks do not match stays OTHER.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32

Public Class clsBoot

    ''' <summary>
    ''' STAThread gives the main thread a single-threaded apartment, which Windows Forms needs for
    ''' COM-based features such as the clipboard and common dialogs.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub main()


        Dim objWebUpdate As frmWebUpdate

        Dim objOSVersion As OperatingSystem = Environment.OSVersion

        '======================================================
        '       プラットフォームIDの作業領域を初期化
        '======================================================
        pb_enumWindowsPlatformID = WindowsPlatformID.OTHER

        '======================================================
        '       OSの種類を判定
        '======================================================
        Select Case objOSVersion.Platform
            ' The 9x family all report major 4 and differ only by minor (0, 10, 90); any other
            ' minor leaves OTHER.
            Case PlatformID.Win32Windows
                If objOSVersion.Version.Major = 4 Then
                    Select Case objOSVersion.Version.Minor

                        Case 0

                            '9x系
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_95

                        Case 10

                            '98系
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_98

                        Case 90

                            'meの場合
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_ME


                    End Select
                End If

            Case PlatformID.Win32NT
                ' In the NT family, major 4 is NT4 whatever the minor; majors 5 and 6 are split by
                ' minor below.
                If objOSVersion.Version.Major = 4 Then
                    pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_NT4
                ElseIf objOSVersion.Version.Major = 5 Then

                    Select Case objOSVersion.Version.Minor
                        Case 0
                            'w2kの場合
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_2000
                        Case 1
                            'XPの場合
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_XP
                        Case 2
                            'w2k3の場合
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_SERVER2003
                    End Select
                ElseIf objOSVersion.Version.Major = 6 Then

                    Select Case objOSVersion.Version.Minor
                        Case 0
                            'Vistaの場合
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_VISTA
                        Case 1
                            'Windows7の場合
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_7
                        ' 6.2 maps to WINDOWS_8, while 6.3 or major 10 match no case and stay
                        ' OTHER.
                        Case 2
                            pb_enumWindowsPlatformID = WindowsPlatformID.WINDOWS_8
                    End Select
                End If


        End Select

        ' Application.Run shows the form and blocks until it closes; only then do Close and the
        ' Nothing assignment run.
        objWebUpdate = New frmWebUpdate
        objWebUpdate.Visible = False

        Application.EnableVisualStyles()
        System.Windows.Forms.Application.Run(objWebUpdate)

        objWebUpdate.Close()
        objWebUpdate = Nothing

    End Sub

End Class
