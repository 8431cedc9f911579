Option Strict Off
Option Explicit On

Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which Mono lacks: a connection
' opens the SQLite file named by the Data Source of the Jet connection string; passwords are
' ignored. The SQL passes through JetSql, which turns Jet's SQL into SQLite's.
Namespace Global.System.Data.OleDb

    Friend Class OleDbConnection
        Private _connectionString As String
        Private _db As SqliteConnection

        Shared Sub New()
            For Each t As Type In {GetType(JetLike), GetType(JetLeft), GetType(JetRight), GetType(JetMid), _
                                   GetType(JetLen), GetType(JetStr), GetType(JetCStr), GetType(JetIsNull), GetType(JetDate)}
                SqliteFunction.RegisterFunction(t)
            Next
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            _connectionString = connectionString
        End Sub

        Public Property ConnectionString() As String
            Get
                Return _connectionString
            End Get
            Set(ByVal value As String)
                Close()
                _db = Nothing
                _connectionString = value
            End Set
        End Property

        ' The SQLite connection, made on first use; a missing file is an error, as with Jet, and no
        ' file at all (Data Source empty, with a database password) fails as Jet does.
        Friend ReadOnly Property Db() As SqliteConnection
            Get
                If _db Is Nothing Then
                    Dim m As Match = Regex.Match(_connectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
                    If m.Groups(1).Value.Trim() = "" Then Throw New InvalidOperationException("No error message available, result code: DB_SEC_E_AUTH_FAILED(0x80040E4D).")
                    _db = New SqliteConnection("Data Source=" & m.Groups(1).Value.Trim().Replace("\"c, "/"c) & ";FailIfMissing=True")
                End If
                Return _db
            End Get
        End Property

        Public Sub Open()
            Db.Open()
        End Sub

        Public Sub Close()
            If _db IsNot Nothing Then _db.Close()
        End Sub

        Public Sub Dispose()
            Close()
        End Sub

        ' Only the table list (OleDbSchemaGuid.Tables) is asked for: TABLE_NAME is column 2.
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions() As Object) As DataTable
            Dim t As New DataTable("Tables")
            For Each c As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE"}
                t.Columns.Add(c)
            Next
            Using cmd As New SqliteCommand("SELECT name, upper(type) FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT GLOB 'sqlite_*' ORDER BY name", Db)
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        If restrictions(3) Is Nothing OrElse CStr(restrictions(3)) = r.GetString(1) Then
                            t.Rows.Add(DBNull.Value, DBNull.Value, r.GetString(0), r.GetString(1))
                        End If
                    End While
                End Using
            End Using
            Return t
        End Function
    End Class

    Friend NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

End Namespace
