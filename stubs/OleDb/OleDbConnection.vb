' STAND-IN: not Microsoft's OLE DB provider. Microsoft Jet 4.0 and its Access files do not exist on
' this machine, so System.Data.OleDb is replaced here by a small provider that hands the program's
' SQL, translated from Jet's dialect (JetSql.vb), to SQLite through Mono.Data.Sqlite. The database
' file is a SQLite file under the Access file's name. Only the members the program calls exist.
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Implements IDisposable

        Friend Sqlite As SqliteConnection
        Private connString As String = ""

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            connString = connectionString
        End Sub

        ''' <summary>
        ''' Data Source='…' names the file; the password is ignored. An Excel source (Extended
        ''' Properties "Excel 8.0") is the workbook's sheets in memory (ExcelSource.vb).
        ''' </summary>
        Public Sub Open()
            Dim m = Text.RegularExpressions.Regex.Match(connString, "Data Source\s*=\s*('([^']*)'|([^;]*))", Text.RegularExpressions.RegexOptions.IgnoreCase)
            Dim file As String = (m.Groups(2).Value & m.Groups(3).Value).Replace("\", "/")
            If Not IO.File.Exists(file) Then Throw New IO.FileNotFoundException("Не удается найти файл '" & file & "'.")
            JetFunctions.Register()
            Dim excel As Boolean = connString.Contains("Excel")
            Sqlite = New SqliteConnection(If(excel, "Data Source=:memory:", "Data Source=" & file & ";FailIfMissing=True"))
            Sqlite.Open()
            If excel Then ExcelSource.Load(file, Sqlite)
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Dispose()
            Sqlite = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Public Function BeginTransaction(level As IsolationLevel) As OleDbTransaction
            Return New OleDbTransaction(Sqlite.BeginTransaction(IsolationLevel.ReadCommitted))
        End Function

        ''' <summary>The tables of the file, one TABLE_NAME a row.</summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            Dim dt As New DataTable("Tables")
            Using cmd As New SqliteCommand("SELECT name AS TABLE_NAME FROM sqlite_master WHERE type='table' ORDER BY name", Sqlite)
                dt.Load(cmd.ExecuteReader())
            End Using
            Return dt
        End Function
    End Class

    Public Class OleDbTransaction
        Private ReadOnly inner As SqliteTransaction

        Friend Sub New(transaction As SqliteTransaction)
            inner = transaction
        End Sub

        Public Sub Commit()
            inner.Commit()
        End Sub

        Public Sub Rollback()
            inner.Rollback()
        End Sub
    End Class

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = Guid.NewGuid()
    End Class

    Public Class OleDbCommandBuilder
    End Class

End Namespace
