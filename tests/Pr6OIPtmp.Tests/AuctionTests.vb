''' <summary>The auctions list, adding and editing an auction, deleting and merging auctions.</summary>
Public Class AuctionTests
    ''' <summary>
    ''' Each test starts from Fresh(). The row counts asserted below expect the tables to hold only
    ''' what that test inserts.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>
    ''' Opens the list through the main form that Settled returns for forestry les ("00" in the
    ''' merge and filter tests). It hands back the instance the program keeps in
    ''' GlobalVariables.frmAuk_, so the test drives the same form the program's own buttons act on.
    ''' </summary>
    Private Shared Function OpenAuctions(Optional les As String = "01") As frmАукционы
        Settled(les).btn_Договоры.PerformClick()
        Return GlobalVariables.frmAuk_
    End Function

    ''' <summary>Adds an auction through the toolbar and its input form; "" when it was saved.</summary>
    Private Shared Sub AddAuction(auk As frmАукционы, number As String, day As Date)
        ' The handler is registered before the Add click below, because that click is what shows
        ' the input form.
        [When](Of frmВводАукцион)(Sub(f)
                                      f.txtbox_Auk.Text = number
                                      f.datepicker_Auk.Value = day
                                      f.btn_Save.PerformClick()
                                      ' If Save left the form open, as it would after refusing the
                                      ' input, it is closed here. That lets the Add click return
                                      ' so the next AddAuction can run.
                                      If f.Visible Then f.Close()
                                  End Sub)
        auk.ToolStripButton_Add.PerformClick()
    End Sub

    <Fact>
    Public Sub AuctionsList_ShowsTheAuctionsWithForestryNames()
        ' One auction of forestry 01 with lot 1, so the list is expected to hold one row whose lot
        ' list reads "1".
        AuctionWithLots("01", 1)
        Run(Sub()
                Dim auk As frmАукционы = OpenAuctions()
                Assert.Equal(1, auk.dtGrid.Rows.Count)
                Dim row As DataGridViewRow = auk.dtGrid.Rows(0)
                ' The Аукционы row holds only the code 01, so the name shown here is looked up
                ' from the forestry code.
                Assert.Equal("Архангельское", row.Cells("НаименованиеЛесничества").Value)
                Assert.Equal(New Date(2026, 3, 5), row.Cells("Аукцион_Дата").Value)
                Assert.Equal("1", row.Cells("ПереченьЛотов").Value)
                ' Opening the list is expected to hide the main form.
                Assert.False(Application.OpenForms("frmГлавная").Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub AddAndEditAuction_SavesItAndSelectsIt_ItsLotsFollow()
        AuctionWithLots("01", 1)
        Run(Sub()
                Dim auk As frmАукционы = OpenAuctions()
                ' After auction 14 is added, year 2026 and forestry 01 hold two auctions.
                AddAuction(auk, "14", New Date(2026, 4, 1))
                Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Аукционы WHERE Год='2026' AND КодЛесничества='01'"))
                Assert.Equal(2, auk.dtGrid.Rows.Count)
                ' The edit handler expects the form to open on number 12, row 0's auction from
                ' AuctionWithLots. It renames that auction to 13 on 6 March 2026. It is registered
                ' before the btnEdit click that opens the form.
                [When](Of frmВводАукцион)(Sub(f)
                                              Assert.Equal("12", f.txtbox_Auk.Text)
                                              f.txtbox_Auk.Text = "13"
                                              f.datepicker_Auk.Value = New Date(2026, 3, 6)
                                              f.btn_Save.PerformClick()
                                          End Sub)
                MouseClickCell(auk.dtGrid, "btnEdit", 0)
                ' #3/6/2026# is a Jet date literal written month first, so it means 6 March 2026.
                Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Аукционы WHERE Аукцион_Номер='13' AND Аукцион_Дата=#3/6/2026#"))
                ' The edited auction is expected to be the selected row after the save.
                Assert.Equal("13", auk.dtGrid.SelectedRows(0).Cells("Аукцион_Номер").Value)
            End Sub)
        ' The lots and use types under the old key (12, 5 March) follow the renamed auction. Each
        ' table holds exactly one row, so no copy stays under the old key.
        For Each table As String In {"Лоты", "ВидыИспользования"}
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM " & table & " WHERE Аукцион_Номер='13' AND Аукцион_Дата=#3/6/2026#"))
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM " & table))
        Next
    End Sub

    <Fact>
    Public Sub AddAuction_RefusesEmptyNumberLeadingSlashAndDuplicate()
        Run(Sub()
                Dim auk As frmАукционы = OpenAuctions()
                ' The first add is saved. The three after it are refused, each with its own
                ' message in the order asserted below, so Аукционы ends with one row.
                AddAuction(auk, "12", New Date(2026, 3, 5))
                AddAuction(auk, "", New Date(2026, 3, 5))
                AddAuction(auk, "/5", New Date(2026, 3, 5))
                AddAuction(auk, "12", New Date(2026, 3, 5))
            End Sub)
        Assert.Equal(3, Shown.Count)
        Assert.Contains("Не введен номер!", Shown(0))
        Assert.Contains("Номер не может начинаться с косой черты!", Shown(1))
        Assert.Contains("Такая запись уже существует!", Shown(2))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Аукционы"))
    End Sub

    <Fact>
    Public Sub DeleteAuction_RemovesTheRowAndItsLotsAfterConfirmation()
        ' Lots 1 and 2 give two Лоты rows and two ВидыИспользования rows that the delete must also
        ' remove.
        AuctionWithLots("01", 1, 2)
        Run(Sub()
                Dim auk As frmАукционы = OpenAuctions()
                AddAuction(auk, "14", New Date(2026, 4, 1))
                ' Run is given No, then Yes. The first delete prompt is declined, so the count
                ' stays at 2; the second is confirmed. Row 0 is clicked both times, and since
                ' auction 14 is what remains, row 0 held auction 12.
                MouseClickCell(auk.dtGrid, "btnDelete", 0)
                Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Аукционы"))
                MouseClickCell(auk.dtGrid, "btnDelete", 0)
                Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Аукционы"))
                Assert.Equal("14", Scalar("SELECT Аукцион_Номер FROM Аукционы"))
                Assert.Equal(1, auk.dtGrid.Rows.Count)
            End Sub, DialogResult.No, DialogResult.Yes)
        ' Deleting auction 12 also removed its lots and their use types.
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Лоты"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM ВидыИспользования"))
    End Sub

    ''' <summary>An auction of forestry les on 5 March 2026 numbered 12, with one use type on each of its lots.</summary>
    Private Shared Sub AuctionWithLots(les As String, ParamArray lots() As Integer)
        ' A positional insert: year 2026, subject 29, forestry les, 5 March 2026 (Jet literal,
        ' month first), number 12, and an empty last column. The lot list shown later as "1" is
        ' therefore filled by the program.
        Exec("INSERT INTO Аукционы VALUES ('2026','29',?,#3/5/2026#,'12','')", les)
        For Each lot As Integer In lots
            ' КодЛесничестваАук, the forestry of the auction, equals the lot's own forestry here.
            ' The merge test expects it to become 00.
            Exec("INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, Площадь_га) VALUES ('2026','29',?,#3/5/2026#,'12',?,?,10)", les, les, lot)
            Exec("INSERT INTO ВидыИспользования (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, Площадь_га) VALUES ('2026','29',?,#3/5/2026#,'12',?,?,'41000000',10)", les, les, lot)
        Next
    End Sub

    ''' <summary>
    ''' Ticks the check column of every row. The merge button is expected to be visible once rows
    ''' are ticked, and clicking it merges them.
    ''' </summary>
    Private Shared Sub TickAllAndMerge(auk As frmАукционы)
        For i As Integer = 0 To auk.dtGrid.Rows.Count - 1
            ClickCell(auk.dtGrid, Параметры.nameColumnCheck, i)
        Next
        Assert.True(auk.tlbtn_UnionAuk.Visible)
        auk.tlbtn_UnionAuk.PerformClick()
    End Sub

    <Fact>
    Public Sub MergeAuctions_AtSubjectLevel_MakesOneJointAuctionHoldingAllLots_AcrossReopeningAndRestart()
        ' Forestries 01 and 02 each hold auction 12 on the same day, with lots 1, 2 and lots 3, 5.
        ' The lot numbers are distinct, so the merge is allowed.
        AuctionWithLots("01", 1, 2)
        AuctionWithLots("02", 3, 5)
        Run(Sub()
                Dim auk As frmАукционы = OpenAuctions("00")
                Assert.Equal(2, auk.dtGrid.Rows.Count)
                TickAllAndMerge(auk)
                Assert.Equal(1, auk.dtGrid.Rows.Count)
                ' Closing and reopening the list, then disposing the main form and clearing
                ' My.Forms' default instance, makes Start build a new main form. The last count
                ' therefore reads the merge back from the database.
                auk.btn_Close.PerformClick()
                Dim main As frmГлавная = Application.OpenForms.OfType(Of frmГлавная).Single
                main.btn_Договоры.PerformClick()
                GlobalVariables.frmAuk_.btn_Close.PerformClick()
                main.Dispose()
                Pr_6OIP_tmp.My.MyProject.Forms.frmГлавная = Nothing
                Start().btn_Договоры.PerformClick()
                Assert.Equal(1, GlobalVariables.frmAuk_.dtGrid.Rows.Count)
            End Sub)
        Assert.Empty(Shown)
        Dim merged As DataRow = Rows("SELECT * FROM Аукционы").Rows(0)
        ' The joint auction is recorded under forestry 00 with number 12. Its lot list compresses
        ' 1, 2, 3, 5 to "1-3, 5".
        Assert.Equal({"00", "12", "1-3, 5"}, {merged("КодЛесничества"), merged("Аукцион_Номер"), merged("ПереченьЛотов")})
        ' All four lots now point at auction forestry 00, while each keeps its own КодЛесничества:
        ' two stay under 02.
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM Лоты WHERE КодЛесничестваАук='00'"))
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Лоты WHERE КодЛесничестваАук='00' AND КодЛесничества='02'"))
        Assert.Equal(4, Scalar("SELECT COUNT(*) FROM ВидыИспользования WHERE КодЛесничестваАук='00'"))
    End Sub

    <Fact>
    Public Sub MergeAuctions_WithTheSameLotNumber_IsRefused()
        ' Both auctions hold lot 5, so the merge must be refused and no auction may appear under
        ' 00.
        AuctionWithLots("01", 1, 5)
        AuctionWithLots("02", 3, 5)
        Run(Sub() TickAllAndMerge(OpenAuctions("00")))
        Assert.Contains(Shown, Function(m) m.StartsWith("В объединяемых аукционах есть лоты с одинаковыми номерами"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Аукционы WHERE КодЛесничества='00'"))
    End Sub

    <Fact>
    Public Sub AuctionsList_ForestryFilterShowsThatForestrysAuctions_AlsoAfterADelete()
        AuctionWithLots("01", 1)
        AuctionWithLots("02", 1)
        ' Forestry 02 gets a second auction, 14, so filtering on 02 is expected to show two rows
        ' and hide 01's auction.
        Exec("INSERT INTO Аукционы VALUES ('2026','29','02',#4/1/2026#,'14','')")
        Lot("02", "14", "#4/1/2026#", 1, 10, 3, "03") : Use("02", "14", "#4/1/2026#", 1, "41000000", 10, 10, 250)
        Run(Sub()
                Dim auk As frmАукционы = OpenAuctions("00")
                ' The filter value is set first; the Enter press that follows applies it.
                auk.cmb_Лесничество.ComboBox.SelectedValue = "02"
                PressEnter(auk.cmb_Лесничество)
                Assert.Equal(2, auk.dtGrid.Rows.Count)
                ' After a confirmed delete, the grid still shows only 02's auctions, so the filter
                ' survives the reload.
                MouseClickCell(auk.dtGrid, "btnDelete", 0)
                Assert.Equal(1, auk.dtGrid.Rows.Count)
                Assert.Equal("02", auk.dtGrid.Rows(0).Cells("КодЛесничества").Value)
            End Sub, DialogResult.Yes)
        Assert.Equal(1, Shown.Count)
    End Sub

    <Fact>
    Public Sub Cleanup_DropsLotsWithoutUseTypesAndAuctionsWithoutLots_AndSaysHowMany_AndSumsGroupTotals()
        ' Lot 1 gets group code 06000000 (volume 5, price 0) and two codes under it, 06010000 (30,
        ' price 1) and 06020000 (20, price 2).
        AuctionWithLots("01", 1)
        Use("01", "12", "#3/5/2026#", 1, "06000000", 0, 5, 0)
        Use("01", "12", "#3/5/2026#", 1, "06010000", 0, 30, 1)
        Use("01", "12", "#3/5/2026#", 1, "06020000", 0, 20, 2)
        ' Lot 2 has no use type, so the cleanup removes it.
        Exec("INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер) VALUES ('2026','29','01',#3/5/2026#,'12','01',2)")
        ' Auction 14 has no lots, so the cleanup removes it.
        Exec("INSERT INTO Аукционы VALUES ('2026','29','01',#4/1/2026#,'14','')")
        ' Just opening the list runs the cleanup and its message.
        Run(Sub() OpenAuctions())
        Assert.Contains("Из базы удалены лоты без видов использования (всего 1)." & vbCrLf & "Из базы удалены аукционы без лотов (всего 1).", Shown)
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Аукционы"))
        Assert.Equal("1", Scalar("SELECT ПереченьЛотов FROM Аукционы"))
        ' The group row ends with the sums of the rows under it: volume 30 + 20 = 50 and price 1 +
        ' 2 = 3, in place of its own 5 and 0.
        Assert.Equal({50D, 3D}, {CDec(Scalar("SELECT УстЕжОбъём FROM ВидыИспользования WHERE КодВидИсп='06000000'")),
                                 CDec(Scalar("SELECT Цена_аукциона_ед FROM ВидыИспользования WHERE КодВидИсп='06000000'"))})
    End Sub
End Class
