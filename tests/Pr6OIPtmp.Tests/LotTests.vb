''' <summary>The lots of an auction, adding, editing and deleting a lot.</summary>
Public Class LotTests
    ''' <summary>
    ''' A new instance is built for each test, so every test starts from Fresh's data.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>The lots form of auction 12, opened from the auctions list as a user opens it.</summary>
    Private Shared Function OpenLots() As frmЛоты
        ' The auction row is auction 12 of 5 March 2026 for forestry 01. Clicking btnAdd on the
        ' auctions list's first row opens the lots form. Single fails unless exactly one frmЛоты
        ' is open.
        Dim main As frmГлавная = Settled()
        Exec("INSERT INTO Аукционы VALUES ('2026','29','01',#3/5/2026#,'12','')")
        main.btn_Договоры.PerformClick()
        ClickCell(GlobalVariables.frmAuk_.dtGrid, "btnAdd", 0)
        Return Application.OpenForms.OfType(Of frmЛоты).Single
    End Function

    Private Shared Sub SetCell(f As frmВводЛлот, code As String, column As String, value As Decimal)
        ' The row is found by its КодВидИсп; Single fails unless exactly one row matches. The
        ' value is typed through the editing control and the edit is ended, so the form reacts as
        ' it does to typing. value.ToString follows the current culture.
        Dim row As DataGridViewRow = f.dtGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) Convert.ToString(r.Cells("КодВидИсп").Value) = code)
        f.dtGrid.CurrentCell = row.Cells(column)
        f.dtGrid.BeginEdit(True)
        f.dtGrid.EditingControl.Text = value.ToString
        f.dtGrid.EndEdit()
    End Sub

    Private Shared Function Cell(f As frmВводЛлот, code As String, column As String) As Object
        ' Returns the cell's raw value, which may be DBNull.Value.
        Return f.dtGrid.Rows.Cast(Of DataGridViewRow).Single(Function(r) Convert.ToString(r.Cells("КодВидИсп").Value) = code).Cells(column).Value
    End Function

    ''' <summary>Fills the lot form as a user does: number, area, applicants, feature, winner, per-unit prices.</summary>
    Private Shared Sub FillLot(f As frmВводЛлот, number As String, Optional applicants As String = "3", Optional feature As String = "03")
        ' Per-unit mode with area 10 and per-unit prices 200/200/250 on use type 41000000. The
        ' per-lot prices derived from these are 10×200=2000 and 10×250=2500.
        f.txtbox_NumLot.Text = number
        f.txtbox_Sqrl.Text = "10"
        f.txtbox_Z.Text = applicants
        f.cmbox_WinnerMode.SelectedValue = feature
        f.cmbox_Org.Text = "ООО ""Северный лес"""
        f.cmbox_Ed.SelectedItem = "За единицу измерения"
        SetCell(f, "41000000", "Площадь_га", 10)
        SetCell(f, "41000000", "Цена_нач_ставка_ед", 200)
        SetCell(f, "41000000", "Цена_начальная_ед", 200)
        SetCell(f, "41000000", "Цена_аукциона_ед", 250)
    End Sub

    <Fact>
    Public Sub AddLot_SavesTheLotAndItsUseType_WithPerLotPricesDerived()
        ' A use type of class 14 in the dictionary, a row that the save's area checks take apart.
        Exec("INSERT INTO Сп_ВидИспользования VALUES ('Прочие', 'Прочие виды', 'Прочие', '07140000', '050', 'га', 1, 1, NULL, NULL, NULL, NULL)")
        Run(Sub()
                Dim lots As frmЛоты = OpenLots()
                lots.btn_AddLot.PerformClick()
                Dim f As frmВводЛлот = Application.OpenForms.OfType(Of frmВводЛлот).Single
                FillLot(f, "1")
                ' A price typed into a row without volume, then taken back: the row stays unfilled.
                SetCell(f, "06010000", "Цена_нач_ставка_ед", 5)
                SetCell(f, "06010000", "Цена_нач_ставка_ед", 0)
                ' Only the area of 10 was typed, yet the volume reads 10, and the per-lot auction
                ' price is 10 × 250 = 2500.
                Assert.Equal(10D, Cell(f, "41000000", "УстЕжОбъём"))
                Assert.Equal(2500D, Cell(f, "41000000", "Цена_аукциона_лот"))
                Application.DoEvents() ' the form paints, as it does before a user can press Save
                ' A successful save hides the form rather than closing it, and the lots grid then
                ' shows the one lot.
                f.btnSave.PerformClick()
                Assert.False(f.Visible)
                Assert.Equal(1, lots.dtGrid.Rows.Count)
            End Sub)
        ' Nothing was added to Shown during the whole run.
        Assert.Empty(Shown)
        Dim lot As DataRow = Rows("SELECT * FROM Лоты").Rows(0)
        ' Повторно is stored as False because Chbx_replay was never ticked.
        Assert.Equal({"1", "10", "250", "3", "03", "ООО ""Северный лес""", "False"},
                     {lot("Лот_Номер"), lot("Площадь_га"), lot("Цена_аукциона_ед"), lot("КолЗаявителей"), lot("КодОсобенностей"), lot("Договор_Организация"), lot("Повторно")}.Select(Function(v) v.ToString))
        Dim use As DataRow = Rows("SELECT * FROM ВидыИспользования").Rows(0)
        ' The per-lot starting price is 10 × 200 = 2000.
        Assert.Equal({"41000000", "10", "2000", "2500"}, {use("КодВидИсп"), use("УстЕжОбъём"), use("Цена_начальная_лот"), use("Цена_аукциона_лот")}.Select(Function(v) v.ToString))
    End Sub

    ''' <summary>Opens the input form for a new lot from the lots form.</summary>
    Private Shared Function NewLot(lots As frmЛоты) As frmВводЛлот
        ' Forms hidden by earlier saves stay open, so only the visible frmВводЛлот is the one just
        ' opened.
        lots.btn_AddLot.PerformClick()
        Return Application.OpenForms.OfType(Of frmВводЛлот).Single(Function(f) f.Visible)
    End Function

    <Fact>
    Public Sub DetailRows_AddUpIntoTheirTotalRow_AlsoWhenEditedAgain()
        Run(Sub()
                Dim f As frmВводЛлот = NewLot(OpenLots())
                ' 06000000 is the total row of 06010000 and 06020000 here.
                f.cmbox_Ed.SelectedItem = "За единицу измерения"
                SetCell(f, "06010000", "УстЕжОбъём", 30)
                SetCell(f, "06020000", "УстЕжОбъём", 20)
                ' 30 + 20 gives a total of 50.
                Assert.Equal(50D, CDec(Cell(f, "06000000", "УстЕжОбъём")))
                ' Editing 06010000 twice replaces its share rather than adding to it: 40 + 20 =
                ' 60.
                SetCell(f, "06010000", "УстЕжОбъём", 35)
                SetCell(f, "06010000", "УстЕжОбъём", 40)
                Assert.Equal(60D, CDec(Cell(f, "06000000", "УстЕжОбъём")))
                ' The total row of a different group, 01000000, stays at 0.
                Assert.Equal(0D, CDec(Cell(f, "01000000", "УстЕжОбъём")))
            End Sub)
    End Sub

    <Fact>
    Public Sub PerLotPrices_GiveTheirPerUnitPrices()
        Run(Sub()
                Dim f As frmВводЛлот = NewLot(OpenLots())
                ' A new lot starts in per-lot mode.
                Assert.Equal("За лот", f.cmbox_Ed.SelectedItem)
                f.cmbox_WinnerMode.SelectedValue = "03"
                SetCell(f, "41000000", "Площадь_га", 8)
                SetCell(f, "41000000", "Цена_нач_ставка_лот", 1600)
                SetCell(f, "41000000", "Цена_аукциона_лот", 2000)
                ' Dividing by the area of 8: 1600 / 8 = 200 and 2000 / 8 = 250.
                Assert.Equal(200D, CDec(Cell(f, "41000000", "Цена_нач_ставка_ед")))
                Assert.Equal(250D, CDec(Cell(f, "41000000", "Цена_аукциона_ед")))
                ' The lot's area turns the lot's total prices into per-unit ones; an area of 0 leaves them.
                For Each area As String In {"8", "0"}
                    ' Moving focus away from txtbox_Sqrl after changing it lets the form react to
                    ' the new area.
                    f.txtbox_Sqrl.Focus()
                    f.txtbox_Sqrl.Text = area
                    f.txtbox_Z.Focus()
                    ' The price stays "200" for both areas: 1600 / 8 gives 200, and an area of 0
                    ' leaves the value as it was.
                    Assert.Equal("200", f.txtbox_Price11.Text)
                Next
                ' No volume: the per-unit prices are cleared.
                SetCell(f, "41000000", "Площадь_га", 0)
                ' The cleared per-unit price is DBNull.Value, not 0.
                Assert.Equal(DBNull.Value, Cell(f, "41000000", "Цена_нач_ставка_ед"))
            End Sub)
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub SaveLot_RefusesWhatItsChecksForbid()
        ' Collects, for each refused save, the message that save produced.
        Dim refused As New List(Of String)
        Run(Sub()
                Dim lots As frmЛоты = OpenLots()
                Dim f As frmВводЛлот = NewLot(lots)
                FillLot(f, "1")
                ' Lot 1 is saved valid first, so the last case, which reuses number 1, meets the
                ' duplicate check.
                f.btnSave.PerformClick()
                ' Each change breaks one rule on an otherwise valid lot 2. The cases are: no
                ' number, number 0, no area, one applicant with feature 03, an auction price of
                ' 150 below the start of 200, and 01000000 area 5 making use areas of 10 + 5
                ' exceed the lot's 10. The last case reuses number 1.
                For Each change As Action(Of frmВводЛлот) In {
                        Sub(x As frmВводЛлот) x.txtbox_NumLot.Text = "",
                        Sub(x As frmВводЛлот) x.txtbox_NumLot.Text = "0",
                        Sub(x As frmВводЛлот) x.txtbox_Sqrl.Text = "",
                        Sub(x As frmВводЛлот) x.txtbox_Z.Text = "1",
                        Sub(x As frmВводЛлот) SetCell(x, "41000000", "Цена_аукциона_ед", 150),
                        Sub(x As frmВводЛлот) SetCell(x, "01000000", "Площадь_га", 5),
                        Sub(x As frmВводЛлот) x.txtbox_NumLot.Text = "1"}
                    f = NewLot(lots)
                    FillLot(f, "2")
                    change(f)
                    ' Shown(before) is therefore the first message added by this Save. The form
                    ' stays visible and is then closed.
                    Dim before As Integer = Shown.Count
                    f.btnSave.PerformClick()
                    Assert.True(f.Visible)
                    refused.Add(Shown(before))
                    f.Close()
                Next
            End Sub)
        Assert.Contains("Не введен номер лота!", refused(0))
        Assert.Contains("Номер лота не может быть 0!", refused(1))
        Assert.Contains("Не введена общая площадь по лоту!", refused(2))
        Assert.Contains("Заявитель один, а особенность не 'заключён с единственным участником'!", refused(3))
        Assert.Contains("Цена по итогам аукциона меньше начальной цены предмета аукциона", refused(4))
        Assert.Contains("Общая площадь по лоту меньше, чем сумма площадей видов использования", refused(5))
        Assert.Contains("Такой лот уже существует!", refused(6))
        ' Only lot 1 was stored.
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Лоты"))
    End Sub

    <Fact>
    Public Sub EditLot_ShowsTheStoredLotAndSavesItBack_DeleteAndCloseRebuildTheLotList()
        Run(Sub()
                Dim lots As frmЛоты = OpenLots()
                ' Lot 2 differs from the others. It has one applicant with feature 04, area 20, a
                ' 41000000 auction price of 200, and an 01000000 row with area 10, volume 150 and
                ' prices 60. It is also marked as replayed.
                For Each n As String In {"1", "2", "3"}
                    Dim f As frmВводЛлот = NewLot(lots)
                    FillLot(f, n, If(n = "2", "1", "3"), If(n = "2", "04", "03"))
                    If n = "2" Then
                        f.txtbox_Sqrl.Text = "20"
                        SetCell(f, "41000000", "Цена_аукциона_ед", 200)
                        SetCell(f, "01000000", "Площадь_га", 10)
                        SetCell(f, "01000000", "УстЕжОбъём", 150)
                        For Each price As String In {"Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед"}
                            SetCell(f, "01000000", price, 60)
                        Next
                    End If
                    f.Chbx_replay.Checked = (n = "2")
                    f.btnSave.PerformClick()
                Next
                Assert.Equal(3, lots.dtGrid.Rows.Count)
                ' Grid row 1 holds lot 2, as the number read back shows.
                ClickCell(lots.dtGrid, "btnEdit", 1)
                Dim e As frmВводЛлот = Application.OpenForms.OfType(Of frmВводЛлот).Single(Function(x) x.Visible)
                Assert.Equal({"2", "20", "1", "04", "ООО ""Северный лес""", "За единицу измерения", "550"},
                             {e.txtbox_NumLot.Text, e.txtbox_Sqrl.Text, e.txtbox_Z.Text, e.cmbox_WinnerMode.SelectedValue, e.cmbox_Org.Text, e.cmbox_Ed.SelectedItem, e.txtbox_Price13.Text})
                Assert.True(e.Chbx_replay.Checked)
                Application.DoEvents() ' the form paints; zeros are shown blank, the stored totals stay
                Assert.Equal(200D, CDec(Cell(e, "41000000", "Цена_аукциона_ед")))
                ' 150 × 60 = 9000, so the per-lot price comes from the volume.
                Assert.Equal({150D, 9000D}, {CDec(Cell(e, "01000000", "УстЕжОбъём")), CDec(Cell(e, "01000000", "Цена_аукциона_лот"))})
                ' The use areas become 12 + 10 = 22, which no longer exceeds the lot area of 22,
                ' so the save passes. The 41000000 total becomes 12 × 200 = 2400, and 01000000
                ' keeps 9000.
                e.txtbox_Sqrl.Text = "22"
                SetCell(e, "41000000", "Площадь_га", 12)
                e.btnSave.PerformClick()
                Assert.False(e.Visible)
                Assert.Equal(22D, Scalar("SELECT Площадь_га FROM Лоты WHERE Лот_Номер=2"))
                Assert.Equal(2400D, Scalar("SELECT Цена_аукциона_лот FROM ВидыИспользования WHERE Лот_Номер=2 AND КодВидИсп='41000000'"))
                Assert.Equal(9000D, Scalar("SELECT Цена_аукциона_лот FROM ВидыИспользования WHERE Лот_Номер=2 AND КодВидИсп='01000000'"))
                ' Deleting grid row 2 removes lot 3 together with its use types. Run is given two
                ' Yes results.
                MouseClickCell(lots.dtGrid, "btnDelete", 2)
                Assert.Equal(2, lots.dtGrid.Rows.Count)
                lots.btn_Close.PerformClick()
                Assert.True(GlobalVariables.frmAuk_.Visible)
            End Sub, DialogResult.Yes, DialogResult.Yes)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Лоты WHERE Лот_Номер=3"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ВидыИспользования WHERE Лот_Номер=3"))
        ' With lot 3 gone, the auction's lot list reads "1-2".
        Assert.Equal("1-2", Scalar("SELECT ПереченьЛотов FROM Аукционы"))
    End Sub

    <Fact>
    Public Sub LotsList_ForestryFilterStaysAfterADelete()
        ' The auction is for forestry 00. After the UPDATE, all three lots, from forestries 01, 01
        ' and 02, belong to it.
        Exec("INSERT INTO Аукционы VALUES ('2026','29','00',#3/5/2026#,'12','')")
        For Each lt In {Tuple.Create("01", 1), Tuple.Create("01", 2), Tuple.Create("02", 3)}
            Lot(lt.Item1, "12", "#3/5/2026#", lt.Item2, 10, 3, "03") : Use(lt.Item1, "12", "#3/5/2026#", lt.Item2, "41000000", 10, 10, 250)
        Next
        Exec("UPDATE Лоты SET КодЛесничестваАук='00'")
        Run(Sub()
                Settled("00").btn_Договоры.PerformClick()
                ClickCell(GlobalVariables.frmAuk_.dtGrid, "btnAdd", 0)
                Dim lots As frmЛоты = Application.OpenForms.OfType(Of frmЛоты).Single
                ' Pressing Enter applies forestry 01, which leaves its 2 lots. After one is
                ' deleted, the remaining row is still from 01, so the filter held.
                lots.cmb_Лесничество.ComboBox.SelectedValue = "01"
                PressEnter(lots.cmb_Лесничество)
                Assert.Equal(2, lots.dtGrid.Rows.Count)
                MouseClickCell(lots.dtGrid, "btnDelete", 0)
                Assert.Equal({"01"}, lots.dtGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("КодЛесничества").Value))
            End Sub, DialogResult.Yes)
        ' Exactly one entry reached Shown over the run.
        Assert.Equal(1, Shown.Count)
    End Sub

    <Fact>
    Public Sub CategoryAndEmptyRowFilters_NarrowTheUseTypes_DoubleClickOpensTheLot()
        Run(Sub()
                Dim lots As frmЛоты = OpenLots()
                Dim f As frmВводЛлот = NewLot(lots)
                ' Category 06 cuts the grid down to the 06 group; "00" brings every row back.
                f.cmbox_ВидПользования.ComboBox.SelectedValue = "06"
                Assert.Equal({"06000000", "06010000", "06020000"}, f.dtGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("КодВидИсп").Value))
                f.cmbox_ВидПользования.ComboBox.SelectedValue = "00"
                FillLot(f, "1")
                ' checkbox_Empty keeps only filled rows, and FillLot filled only 41000000.
                f.checkbox_Empty.Checked = True
                Assert.Equal({"41000000"}, f.dtGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("КодВидИсп").Value))
                f.btnSave.PerformClick()
                ' The handler is set up before the double click, so it meets the form that the
                ' click opens, checks that it shows lot 1, and closes it.
                [When](Of frmВводЛлот)(Sub(e)
                                           Assert.Equal("1", e.txtbox_NumLot.Text)
                                           e.Close()
                                       End Sub)
                ClickCell(lots.dtGrid, "Лот_Номер", 0, double_:=True)
            End Sub)
    End Sub
End Class
