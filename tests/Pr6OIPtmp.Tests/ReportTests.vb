Imports NPOI.SS.UserModel
Imports NPOI.XSSF.UserModel

''' <summary>The output document of table 1 and the 6-ОИП summary.</summary>
Public Class ReportTests
    ''' <summary>
    ''' Dated output folder under the base directory, with unpadded month and day, so 5 March 2026
    ''' gives "2026_3_5"; the program is expected to write its files here.
    ''' </summary>
    Private ReadOnly Folder As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Выходные_документы", Now.Year & "_" & Now.Month & "_" & Now.Day)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from here.
    ''' </summary>
    Public Sub New()
        ' Fresh closes all forms, restores the shipped database, resets the settings and clears
        ' Shown.
        Fresh()
        ' Removing today's folder means any file a test reads must have been written by that same
        ' test.
        If IO.Directory.Exists(Folder) Then IO.Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Loads the whole workbook from the file and returns the named sheet; the stream is closed
    ''' once the workbook is built.
    ''' </summary>
    Private Shared Function Sheet(file As String, name As String) As ISheet
        Using fs As IO.FileStream = IO.File.OpenRead(file)
            Return New XSSFWorkbook(fs).GetSheet(name)
        End Using
    End Function

    ''' <summary>
    ''' Row and columns are one-based, as Excel shows them; the result is each cell's displayed
    ''' text, joined by "|".
    ''' </summary>
    Private Shared Function Values(sh As ISheet, row As Integer, first As Integer, last As Integer) As String
        Dim r As IRow = sh.GetRow(row - 1)
        ' For example, first 1 and last 14 read zero-based cells 0 to 13, giving 14 fields; a
        ' missing row or cell gives an empty field.
        Return String.Join("|", Enumerable.Range(first - 1, last - first + 1).Select(Function(c) New DataFormatter().FormatCellValue(r?.GetCell(c))))
    End Function

    ''' <summary>Auction 12 (5 March) with lots 1 and 2, repeated auction 14 (1 April) with lot 1, of forestry 01.</summary>
    Private Shared Sub Data()
        ' Columns are year, subject, forestry, date, auction number and a blank; dates are Access
        ' literals in month/day/year order.
        Exec("INSERT INTO Аукционы VALUES ('2026','29','01',#3/5/2026#,'12',''), ('2026','29','01',#4/1/2026#,'14','')")
        Lot("01", "12", "#3/5/2026#", 1, 10, 3, "03") : Use("01", "12", "#3/5/2026#", 1, "41000000", 10, 10, 250)
        Lot("01", "12", "#3/5/2026#", 2, 4, 2, "02") : Use("01", "12", "#3/5/2026#", 2, "41000000", 4, 4, 250)
        ' True marks this lot as being at a repeated auction, which the report shows as "да".
        Lot("01", "14", "#4/1/2026#", 1, 1, 4, "03", True) : Use("01", "14", "#4/1/2026#", 1, "01000000", 1, 15, 60)
    End Sub

    <Fact>
    Public Sub OutputDocument_FillsTheTemplateLotByLotWithTheirUseTypes()
        Data()
        ' Settled confirms subject 29, forestry 01, period 1 and year 2026 before the click.
        Run(Sub() Settled().btn_ВыходныеДокументы.PerformClick())
        Dim file As String = IO.Path.Combine(Folder, "13-ОИП_Таблица_1_1_2026_29_01.xlsx")
        Assert.Equal("Нет ошибок.", Shown(0))
        Assert.StartsWith("Файл сохранён ", Shown(1))
        Assert.EndsWith("\13-ОИП_Таблица_1_1_2026_29_01.xlsx", Shown(1))
        Dim sh As ISheet = Sheet(file, "13-ОИП_таблица 1")
        ' GetRow and GetCell are zero-based, so this is Excel cell F7, where period 1 becomes the
        ' first half-year.
        Assert.Equal("за первое полугодие 2026 года", sh.GetRow(6).GetCell(5).StringCellValue)
        Assert.Equal("Архангельская область Архангельское лесничество", sh.GetRow(9).GetCell(0).StringCellValue)
        ' A lot row carries its auction's number and date only when it is that auction's first
        ' lot, as the next lot's row shows.
        Assert.Equal("1|05.03.2026||3|1|ООО ""Лес""|заключён с победителем|За лот|10||га|250|250|250", Values(sh, 15, 1, 14))
        Assert.Equal("Рекреационная деятельность|10|10|га|250|250|250", Values(sh, 16, 8, 14))
        ' Auction 12's second lot takes row 17, and its use line takes row 18, so auction 14
        ' starts at row 19.
        Assert.Equal("|||2|2|ООО ""Лес""|заключён с участником|За лот|4||га|250|250|250", Values(sh, 17, 1, 14))
        Assert.Equal("2|01.04.2026|да|4|1", Values(sh, 19, 1, 5))
        Assert.Equal("Заготовка древесины|1|15|куб.м|60|60|60", Values(sh, 20, 8, 14))
        ' Lot rows are bold (E15) and use-type rows are not (I16).
        Assert.True(sh.Workbook.GetFontAt(sh.GetRow(14).GetCell(4).CellStyle.FontIndex).IsBold)
        Assert.False(sh.Workbook.GetFontAt(sh.GetRow(15).GetCell(8).CellStyle.FontIndex).IsBold)
    End Sub

    <Fact>
    Public Sub OutputDocument_AtSubjectLevel_ListsEveryForestry_AndAMissingTemplateIsReported()
        Data()
        Exec("INSERT INTO Аукционы VALUES ('2026','29','02',#6/1/2026#,'3','')")
        Lot("02", "3", "#6/1/2026#", 1, 5, 3, "03") : Use("02", "3", "#6/1/2026#", 1, "41000000", 5, 5, 300)
        ' A lot below its auction's highest price is not written, and no row is left for it.
        Lot("02", "3", "#6/1/2026#", 2, 5, 3, "03") : Use("02", "3", "#6/1/2026#", 2, "41000000", 5, 5, 100)
        ' Forestry "00" selects the whole subject.
        Run(Sub() Settled("00").btn_ВыходныеДокументы.PerformClick())
        Dim sh As ISheet = Sheet(IO.Path.Combine(Folder, "13-ОИП_Таблица_1_1_2026_29_00.xlsx"), "13-ОИП_таблица 1")
        Assert.Equal("Архангельская область", sh.GetRow(9).GetCell(0).StringCellValue)
        ' Forestry 01 fills rows 15 to 20 as before, so forestry 02's auction 3 begins at row 21.
        Assert.Equal("3|01.06.2026||3|1", Values(sh, 21, 1, 5))
        Assert.Equal("Рекреационная деятельность|5|5|га|300|300|300", Values(sh, 22, 8, 14))
        ' LastRowNum is zero-based, so 22 means the sheet ends at lot 1's use row, with nothing
        ' after it for lot 2.
        Assert.Equal(22, sh.LastRowNum + 1)
        Dim template As String = "Шаблоны/13-ОИП_таблица_1_шаблон.xlsx"
        ' Renaming the template hides it; Finally restores it even if Run throws, so later tests
        ' still find it.
        IO.File.Move(template, template & ".bak")
        Try
            Shown.Clear()
            ' The main form opened by Settled is still open, so it is reached through OpenForms.
            Run(Sub() CType(Application.OpenForms("frmГлавная"), frmГлавная).btn_ВыходныеДокументы.PerformClick())
        Finally
            IO.File.Move(template & ".bak", template)
        End Try
        Assert.Contains("В текущей директории не найден файл шаблона 13-ОИП_таблица_1_шаблон.xlsx", Shown)
    End Sub

    <Fact>
    Public Sub Summary6OIP_PutsTheContractsIntoTheRowsOfTheirCodes_AndTheTotals_OfTheForestryOrTheSubject()
        ' The fifth column picks the sheet ('1' Аренда, '2' ПБП) and the sixth is summed: Аренда
        ' gets 100+60=160 from two contracts.
        Exec("INSERT INTO Договоры VALUES ('29','01','Д-1',#2/1/2026#,'1',100,'a'), ('29','01','Д-2',#2/2/2026#,'1',60,'b'), ('29','01','Д-3',#2/3/2026#,'2',7,'c')")
        Exec("INSERT INTO ОбъемыЗаготовкиДревесины VALUES ('29','01','Д-1',#2/1/2026#,'01000',80,500,450)")
        Exec("INSERT INTO ОбъемыЗаготовкиНеДревесины VALUES ('29','01','Д-2',#2/2/2026#,'04000',50,40,1000,900,3)")
        ' Contracts of another forestry and of another subject stay out of forestry 01's summary.
        Exec("INSERT INTO Договоры VALUES ('29','02','Д-4',#2/4/2026#,'1',40,'d'), ('35','01','Д-5',#2/5/2026#,'1',5,'e')")
        Exec("INSERT INTO ОбъемыЗаготовкиДревесины VALUES ('29','02','Д-4',#2/4/2026#,'01000',20,100,90), ('35','01','Д-5',#2/5/2026#,'01000',1,1,1)")
        Run(Sub()
                Settled()
                L_Аналитика.L_6_ОИП_Свод()
            End Sub)
        ' The expected path swaps the base directory for the current directory and turns the slash
        ' after the output folder's name into a backslash.
        Assert.Equal("Отчёт по договору сохранён в папку " & Folder.Replace(AppDomain.CurrentDomain.BaseDirectory, IO.Directory.GetCurrentDirectory & "\").Replace("Выходные_документы/", "Выходные_документы\"), Shown.Last)
        Dim file As String = IO.Path.Combine(Folder, "Форма 6-ОИП_Свод_Архангельская область_29_01.xlsx")
        Dim lease As ISheet = Sheet(file, "Аренда")
        Assert.Equal("Архангельская область", Values(lease, 9, 3, 3))
        Assert.Equal("Заготовка древесины||10|1|100|80|500|450|х", Values(lease, 13, 1, 9))
        Assert.Equal("40|1|50|40|1000|900|3", Values(lease, 16, 3, 9))
        ' The total 3 in the last column comes from Д-2 alone.
        Assert.Equal("Всего|||2|160||||3", Values(lease, 55, 1, 9))
        Assert.Equal("Всего|||1|7||||", Values(Sheet(file, "ПБП"), 47, 1, 9))
        Run(Sub()
                ' Moves the stored settings to the subject level, then reloads them before
                ' building the summary.
                Exec("UPDATE с_Вход SET КодЛесничества='00'")
                m_Functions.m_взятьВходНастройки()
                L_Аналитика.L_6_ОИП_Свод()
            End Sub)
        lease = Sheet(IO.Path.Combine(Folder, "Форма 6-ОИП_Свод_Архангельская область_29.xlsx"), "Аренда")
        ' Forestries 01 and 02 add up (100+40=140, 80+20=100, 500+100=600, 450+90=540), while
        ' subject 35 stays out.
        Assert.Equal("Заготовка древесины||10|2|140|100|600|540|х", Values(lease, 13, 1, 9))
        ' Three Аренда contracts of subject 29: 100+60+40=200.
        Assert.Equal("Всего|||3|200||||3", Values(lease, 55, 1, 9))
    End Sub

    <Fact>
    Public Sub Summary6OIP_WithoutContracts_SaysThereIsNoData()
        Run(Sub()
                Settled()
                L_Аналитика.L_6_ОИП_Свод()
            End Sub)
        ' Exactly one message box is shown.
        Assert.Equal({"Нет данных!!!"}, Shown)
    End Sub
End Class
