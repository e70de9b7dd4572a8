''' <summary>Start, subject and forestry, period, year.</summary>
Public Class MainFormTests
    ''' <summary>
    ''' Fresh runs before each test, because each test gets a new instance.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub Start_OpensTheMainWindowWithCaptionsAndTheDictionaries()
        ' Before settings are confirmed, the confirm button is red and reads "Подтвердить", and
        ' the jobs button is off. The subject box holds 2 items and the year box 4.
        Run(Sub()
                Dim main As frmГлавная = Start()
                Assert.Equal("13-ОИП Таблица №1", main.lblNameApp.Text)
                Assert.Equal("АРМ 13-ОИП таблица 1 v.4.0 - Главная", main.Text)
                Assert.Equal(2, main.cmbox_Субъект.Items.Count)
                Assert.Equal("Подтвердить", main.btn_SaveSettings.Text)
                Assert.Equal(Drawing.Color.Red, main.btn_SaveSettings.ForeColor)
                Assert.False(main.btn_Договоры.Enabled)
                Assert.Equal(4, main.cmbox_ГодR.Items.Count)
                Assert.Empty(Shown)
            End Sub)
    End Sub

    <Fact>
    Public Sub SubjectAndForestry_ConfirmStoresThemAndLocksTheBoxes()
        Run(Sub()
                ' Only subject and forestry are confirmed. Their boxes lock, the year panel
                ' unlocks, and the button turns to "Изменить".
                Dim main As frmГлавная = Settled(periodAndYear:=False)
                Dim row As DataRow = Rows("SELECT * FROM с_Вход").Rows(0)
                Assert.Equal({"29", "01"}, {row("КодСубъектаРФ"), row("КодЛесничества")})
                Assert.False(main.cmbox_Субъект.Enabled)
                Assert.True(main.panel_0_Год.Enabled)
                Assert.Equal("Изменить", main.btn_SaveSettings.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub SubjectAndForestry_ChangeAsksThenClearsSettingsAndAllData_CancelKeepsThem()
        Run(Sub()
                Dim main As frmГлавная = Settled()
                Exec("INSERT INTO Аукционы (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер) VALUES ('2026','29','01',#3/5/2026#,'7')")
                Exec("INSERT INTO Лоты (Год, КодСубъектаРФ, Лот_Номер) VALUES ('2026','29',1)")
                Exec("INSERT INTO ВидыИспользования (Год, КодСубъектаРФ, Лот_Номер) VALUES ('2026','29',1)")
                ' Run answers Cancel, so the settings row and the auction remain.
                main.btn_SaveSettings.PerformClick()
                Assert.Equal(1, Scalar("SELECT COUNT(*) FROM с_Вход"))
                Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Аукционы"))
            End Sub, DialogResult.Cancel)
        Run(Sub()
                ' The second Run reuses the main form still open from the first. With OK, all four
                ' tables are emptied and the boxes unlock again.
                Dim main As frmГлавная = CType(Application.OpenForms("frmГлавная"), frmГлавная)
                main.btn_SaveSettings.PerformClick()
                For Each t As String In {"с_Вход", "Аукционы", "Лоты", "ВидыИспользования"}
                    Assert.Equal(0, Scalar("SELECT COUNT(*) FROM " & t))
                Next
                Assert.True(main.cmbox_Субъект.Enabled)
                Assert.Equal("Подтвердить", main.btn_SaveSettings.Text)
                Assert.False(main.btn_Договоры.Enabled)
            End Sub, DialogResult.OK)
    End Sub

    <Fact>
    Public Sub PeriodAndYear_ConfirmStoresThem_YearReadsTheCoefficients_RestartShowsThem()
        Run(Sub()
                Dim main As frmГлавная = Settled()
                Dim row As DataRow = Rows("SELECT * FROM с_Вход").Rows(0)
                Assert.Equal({"2026", "1"}, {row("Год"), row("Период")})
                ' Confirming the year reads ratio1, here 2.72, from the coefficients.
                Assert.Equal(2.72D, Параметры.ratio1)
                Assert.True(main.btn_Договоры.Enabled)
                main.Dispose()
                ' Clearing the default instance makes Start build a new main form, which has to
                ' show the stored settings: period 1 as "первое полугодие".
                Pr_6OIP_tmp.My.MyProject.Forms.frmГлавная = Nothing
                main = Start()
                Assert.Equal("Изменить", main.btn_SaveYear.Text)
                Assert.Equal("первое полугодие", main.cmbox_ПериодR.Text)
                Assert.Equal("2026", main.cmbox_ГодR.Text)
                Assert.True(main.btn_Договоры.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Period_ClearingEmptiesItAndLocksTheJobs()
        Run(Sub()
                Dim main As frmГлавная = Settled()
                ' Clearing the period stores an empty string, not Null, and disables the jobs.
                main.btn_SavePeriodR.PerformClick()
                Assert.Equal("", Scalar("SELECT Период FROM с_Вход"))
                Assert.Equal("Подтвердить", main.btn_SavePeriodR.Text)
                Assert.False(main.btn_Договоры.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Year_ClearingAsksThenWipesTheDataAndTheCoefficients()
        Run(Sub()
                Dim main As frmГлавная = Settled()
                Exec("INSERT INTO Аукционы (Год, КодСубъектаРФ, Аукцион_Номер) VALUES ('2026','29','7')")
                ' The first press answers Cancel and keeps the year. The second press answers OK,
                ' which empties the year and the auctions and resets ratio1 to 0.
                main.btn_SaveYear.PerformClick()
                Assert.Equal("2026", Scalar("SELECT Год FROM с_Вход"))
                main.btn_SaveYear.PerformClick()
            End Sub, DialogResult.Cancel, DialogResult.OK)
        Assert.Equal("", Scalar("SELECT Год FROM с_Вход"))
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Аукционы"))
        Assert.Equal(0D, Параметры.ratio1)
    End Sub
End Class
