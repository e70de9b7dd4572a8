''' <summary>The input checks and their report, and the feature replacement.</summary>
Public Class ControlTests
    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>A clean auction 12 of forestry 01 with one lot; broken adds lots that break checks 001–008.</summary>
    Private Shared Sub Data(broken As Boolean)
        ' The clean set gives lot 1 price 200. The broken set lowers that price to 50 and adds lot
        ' 2, whose use area 8 differs from the lot's 10. It also adds lot 4, so auction 12 holds 3
        ' lots but its largest number is 4. Finally it adds auction 14 of forestry 02.
        Exec("INSERT INTO Аукционы VALUES ('2026','29','01',#3/5/2026#,'12','')")
        Lot("01", "12", "#3/5/2026#", 1, 10, 3, "03") : Use("01", "12", "#3/5/2026#", 1, "41000000", 10, 10, If(broken, 50, 200))
        If Not broken Then Exit Sub
        Lot("01", "12", "#3/5/2026#", 2, 10, 3, "03") : Use("01", "12", "#3/5/2026#", 2, "41000000", 8, 8, 200)
        Lot("01", "12", "#3/5/2026#", 4, 1, 3, "03") : Use("01", "12", "#3/5/2026#", 4, "01000000", 1, 50, 100)
        Exec("INSERT INTO Аукционы VALUES ('2026','29','02',#4/1/2026#,'14','')")
        ' Each tuple is a lot number, an applicant count and a feature code: 2, 1 and 0 applicants
        ' against features 01, 02 and 03.
        For Each lt In {Tuple.Create(1, 2, "01"), Tuple.Create(2, 1, "02"), Tuple.Create(3, 0, "03")}
            Lot("02", "14", "#4/1/2026#", lt.Item1, 10, lt.Item2, lt.Item3) : Use("02", "14", "#4/1/2026#", lt.Item1, "41000000", 10, 10, 200)
        Next
    End Sub

    <Fact>
    Public Sub Control_WritesAndOpensTheErrorReport_GroupedByAuctionAndForestry()
        Data(True)
        Run(Sub() Settled().btn_Контроль.PerformClick())
        Assert.Empty(Shown)
        ' The report is read in code page 1251, the Cyrillic Windows encoding. The settings path
        ' uses backslashes, so they are swapped for slashes.
        Dim report As String() = IO.File.ReadAllLines(Параметры.file_ОшибокКонтроля.Replace("\", "/"), System.Text.Encoding.GetEncoding(1251))
        Assert.Equal({Параметры.file_ОшибокКонтроля.Replace("\", "/")}, Opened())
        Assert.Contains("Дата проверки: " & Now.ToString("dd.MM.yyyy"), report(1))
        Assert.Contains("Всего ошибок: 7", report(1))
        ' Error lines are indented twelve spaces and begin with a code 0xx. The first three
        ' characters after trimming give that code. Code 005 is absent: seven checks fail,
        ' matching "Всего ошибок: 7".
        Dim codes As String = String.Join(" ", report.Where(Function(l) l.StartsWith("            0")).Select(Function(l) l.Trim.Substring(0, 3)))
        Assert.Equal("001 002 003 004 006 007 008", codes)
        Dim text As String = String.Join(vbLf, report)
        ' Each auction heading comes before its forestry heading, and auction 12 of forestry 01
        ' comes before auction 14 of forestry 02.
        Assert.True(text.IndexOf("Аукцион 12   05.03.2026") < text.IndexOf("Архангельское лесничество"))
        Assert.True(text.IndexOf("Архангельское лесничество") < text.IndexOf("Аукцион 14   01.04.2026"))
        Assert.True(text.IndexOf("Аукцион 14   01.04.2026") < text.IndexOf("Вельское лесничество"))
        Assert.Contains("Комментарий: В лоте  1 (код строки 030)", text)
        Assert.Contains("Комментарий: Количество лотов в аукционе  3, а самый большой номер лота  4", text)
        Assert.Contains("Комментарий: В лоте  2 площадь лота  10, a площадь вида  8", text)
    End Sub

    <Fact>
    Public Sub Control_WithoutErrorsOrWithoutAuctions_SaysSo()
        ' The first run finds no auctions. The second, after Data(False), finds no errors. Neither
        ' opens a report.
        Run(Sub() Settled().btn_Контроль.PerformClick())
        Data(False)
        Run(Sub() CType(Application.OpenForms("frmГлавная"), frmГлавная).btn_Контроль.PerformClick())
        Assert.Equal({"В базе нет аукционов для контроля", "Нет ошибок."}, Shown)
        Assert.Empty(Opened())
    End Sub

    <Fact>
    Public Sub ReplaceFeature_AfterYes_GivesFeature04ToLotsWithOneApplicant()
        Data(True)
        ' Declining leaves feature 02 on the one lot with a single applicant (lot 2 of auction
        ' 14). Agreeing turns that lot, and only that lot, to 04.
        Run(Sub() m_Functions.n_ЗаменитьОсобенность(), DialogResult.No)
        Assert.Equal("02", Scalar("SELECT КодОсобенностей FROM Лоты WHERE КолЗаявителей=1"))
        Run(Sub() m_Functions.n_ЗаменитьОсобенность(), DialogResult.Yes)
        Assert.Equal("04", Scalar("SELECT КодОсобенностей FROM Лоты WHERE КолЗаявителей=1"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Лоты WHERE КодОсобенностей='04'"))
        Assert.Equal(2, Shown.Count)
    End Sub
End Class
