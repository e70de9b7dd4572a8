''' <summary>
''' Jet's meaning of the SQL the program sends, as the OLE DB stand-in gives it (the settings rest on
''' these rules; the auctions, lots and checks add theirs).
''' </summary>
Public Class JetDialectTests
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so Fresh runs before every test and
    ''' each one starts from the same data.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub DeleteStar_DeletesEveryRow()
        ' Jet's "DELETE * FROM" form, with the star, has to empty the whole table. A count of 0
        ' shows that every row went, not only some of them.
        Exec("DELETE * FROM Сп_Год")
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Сп_Год"))
    End Sub

    <Fact>
    Public Sub DateLiterals_MeetStoredDatesAndDateParameters_AndReadBackAsDates()
        ' Three date forms must name the same day: a #m/d/yyyy# literal, a bound Date parameter,
        ' and the zero-padded literal in the WHERE. Read month first, all three are 5 March 2026,
        ' so the count is 2.
        Exec("INSERT INTO Аукционы (Аукцион_Номер, Аукцион_Дата) VALUES ('1', #3/5/2026#)")
        Exec("INSERT INTO Аукционы (Аукцион_Номер, Аукцион_Дата) VALUES ('2', ?)", New Date(2026, 3, 5))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Аукционы WHERE Аукцион_Дата = #03/05/2026#"))
        ' The stored value reads back as a Date equal to New Date(2026, 3, 5), not as text.
        Assert.Equal(New Date(2026, 3, 5), Scalar("SELECT Аукцион_Дата FROM Аукционы WHERE Аукцион_Номер = '1'"))
    End Sub

    <Fact>
    Public Sub OrderByInTheFirstSelectOfAUnion_SortsTheWhole()
        ' The ORDER BY sits before UNION, yet it sorts the united result. ' (Все)' begins with a
        ' space, so it comes first. The constant SELECT gives one identical row per dictionary
        ' row, and UNION keeps only one of them. That leaves 6 rows: the 5 names plus ' (Все)'.
        Dim dt As DataTable = Rows("SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества UNION SELECT '00','00',' (Все)' FROM Словарь_Лесничеств;")
        Assert.Equal(6, dt.Rows.Count)
        Assert.Equal(" (Все)", dt.Rows(0)("НаименованиеЛесничества"))
        Assert.Equal("Архангельское", dt.Rows(1)("НаименованиеЛесничества"))
    End Sub

    <Fact>
    Public Sub QuestionMarks_BindByPositionWhateverTheirNames()
        ' The ? markers bind in the order the arguments are passed, so "29" and "02" go to the
        ' first and second columns listed.
        Exec("INSERT INTO с_Вход (КодСубъектаРФ, КодЛесничества) VALUES (?, ?)", "29", "02")
        ' The UPDATE has no WHERE, so it sets every row; the table holds one row here. ItemArray
        ' follows the table's column order, which gives "29 02 2026 1".
        Exec("UPDATE с_Вход SET Год=?, Период=?;", "2026", "1")
        Assert.Equal("29 02 2026 1", String.Join(" ", Rows("SELECT * FROM с_Вход").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub ScalarWithoutARow_IsNothing_AndAMissingFileDoesNotOpen()
        ' A scalar query over an empty table yields Nothing, not DBNull.Value, which Assert.Null
        ' would reject.
        Assert.Null(Scalar("SELECT Год FROM с_Вход"))
        Параметры.strBD = Параметры.strBD & ".missing"
        ' With ".missing" appended to Параметры.strBD, opening the connection must fail. The
        ' Finally restores the path whether the assertion passes or not.
        Try
            Assert.ThrowsAny(Of Exception)(Sub() Scalar("SELECT 1"))
        Finally
            Параметры.strBD = Параметры.strBD.Replace(".missing", "")
        End Try
    End Sub

    ' The cleanup and recount behind the auctions

    Private Shared Sub Lot(les As String, lot As Integer, Optional useType As String = Nothing)
        ' Inserts a lot for year 2026, subject 29, auction 12 of 5 March 2026, with area 10. les
        ' fills both КодЛесничества and КодЛесничестваАук. When useType is given, a matching
        ' ВидыИспользования row with УстЕжОбъём 4 is added; without it the lot has no use type.
        Exec("INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, Площадь_га) VALUES ('2026','29',?,#3/5/2026#,'12',?,?,10)", les, les, lot)
        If useType IsNot Nothing Then Exec("INSERT INTO ВидыИспользования (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, УстЕжОбъём) VALUES ('2026','29',?,#3/5/2026#,'12',?,?,?,4)", les, les, lot, useType)
    End Sub

    <Fact>
    Public Sub DeleteAliasStarWithAJoin_DeletesTheRowsOfThatTableTheJoinSelects()
        Lot("01", 1, "41000000")
        Lot("01", 2)
        ' Lot 2 has no use type, so the LEFT JOIN leaves Vw.Год null for it, and only lot 2 is
        ' deleted. Lot 1 remains, and its number reads back as a Short (1S).
        Exec("DELETE Lt.* FROM Лоты As Lt LEFT JOIN ВидыИспользования As Vw ON (Lt.Лот_Номер = Vw.Лот_Номер) WHERE Vw.Год Is Null;")
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Лоты"))
        Assert.Equal(1S, Scalar("SELECT Лот_Номер FROM Лоты"))
    End Sub

    <Fact>
    Public Sub UpdateWithAJoin_SetsFromTheJoinedTableOrSubquery_OnTheRowsItMatches()
        Lot("01", 1, "41000000")
        Lot("02", 2, "41000000")
        ' The first UPDATE touches only lot 1 (forestry 01), whose area becomes its УстЕжОбъём of
        ' 4; lot 2 keeps 10. The second UPDATE takes each lot's area times 3 from the subquery and
        ' writes 4×3=12 and 10×3=30 to the use-type rows.
        Exec("UPDATE Лоты INNER JOIN ВидыИспользования ON Лоты.Лот_Номер = ВидыИспользования.Лот_Номер SET Лоты.Площадь_га = ВидыИспользования.УстЕжОбъём WHERE Лоты.КодЛесничества='01'")
        Exec("UPDATE ВидыИспользования AS V INNER JOIN (SELECT Лот_Номер, Площадь_га*3 AS П FROM Лоты) AS Upd ON V.Лот_Номер = Upd.Лот_Номер SET V.Площадь_га = Upd.П")
        Assert.Equal("4 10", String.Join(" ", Rows("SELECT Площадь_га FROM Лоты ORDER BY Лот_Номер").AsEnumerable.Select(Function(r) r(0))))
        Assert.Equal("12 30", String.Join(" ", Rows("SELECT Площадь_га FROM ВидыИспользования ORDER BY Лот_Номер").AsEnumerable.Select(Function(r) r(0))))
    End Sub

    <Fact>
    Public Sub SelectInto_CopiesTheTable_DropTableRemovesIt()
        Lot("01", 1)
        ' SELECT INTO creates a new table holding Лоты's rows. The DROP TABLE below has a trailing
        ' space, and it still has to parse.
        Exec("SELECT * INTO ЛотыВременная FROM Лоты")
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM ЛотыВременная"))
        Exec("DROP TABLE ЛотыВременная ")
        ' After the drop, the schema catalogue no longer lists the table.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM sqlite_master WHERE name='ЛотыВременная'"))
    End Sub

    <Fact>
    Public Sub Transform_GivesOneColumnPerLotNumber_FilledWhereTheAuctionHasIt()
        Lot("01", 1) : Lot("01", 3) : Lot("02", 2)
        ' The query gives one row per КодЛесничестваАук and one column per distinct Лот_Номер, in
        ' the order 1, 2, 3. A cell is empty where a forestry has no such lot. Forestry 01 holds
        ' lots 1 and 3, so its row is "01|1||3"; forestry 02 holds lot 2, giving "02||2|". DBNull
        ' turns into "" in the join.
        Dim dt As DataTable = Rows("TRANSFORM First(Лот_Номер) AS FstЛотНомер SELECT КодЛесничестваАук FROM Лоты GROUP BY КодЛесничестваАук PIVOT Лот_Номер")
        Assert.Equal({"КодЛесничестваАук", "1", "2", "3"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        Assert.Equal("01|1||3", String.Join("|", dt.Rows(0).ItemArray))
        Assert.Equal("02||2|", String.Join("|", dt.Rows(1).ItemArray))
    End Sub

    <Fact>
    Public Sub LikeDivisionAndRound_AsJetGivesThem_WithDecimalResults()
        ' Here Like takes % as its wildcard. Three dictionary codes both start with 0 and end in
        ' six zeros.
        Assert.Equal(3, Scalar("SELECT COUNT(*) FROM Сп_ВидИспользования WHERE КодВидИсп Like '%000000' AND КодВидИсп Like '0%'"))
        ' Dividing integers gives 2.5, not 2, and returns a Decimal. Likewise 1/3+0.000001 =
        ' 0.333334, which rounds to 0.33.
        Assert.Equal(2.5D, Scalar("SELECT 10 / 4"))
        Assert.Equal(0.33D, Scalar("SELECT ROUND(1/3+0.000001,2)"))
    End Sub

    ' Lots

    <Fact>
    Public Sub NumbersQuotedInTheCurrentCulture_AndTrueFalse_AreStoredAsJetStoresThem()
        ' '12,5' is stored as 12.5 only because a comma is read as the decimal separator. The text
        ' '7' becomes 7 in the numeric column, and True is stored as a Boolean.
        Exec("INSERT INTO Лоты (Лот_Номер, Площадь_га, Цена_нач_ставка_ед, Повторно) VALUES (1, '12,5', '7', True)")
        Dim lot As DataRow = Rows("SELECT Площадь_га, Цена_нач_ставка_ед, Повторно FROM Лоты").Rows(0)
        Assert.Equal(12.5D, lot(0))
        Assert.Equal(7D, lot(1))
        Assert.Equal(True, lot(2))
    End Sub

    ' The input checks and the feature replacement

    <Fact>
    Public Sub Concatenation_PlusWithTextAndAmpersand_StrTrimAndDoubleQuotedLiterals()
        ' + joins text when either side is text. Str puts a space before a positive number:
        ' Str(1.5) is " 1.5", and Str(-2) is "-2". The doubled quotes make the double-quoted
        ' literal """x""", which reads back as "x" with its quotes. Piece by piece this builds
        ' "лот 1.5 (\"x\")-2".
        Assert.Equal("лот 1.5 (""x"")-2", Scalar("SELECT 'лот'+Str(1.5)+' ('+""""""x""""""+')' & Trim(Str(-2))"))
        ' With two numbers, + adds, and the result is a Decimal.
        Assert.Equal(5D, Scalar("SELECT 2+3"))
    End Sub

    <Fact>
    Public Sub FormatAndRound_CompareWithNumbersAsNumbers_IIfAndTextThatEqualsANumber()
        ' Format returns text, yet its comparison with 2.5 and the (…)=True test must work on
        ' numbers for any row to count.
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM Коэффициенты WHERE ((2.5 < Format(КоэфНеЗаготовкаMax*2,'#,##0.00') Or 1>2)=True) AND Not (Format(1,'#;0\.00')) Is Null"))
        ' Format rounds 3.14159 to "3.14", and Str of that text adds the leading space that a
        ' positive number gets.
        Assert.Equal(" 3.14", Scalar("SELECT Str(Format(3.14159,'#,##0.00'))"))
        ' 0 & "" is the text "0", which compares equal to the number 0, so IIf picks "". The text
        ' "1" does not equal 0, so the next line gives "да".
        Assert.Equal("", Scalar("SELECT IIf(0 & """"=0,"""",""да"")"))
        Assert.Equal("да", Scalar("SELECT IIf(1 & """"=0,"""",""да"")"))
    End Sub

    <Fact>
    Public Sub BracketedDottedNamesDerivedColumnsHavingAndQualifiedSet()
        Exec("INSERT INTO Лоты (Лот_Номер, Площадь_га, КолЗаявителей, КодОсобенностей) VALUES (1, 4, 1, '02'), (3, 0, 2, '03')")
        ' In the inner query Max is 3 and Count is 2, so the HAVING passes. Since 3 > 2, the outer
        ' WHERE keeps the row and returns MxLot as the Short 3.
        Assert.Equal(3S, Scalar("SELECT [MxLot] FROM (SELECT Max(Лот_Номер) AS MxLot, Count(Лот_Номер) AS cnLot FROM Лоты HAVING Count(Лот_Номер)=2) AS M WHERE ((([MxLot]>[cnLot])=True))"))
        ' [Vw.Площадь_га] must resolve to the aliased column. Lot 3 has area 0 and adds 0; lot 1
        ' adds 8/4 = 2, so the sum is 2.
        Assert.Equal(2D, Scalar("SELECT Sum(IIf([Vw.Площадь_га]=0,0,8/Vw.Площадь_га)) FROM Лоты AS Vw"))
        ' Only lot 1 has one applicant and feature 02, so only its feature becomes 04. Lot 3, with
        ' two applicants, keeps 03.
        Exec("UPDATE Лоты SET Лоты.КодОсобенностей = '04' WHERE (((Лоты.КолЗаявителей)=1) AND ((Лоты.КодОсобенностей)='02' Or (Лоты.КодОсобенностей)='03'));")
        Assert.Equal("04 03", String.Join(" ", Rows("SELECT КодОсобенностей FROM Лоты ORDER BY Лот_Номер").AsEnumerable.Select(Function(r) r(0))))
    End Sub
End Class
