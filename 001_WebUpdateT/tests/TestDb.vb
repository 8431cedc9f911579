Option Strict Off

Imports System.Reflection

' Test helper: databases made from the shipped schemas, SQL run through the program's own OleDb
' stand-in, and programs that record their start (shared by both programs' tests).
Friend Module TestDb

    ' A new database from a schema of the repository (path from the project folder), plus rows.
    Friend Function NewDb(ByVal schema As String, Optional ByVal rows As String = "") As String
        Dim sPath As String = IO.Path.GetTempFileName()
        IO.File.Delete(sPath)
        Dim sSchema As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../..", schema)
        Process.Start(New ProcessStartInfo("sqlite3", """" & sPath & """ "".read " & sSchema & """ """ & rows & """") With {.UseShellExecute = False}).WaitForExit()
        Return sPath
    End Function

    ' Runs SQL through the stand-in (its types are the program's own, hence late bound).
    Friend Function Fill(ByVal sDb As String, ByVal sql As String) As DataTable
        Dim asm As Assembly = GetType(mdlCommon).Assembly
        Dim cn As Object = Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbConnection"))
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDb & ";Persist Security Info=False"
        Dim ds As New DataSet
        Activator.CreateInstance(asm.GetType("System.Data.OleDb.OleDbDataAdapter"), sql, cn).Fill(ds, "t")
        Return ds.Tables("t")
    End Function

    ' A program at sPath that, when started, writes the arguments it got to sPath & ".args".
    Friend Sub RecordingProgram(ByVal sPath As String)
        IO.File.WriteAllText(sPath, "#!/bin/sh" & vbLf & "echo ""$@"" > ""$0.args""" & vbLf)
        Process.Start(New ProcessStartInfo("chmod", "+x """ & sPath & """") With {.UseShellExecute = False}).WaitForExit()
    End Sub

End Module
