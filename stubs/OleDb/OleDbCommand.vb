Option Strict Off
Option Explicit On

Imports Mono.Data.Sqlite

' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0): commands, positional "?"
' parameters and the data adapter, carried out by Mono.Data.Sqlite.
Namespace Global.System.Data.OleDb

    Friend Enum OleDbType
        [Integer] = 3
    End Enum

    Friend Class OleDbParameter
        Public Property Value() As Object
    End Class

    ' Jet binds parameters by position: the names are ignored.
    Friend Class OleDbParameterCollection
        Inherits Collections.Generic.List(Of OleDbParameter)

        Public Function AddWithValue(ByVal name As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter With {.Value = value}
            Add(p)
            Return p
        End Function

        ''' <summary>
        ''' The type is ignored here, unlike OleDb, whose Add(name, type) keeps the parameter's name
        ''' and sets its OleDbType; here the parameter is left with its value as Nothing, which
        ''' ToStored binds as DBNull.
        ''' </summary>
        Public Overloads Function Add(ByVal name As String, ByVal type As OleDbType) As OleDbParameter
            Return AddWithValue(name, Nothing)
        End Function
    End Class

    Friend Class OleDbCommand
        Public Property CommandText() As String
        Public Property Connection() As OleDbConnection
        Public ReadOnly Property Parameters() As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String, ByVal cn As OleDbConnection)
            CommandText = text
            Connection = cn
        End Sub

        ' The SQLite command for the translated text, its "?" bound in order to the parameters.
        Friend Function ToSqlite() As SqliteCommand
            Dim marks As Integer
            Dim cmd As New SqliteCommand(JetSql.Translate(CommandText, Connection.Db, marks), Connection.Db)
            For i As Integer = 0 To Math.Min(marks, Parameters.Count) - 1
                cmd.Parameters.AddWithValue("@p" & (i + 1), JetSql.ToStored(Parameters(i).Value))
            Next
            Return cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Using cmd As SqliteCommand = ToSqlite()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function
    End Class

    Friend Class OleDbDataAdapter
        Public Property SelectCommand() As OleDbCommand

        Public Sub New(ByVal sql As String, ByVal cn As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, cn)
        End Sub

        ' Like OleDb's, Fill opens a closed connection itself and closes it again.
        Public Function Fill(ByVal ds As DataSet, ByVal table As String) As Integer
            Dim db As SqliteConnection = SelectCommand.Connection.Db
            Dim bClosed As Boolean = db.State <> ConnectionState.Open
            If bClosed Then db.Open()
            Try
                Using cmd As SqliteCommand = SelectCommand.ToSqlite(), da As New SqliteDataAdapter(cmd)
                    Return da.Fill(ds, table)
                End Using
            Finally
                If bClosed Then db.Close()
            End Try
        End Function
    End Class

End Namespace
