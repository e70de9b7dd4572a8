''' <summary>Jobs 1–4: start, subject and forestry, period, year.</summary>
Public Class MainFormTests
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub Start_OpensTheMainWindowWithCaptionsAndTheDictionaries()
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
End Class
