' STAND-IN: not Microsoft's OLE DB provider (see OleDbConnection.vb). A command translates its Jet
' SQL (JetSql.vb) and runs it on the connection's SQLite file; "?" parameters bind by position.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    ''' <summary>
    ''' Each execute call translates CommandText anew, attaches any other Access files it names as
    ''' extN for that one statement, binds Parameters in list order through JetSql.ToSqlite, and
    ''' detaches those files in Finally.
    ''' </summary>
    Public Class OleDbCommand
        Implements IDisposable

        Public Property CommandText As String = ""
        Public Property Connection As OleDbConnection
        Public Property Transaction As OleDbTransaction
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Sub New()
        End Sub

        Public Sub New(sql As String, conn As OleDbConnection)
            CommandText = sql
            Connection = conn
        End Sub

        Public Function ExecuteNonQuery() As Integer
            Return Run(Function(c) c.ExecuteNonQuery())
        End Function

        ''' <summary>The first field of the first row; Nothing when there is no row.</summary>
        Public Function ExecuteScalar() As Object
            Return Run(Function(c)
                           Using r As New OleDbDataReader(c.ExecuteReader())
                               Return If(r.Read(), r(0), Nothing)
                           End Using
                       End Function)
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return Run(Function(c) New OleDbDataReader(c.ExecuteReader()))
        End Function

        ''' <summary>
        ''' Another Access file named in the SQL is attached for this one statement.
        ''' </summary>
        Private Function Run(Of T)(work As Func(Of SqliteCommand, T)) As T
            Dim files As New List(Of String)
            Dim sql As String = JetSql.Translate(CommandText, Connection.Sqlite, files)
            For i As Integer = 0 To files.Count - 1
                Exec(String.Format("ATTACH DATABASE '{0}' AS ext{1}", files(i).Replace("'", "''"), i))
            Next
            Try
                Using c As New SqliteCommand(sql, Connection.Sqlite)
                    For Each v As Object In Parameters
                        c.Parameters.Add(New SqliteParameter() With {.Value = JetSql.ToSqlite(v)})
                    Next
                    Return work(c)
                End Using
            Finally
                For i As Integer = 0 To files.Count - 1
                    Exec("DETACH DATABASE ext" & i)
                Next
            End Try
        End Function

        Private Sub Exec(sql As String)
            Using c As New SqliteCommand(sql, Connection.Sqlite)
                c.ExecuteNonQuery()
            End Using
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Values in the order of the "?" marks; the names are only labels.</summary>
    Public Class OleDbParameterCollection
        Inherits List(Of Object)

        ''' <summary>
        ''' This stub returns the value itself and ignores the name, whereas the library's
        ''' AddWithValue returns a new OleDbParameter.
        ''' </summary>
        Public Function AddWithValue(name As String, value As Object) As Object
            Add(value)
            Return value
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Public Property SelectCommand As OleDbCommand

        Public Sub New()
        End Sub

        Public Sub New(sql As String, conn As OleDbConnection)
            SelectCommand = New OleDbCommand(sql, conn)
        End Sub

        Public Sub New(cmd As OleDbCommand)
            SelectCommand = cmd
        End Sub

        Public Function Fill(dt As DataTable) As Integer
            Dim before As Integer = dt.Rows.Count
            Using r As OleDbDataReader = SelectCommand.ExecuteReader()
                dt.Load(r)
            End Using
            Return dt.Rows.Count - before
        End Function

        Public Function Fill(ds As DataSet, name As String) As Integer
            If Not ds.Tables.Contains(name) Then ds.Tables.Add(name)
            Return Fill(ds.Tables(name))
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
