''' <summary>
''' Jet's meaning of the SQL the program sends, as the OLE DB stand-in gives it (jobs 1–4 rest on
''' these rules; the later jobs add theirs).
''' </summary>
Public Class JetDialectTests
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub DeleteStar_DeletesEveryRow()
        Exec("DELETE * FROM Сп_Год")
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Сп_Год"))
    End Sub

    <Fact>
    Public Sub DateLiterals_MeetStoredDatesAndDateParameters_AndReadBackAsDates()
        Exec("INSERT INTO Аукционы (Аукцион_Номер, Аукцион_Дата) VALUES ('1', #3/5/2026#)")
        Exec("INSERT INTO Аукционы (Аукцион_Номер, Аукцион_Дата) VALUES ('2', ?)", New Date(2026, 3, 5))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Аукционы WHERE Аукцион_Дата = #03/05/2026#"))
        Assert.Equal(New Date(2026, 3, 5), Scalar("SELECT Аукцион_Дата FROM Аукционы WHERE Аукцион_Номер = '1'"))
    End Sub

    <Fact>
    Public Sub OrderByInTheFirstSelectOfAUnion_SortsTheWhole()
        Dim dt As DataTable = Rows("SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества UNION SELECT '00','00',' (Все)' FROM Словарь_Лесничеств;")
        Assert.Equal(6, dt.Rows.Count)
        Assert.Equal(" (Все)", dt.Rows(0)("НаименованиеЛесничества"))
        Assert.Equal("Архангельское", dt.Rows(1)("НаименованиеЛесничества"))
    End Sub

    <Fact>
    Public Sub QuestionMarks_BindByPositionWhateverTheirNames()
        Exec("INSERT INTO с_Вход (КодСубъектаРФ, КодЛесничества) VALUES (?, ?)", "29", "02")
        Exec("UPDATE с_Вход SET Год=?, Период=?;", "2026", "1")
        Assert.Equal("29 02 2026 1", String.Join(" ", Rows("SELECT * FROM с_Вход").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub ScalarWithoutARow_IsNothing_AndAMissingFileDoesNotOpen()
        Assert.Null(Scalar("SELECT Год FROM с_Вход"))
        Параметры.strBD = Параметры.strBD & ".missing"
        Try
            Assert.ThrowsAny(Of Exception)(Sub() Scalar("SELECT 1"))
        Finally
            Параметры.strBD = Параметры.strBD.Replace(".missing", "")
        End Try
    End Sub
End Class
