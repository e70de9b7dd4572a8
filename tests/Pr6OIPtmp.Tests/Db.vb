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

    ''' <summary>Runs work on a command of sql with the values bound to its "?" marks, then closes.</summary>
    Private Function WithCommand(sql As String, values() As Object, work As Func(Of Object, Object)) As Object
        Dim conn As Object = Connect()
        Try
            Dim cmd As Object = Activator.CreateInstance(Program.GetType("System.Data.OleDb.OleDbCommand"), sql, conn)
            For Each v As Object In values
                cmd.Parameters.AddWithValue("", v)
            Next
            Return work(cmd)
        Finally
            conn.Close()
        End Try
    End Function

    Public Function Scalar(sql As String, ParamArray values() As Object) As Object
        Return WithCommand(sql, values, Function(cmd) cmd.ExecuteScalar())
    End Function

    Public Sub Exec(sql As String, ParamArray values() As Object)
        WithCommand(sql, values, Function(cmd) cmd.ExecuteNonQuery())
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

    ''' <summary>A lot of subject 29, year 2026, priced per unit, entered by SQL; day is a Jet date literal.</summary>
    Public Sub Lot(les As String, auk As String, day As String, lot As Integer, area As Decimal, applicants As Integer, feature As String, Optional repeated As Boolean = False)
        Exec("INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, Площадь_га, КолЗаявителей, КодОсобенностей, ЕдЦены, Договор_Организация, Повторно) " &
             "VALUES ('2026','29',?," & day & ",?,?,?,?,?,?,'За единицу измерения','ООО ""Лес""',?)", les, auk, les, lot, area, applicants, feature, repeated)
    End Sub

    ''' <summary>A use type of that lot, with the same per-unit price in all three price columns.</summary>
    Public Sub Use(les As String, auk As String, day As String, lot As Integer, code As String, area As Decimal, volume As Decimal, price As Decimal)
        Exec("INSERT INTO ВидыИспользования (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, Площадь_га, УстЕжОбъём, " &
             "Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед) VALUES ('2026','29',?," & day & ",?,?,?,?,?,?,?,?,?)", les, auk, les, lot, code, area, volume, price, price, price)
    End Sub
End Module
