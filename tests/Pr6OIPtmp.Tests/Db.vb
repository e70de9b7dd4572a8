''' <summary>
''' Runs SQL on the program's database through the program's own OleDb classes (off Windows, the
''' stand-in in stubs/OleDb), late bound, since System.Data holds classes of the same names.
''' </summary>
Public Module Db
    Private ReadOnly Program As Reflection.Assembly = GetType(frmГлавная).Assembly

    Private Function Connect() As Object
        Dim conn As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbConnection"), String.Format(Параметры.strConnBD, Параметры.strBD))
        conn.Open()
        Return conn
    End Function

    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Dim conn As Object = Connect()
        Try
            Dim cmd As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbCommand"), sql, conn)
            For Each v As Object In values
                cmd.Parameters.AddWithValue("", v)
            Next
            Return cmd.ExecuteScalar()
        Finally
            conn.Close()
        End Try
    End Function

    Public Sub Exec(sql As String, ParamArray values() As Object)
        Dim conn As Object = Connect()
        Try
            Dim cmd As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbCommand"), sql, conn)
            For Each v As Object In values
                cmd.Parameters.AddWithValue("", v)
            Next
            cmd.ExecuteNonQuery()
        Finally
            conn.Close()
        End Try
    End Sub

    Public Function Rows(sql As String) As DataTable
        Dim conn As Object = Connect()
        Try
            Dim dt As New DataTable
            Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbDataAdapter"), sql, conn).Fill(dt)
            Return dt
        Finally
            conn.Close()
        End Try
    End Function
End Module
