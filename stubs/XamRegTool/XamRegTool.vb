Option Strict Off
Option Explicit On

Imports Microsoft.Win32

' Stand-in for XamRegTool.exe, the installer's tool that both programs run (elevated on Windows)
' to write under HKEY_LOCAL_MACHINE\SOFTWARE:
'   XamRegTool <file>        the file holds Shift_JIS lines of key, name, value triples
'                            (key relative to SOFTWARE, e.g. LANRILOR\XAM2017\Earth\INFO)
'   XamRegTool del <key>     deletes SOFTWARE\LANRILOR\<key> with its subkeys
' Exit code 0 on success, 1 on failure.
Module XamRegTool

    Function Main(ByVal args() As String) As Integer
        Try
            If args.Length = 2 AndAlso args(0) = "del" Then
                Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\LANRILOR\" & args(1), False)
                Return 0
            End If
            Dim sLines() As String = IO.File.ReadAllLines(args(0), Text.Encoding.GetEncoding("Shift_JIS"))
            For i As Integer = 0 To sLines.Length - 3 Step 3
                Using key As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\" & sLines(i))
                    key.SetValue(sLines(i + 1), sLines(i + 2))
                End Using
            Next
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine(ex.Message)
            Return 1
        End Try
    End Function

End Module
