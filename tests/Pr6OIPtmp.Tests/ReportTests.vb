Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

''' <summary>Job 13 (the output document of table 1) and job 19 (the 6-ОИП summary).</summary>
Public Class ReportTests
    Private ReadOnly Folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Выходные_документы", Now.Year & "_" & Now.Month & "_" & Now.Day)

    Public Sub New()
        Fresh()
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
    End Sub

    Private Shared Function Sheet(file As String, name As String) As ISheet
        Using fs As IO.FileStream = IO.File.OpenRead(file)
            Return New XSSFWorkbook(fs).GetSheet(name)
        End Using
    End Function

    Private Shared Function Values(sh As ISheet, row As Integer, first As Integer, last As Integer) As String
        Dim r As IRow = sh.GetRow(row - 1)
        Return String.Join("|", Enumerable.Range(first - 1, last - first + 1).Select(Function(c) New DataFormatter().FormatCellValue(r?.GetCell(c))))
    End Function

    ''' <summary>Auction 12 (5 March) with lots 1 and 2, repeated auction 14 (1 April) with lot 1, of forestry 01.</summary>
    Private Shared Sub Data()
        Exec("INSERT INTO Аукционы VALUES ('2026','29','01',#3/5/2026#,'12',''), ('2026','29','01',#4/1/2026#,'14','')")
        Lot("01", "12", "#3/5/2026#", 1, 10, 3, "03") : Use("01", "12", "#3/5/2026#", 1, "41000000", 10, 10, 250)
        Lot("01", "12", "#3/5/2026#", 2, 4, 2, "02") : Use("01", "12", "#3/5/2026#", 2, "41000000", 4, 4, 250)
        Lot("01", "14", "#4/1/2026#", 1, 1, 4, "03", True) : Use("01", "14", "#4/1/2026#", 1, "01000000", 1, 15, 60)
    End Sub

    <Fact>
    Public Sub OutputDocument_FillsTheTemplateLotByLotWithTheirUseTypes()
        Data()
        Run(Sub() Settled().btn_ВыходныеДокументы.PerformClick())
        Dim file As String = IO.Path.Combine(Folder, "13-ОИП_Таблица_1_1_2026_29_01.xlsx")
        Assert.Equal("Нет ошибок.", Shown(0))
        Assert.StartsWith("Файл сохранён ", Shown(1))
        Assert.EndsWith("\13-ОИП_Таблица_1_1_2026_29_01.xlsx", Shown(1))
        Dim sh As ISheet = Sheet(file, "13-ОИП_таблица 1")
        Assert.Equal("за первое полугодие 2026 года", sh.GetRow(6).GetCell(5).StringCellValue)
        Assert.Equal("Архангельская область Архангельское лесничество", sh.GetRow(9).GetCell(0).StringCellValue)
        Assert.Equal("1|05.03.2026||3|1|ООО ""Лес""|заключён с победителем|За лот|10||га|250|250|250", Values(sh, 15, 1, 14))
        Assert.Equal("Рекреационная деятельность|10|10|га|250|250|250", Values(sh, 16, 8, 14))
        Assert.Equal("|||2|2|ООО ""Лес""|заключён с участником|За лот|4||га|250|250|250", Values(sh, 17, 1, 14))
        Assert.Equal("2|01.04.2026|да|4|1", Values(sh, 19, 1, 5))
        Assert.Equal("Заготовка древесины|1|15|куб.м|60|60|60", Values(sh, 20, 8, 14))
        Assert.True(sh.Workbook.GetFontAt(sh.GetRow(14).GetCell(4).CellStyle.FontIndex).IsBold)
        Assert.False(sh.Workbook.GetFontAt(sh.GetRow(15).GetCell(8).CellStyle.FontIndex).IsBold)
    End Sub
End Class
