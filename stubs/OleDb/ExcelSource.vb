' STAND-IN: part of the OLE DB stand-in (see OleDbConnection.vb). Jet's Excel source: an .xls
' (BIFF8) workbook, read through NPOI, whose sheets become tables named [<sheet>$] with the header row
' as column names, so that the same SELECT as for any other table reads them.
Imports Mono.Data.Sqlite
Imports NPOI.HSSF.UserModel
Imports NPOI.SS.UserModel

Namespace Global.System.Data.OleDb

    Friend Module ExcelSource
        ''' <summary>Copies every sheet of the workbook into a table of the (in-memory) SQLite connection.</summary>
        Public Sub Load(file As String, conn As SqliteConnection)
            Dim book As IWorkbook
            Using fs As IO.FileStream = IO.File.OpenRead(file)
                book = New HSSFWorkbook(fs)
            End Using
            For s As Integer = 0 To book.NumberOfSheets - 1
                Dim sheet As ISheet = book.GetSheetAt(s)
                Dim header As IRow = sheet.GetRow(sheet.FirstRowNum)
                If header Is Nothing Then Continue For
                Dim names As New List(Of String)
                For c As Integer = 0 To header.LastCellNum - 1
                    Dim name As String = If(header.GetCell(c)?.ToString, "")
                    names.Add("[" & If(name = "", "F" & (c + 1), name) & "]")
                Next
                Exec(conn, String.Format("CREATE TABLE [{0}$] ({1})", sheet.SheetName, String.Join(", ", names)))
                For r As Integer = sheet.FirstRowNum + 1 To sheet.LastRowNum
                    Dim row As IRow = sheet.GetRow(r)
                    If row Is Nothing Then Continue For
                    Dim values As New List(Of Object)
                    For c As Integer = 0 To names.Count - 1
                        Dim cell As ICell = row.GetCell(c)
                        values.Add(If(cell Is Nothing OrElse cell.CellType = CellType.Blank, DBNull.Value,
                                      If(cell.CellType = CellType.Numeric, CObj(cell.NumericCellValue), cell.ToString)))
                    Next
                    Exec(conn, String.Format("INSERT INTO [{0}$] VALUES ({1})", sheet.SheetName, String.Join(", ", names.Select(Function(n) "?"))), values)
                Next
            Next
        End Sub

        Private Sub Exec(conn As SqliteConnection, sql As String, Optional values As List(Of Object) = Nothing)
            Using cmd As New SqliteCommand(sql, conn)
                For Each v As Object In If(values, New List(Of Object))
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Sub
    End Module

End Namespace
