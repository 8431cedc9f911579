Option Strict Off
Option Explicit On

Imports Microsoft.Win32

' Stand-in for three tools that come with the installed program, not with this code. start.sh
' puts this one program into InstallDir under their three names; it does what the calls hand it:
'   RebuildDB2.exe <flag>                 the database rebuild: removes the rebuild marker that
'                                         WebUpdateT leaves (<DatabaseDir>\Update\___$$$BootRebuild$$$___.$$$)
'                                         and starts Xam17T_S.exe of its folder again
'   XamCopyTool2.exe /RESTART:<program>   the data install: starts <program> again
'   caclssdr.exe                          the data files' access rights: says that it ran
Module XamTools

    Function Main(ByVal args() As String) As Integer
        Dim sExe As String = Reflection.Assembly.GetEntryAssembly().Location
        Dim sDir As String = IO.Path.GetDirectoryName(sExe)
        Try
            Select Case IO.Path.GetFileNameWithoutExtension(sExe).ToLower()
                Case "rebuilddb2"
                    Dim sDatabaseDir As String = Registry.GetValue("HKEY_LOCAL_MACHINE\SOFTWARE\LANRILOR\XAM2017\Earth", "DatabaseDir", "")
                    IO.File.Delete(IO.Path.Combine(sDatabaseDir, "Update", "___$$$BootRebuild$$$___.$$$"))
                    Process.Start(IO.Path.Combine(sDir, "Xam17T_S.exe"))
                Case "xamcopytool2"
                    For Each s As String In args
                        If s.StartsWith("/RESTART:", StringComparison.OrdinalIgnoreCase) Then Process.Start(s.Substring(9))
                    Next
                Case Else
                    Console.WriteLine("caclssdr: ran (data files keep their rights; there are no file ACLs here)")
            End Select
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
