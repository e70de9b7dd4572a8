' STAND-IN: not Microsoft Excel. Excel is a host program this machine lacks, and there is no COM, so
' CreateObject("Excel.Application") makes this class (its ProgId). It opens, fills and saves real .xlsx
' workbooks through NPOI, with only the members the program's reports call, late bound as Excel's are.
Imports System.Runtime.InteropServices
Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

Namespace Excel

    <ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As New Workbooks(Me)
        Public Property ActiveWorkbook As Workbook

        Public Sub Quit()
            ActiveWorkbook = Nothing
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly app As Application

        Friend Sub New(owner As Application)
            app = owner
        End Sub

        ''' <summary>Opens the workbook and makes it the active one.</summary>
        Public Function Open(Filename As String) As Workbook
            app.ActiveWorkbook = New Workbook(Filename)
            Return app.ActiveWorkbook
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly Book As IWorkbook
        Friend ReadOnly BoldStyles As New Dictionary(Of Short, ICellStyle)

        Friend Sub New(file As String)
            Using fs As IO.FileStream = IO.File.OpenRead(file.Replace("\", "/"))
                Book = New XSSFWorkbook(fs)
            End Using
        End Sub

        ''' <summary>The sheet of that name; an error when there is none, as in Excel.</summary>
        Public Function Sheets(name As String) As Worksheet
            Dim sheet As ISheet = Book.GetSheet(name)
            If sheet Is Nothing Then Throw New ArgumentException("В книге нет листа «" & name & "».")
            Return New Worksheet(Me, sheet)
        End Function

        Public Sub SaveAs(Filename As String)
            Using fs As IO.FileStream = IO.File.Create(Filename.Replace("\", "/"))
                Book.Write(fs)
            End Using
        End Sub

        ''' <summary>Closes the workbook; the reports never keep changes in the file they opened.</summary>
        Public Sub Close(Optional SaveChanges As Boolean = False)
            Book.Close()
        End Sub
    End Class

    Public Class Worksheet
        Friend ReadOnly Owner As Workbook
        Friend ReadOnly Sheet As ISheet

        Friend Sub New(wb As Workbook, ws As ISheet)
            Owner = wb
            Sheet = ws
        End Sub

        Public Sub [Select]()
            Owner.Book.SetActiveSheet(Owner.Book.GetSheetIndex(Sheet))
        End Sub

        Public Function Cells(row As Integer, col As Integer) As Range
            Return New Range(Me, row - 1, col - 1)
        End Function

        ''' <summary>A cell by its address, such as "A15".</summary>
        Public Function Range(address As String) As Range
            Dim ref As New NPOI.SS.Util.CellReference(address)
            Return New Range(Me, ref.Row, ref.Col)
        End Function
    End Class

    ''' <summary>One cell, or with EntireRow its whole row.</summary>
    Public Class Range
        Private ReadOnly ws As Worksheet
        Private ReadOnly r As Integer
        Private ReadOnly c As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer)
            ws = sheet
            r = row
            c = col
        End Sub

        Friend Function Cell() As ICell
            Dim row As IRow = If(ws.Sheet.GetRow(r), ws.Sheet.CreateRow(r))
            Return If(row.GetCell(c), row.CreateCell(c))
        End Function

        ''' <summary>A number as Double, text as String, an empty cell as Nothing, as Excel gives them.</summary>
        Public Property Value As Object
            Get
                Dim cell As ICell = ws.Sheet.GetRow(r)?.GetCell(c)
                If cell Is Nothing Then Return Nothing
                Select Case If(cell.CellType = CellType.Formula, cell.CachedFormulaResultType, cell.CellType)
                    Case CellType.Numeric : Return cell.NumericCellValue
                    Case CellType.String : Return cell.StringCellValue
                    Case CellType.Boolean : Return cell.BooleanCellValue
                    Case Else : Return Nothing
                End Select
            End Get
            Set(v As Object)
                Dim target As ICell = Cell()
                If v Is Nothing OrElse IsDBNull(v) Then
                    target.SetCellType(CellType.Blank)
                ElseIf TypeOf v Is String Then
                    target.SetCellValue(CStr(v))
                ElseIf TypeOf v Is Boolean Then
                    target.SetCellValue(CBool(v))
                ElseIf TypeOf v Is Date Then
                    ' A date gets a date format, as Excel gives a cell that is assigned a date.
                    target.SetCellValue(CDate(v))
                    Dim style As ICellStyle = ws.Owner.Book.CreateCellStyle()
                    style.CloneStyleFrom(target.CellStyle)
                    style.DataFormat = ws.Owner.Book.CreateDataFormat().GetFormat("dd.mm.yyyy")
                    target.CellStyle = style
                Else
                    target.SetCellValue(CDbl(v))
                End If
            End Set
        End Property

        Public ReadOnly Property Font As New Font(Me)

        Public ReadOnly Property EntireRow As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>
        ''' Inserts a row above this one: Shift -4121 moves the rows below down, CopyOrigin 1 formats
        ''' the new row like the row below it.
        ''' </summary>
        Public Sub Insert(Shift As Integer, CopyOrigin As Integer)
            If r <= ws.Sheet.LastRowNum Then ws.Sheet.ShiftRows(r, ws.Sheet.LastRowNum, 1, True, False)
            Dim below As IRow = ws.Sheet.GetRow(r + 1)
            Dim row As IRow = ws.Sheet.CreateRow(r)
            If below Is Nothing Then Exit Sub
            row.Height = below.Height
            For Each cell As ICell In below.Cells
                row.CreateCell(cell.ColumnIndex).CellStyle = cell.CellStyle
            Next
        End Sub

        Public Sub [Select]()
            ws.Sheet.SetActiveCell(r, c)
        End Sub

        Friend ReadOnly Property Worksheet As Worksheet
            Get
                Return ws
            End Get
        End Property
    End Class

    Public Class Font
        Private ReadOnly range As Range

        Friend Sub New(owner As Range)
            range = owner
        End Sub

        ''' <summary>Setting Bold gives the cell its style with a bold font.</summary>
        Public WriteOnly Property Bold As Boolean
            Set(v As Boolean)
                Dim cell As ICell = range.Cell()
                Dim book As IWorkbook = range.Worksheet.Owner.Book
                Dim styles As Dictionary(Of Short, ICellStyle) = range.Worksheet.Owner.BoldStyles
                If Not styles.ContainsKey(cell.CellStyle.Index) Then
                    Dim style As ICellStyle = book.CreateCellStyle()
                    style.CloneStyleFrom(cell.CellStyle)
                    Dim f As IFont = book.CreateFont()
                    f.FontName = book.GetFontAt(cell.CellStyle.FontIndex).FontName
                    f.FontHeightInPoints = book.GetFontAt(cell.CellStyle.FontIndex).FontHeightInPoints
                    f.IsBold = v
                    style.SetFont(f)
                    styles(cell.CellStyle.Index) = style
                End If
                cell.CellStyle = styles(cell.CellStyle.Index)
            End Set
        End Property
    End Class

End Namespace
