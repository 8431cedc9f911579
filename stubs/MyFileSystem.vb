Option Strict Off
Option Explicit On

' Stand-in for one part of Mono's Visual Basic run-time: My.Computer.FileSystem. Mono's proxy
' (FileSystemProxy) gets CopyFile(source, destination, UIOption, UICancelOption) wrong: it calls
' CopyDirectory and throws DirectoryNotFoundException naming the source file. Compiled into both
' programs, this shadows My.Computer.FileSystem with an object holding just the members the
' programs call on it, each handed on to Microsoft.VisualBasic.FileIO.FileSystem, which does the
' work.
Namespace My

    Partial Friend Class MyComputer

        Public Shadows ReadOnly Property FileSystem As MyFileSystem
            Get
                Return New MyFileSystem()
            End Get
        End Property

    End Class

    Friend Class MyFileSystem

        Public Sub CopyFile(ByVal sourceFileName As String, ByVal destinationFileName As String, ByVal showUI As FileIO.UIOption, ByVal onUserCancel As FileIO.UICancelOption)
            Microsoft.VisualBasic.FileIO.FileSystem.CopyFile(sourceFileName, destinationFileName, showUI, onUserCancel)
        End Sub

        Public Sub DeleteFile(ByVal file As String)
            Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file)
        End Sub

        Public Sub DeleteFile(ByVal file As String, ByVal showUI As FileIO.UIOption, ByVal recycle As FileIO.RecycleOption, ByVal onUserCancel As FileIO.UICancelOption)
            Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file, showUI, recycle, onUserCancel)
        End Sub

        Public Function FileExists(ByVal file As String) As Boolean
            Return Microsoft.VisualBasic.FileIO.FileSystem.FileExists(file)
        End Function

    End Class

End Namespace
