' STAND-IN: not Microsoft's OLE DB provider (see OleDbConnection.vb). The reader hands on SQLite's
' rows; a REAL comes back as Decimal, as Jet gives numbers with a fractional part.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly inner As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            inner = reader
        End Sub

        Public Overrides Function GetValue(i As Integer) As Object
            Dim v As Object = inner.GetValue(i)
            If TypeOf v Is Double Then Return CDec(v)
            Return v
        End Function

        Public Overrides Function GetFieldType(i As Integer) As Type
            Dim t As Type = inner.GetFieldType(i)
            Return If(t Is GetType(Double), GetType(Decimal), t)
        End Function

        Default Public Overrides ReadOnly Property Item(i As Integer) As Object
            Get
                Return GetValue(i)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(inner.GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        ''' <summary>No schema table: DataTable.Load then takes the columns from GetName and GetFieldType.</summary>
        Public Overrides Function GetSchemaTable() As DataTable
            ' The real OleDbDataReader returns a DataTable here that describes each column of the
            ' result.
            Return Nothing
        End Function

        Public Overrides Function Read() As Boolean
            Return inner.Read()
        End Function
        Public Overrides Function NextResult() As Boolean
            Return inner.NextResult()
        End Function
        Public Overrides Sub Close()
            inner.Close()
        End Sub
        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return inner.HasRows
            End Get
        End Property
        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return inner.IsClosed
            End Get
        End Property
        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return inner.FieldCount
            End Get
        End Property
        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property
        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return inner.RecordsAffected
            End Get
        End Property
        Public Overrides Function GetName(i As Integer) As String
            Return inner.GetName(i)
        End Function
        Public Overrides Function GetOrdinal(name As String) As Integer
            Return inner.GetOrdinal(name)
        End Function
        Public Overrides Function GetDataTypeName(i As Integer) As String
            Return GetFieldType(i).Name
        End Function
        Public Overrides Function IsDBNull(i As Integer) As Boolean
            Return inner.IsDBNull(i)
        End Function
        ''' <summary>
        ''' This getter and the other typed getters built on GetValue convert the value with Visual
        ''' Basic's conversion functions, so GetInt32 on a fractional number rounds it. The real
        ''' OleDbDataReader does no conversion and throws InvalidCastException when the column is
        ''' not of the type asked for.
        ''' </summary>
        Public Overrides Function GetBoolean(i As Integer) As Boolean
            Return CBool(GetValue(i))
        End Function
        Public Overrides Function GetByte(i As Integer) As Byte
            Return CByte(GetValue(i))
        End Function
        Public Overrides Function GetBytes(i As Integer, offset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return inner.GetBytes(i, offset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetChar(i As Integer) As Char
            Return CChar(GetValue(i))
        End Function
        Public Overrides Function GetChars(i As Integer, offset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return inner.GetChars(i, offset, buffer, bufferOffset, length)
        End Function
        Public Overrides Function GetDateTime(i As Integer) As Date
            Return CDate(GetValue(i))
        End Function
        Public Overrides Function GetDecimal(i As Integer) As Decimal
            Return CDec(GetValue(i))
        End Function
        Public Overrides Function GetDouble(i As Integer) As Double
            Return CDbl(GetValue(i))
        End Function
        Public Overrides Function GetFloat(i As Integer) As Single
            Return CSng(GetValue(i))
        End Function
        Public Overrides Function GetGuid(i As Integer) As Guid
            Return inner.GetGuid(i)
        End Function
        Public Overrides Function GetInt16(i As Integer) As Short
            Return CShort(GetValue(i))
        End Function
        Public Overrides Function GetInt32(i As Integer) As Integer
            Return CInt(GetValue(i))
        End Function
        Public Overrides Function GetInt64(i As Integer) As Long
            Return CLng(GetValue(i))
        End Function
        Public Overrides Function GetString(i As Integer) As String
            Return CStr(GetValue(i))
        End Function
        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function
    End Class

End Namespace
