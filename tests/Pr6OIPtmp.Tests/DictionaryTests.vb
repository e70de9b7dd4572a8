Imports NPOI.HSSF.UserModel

''' <summary>The dictionary update from an .xls workbook, and the maintenance calls.</summary>
Public Class DictionaryTests
    ''' <summary>
    ''' The workbook is written beside the test binaries. The log assertion expects both its file
    ''' name and this full path.
    ''' </summary>
    Private Shared ReadOnly Book As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Словари.xls")

    Public Sub New()
        Fresh()
    End Sub

    ''' <summary>A workbook with two new subjects and, unless told otherwise, three forestries.</summary>
    Private Shared Sub Workbook(Optional withForestries As Boolean = True)
        ' The first row of each sheet holds column names and the rest hold data. Cells are split
        ' on '|' and written as text, so codes like 01 keep their leading zero.
        Dim wb As New HSSFWorkbook()
        Dim sheets As New Dictionary(Of String, String()) From {
            {"Словарь_СубъектовРФ", {"КодСубъектаРФ|НаименованиеСубъектаРФ", "10|Республика Карелия", "11|Республика Коми"}},
            {"Словарь_Лесничеств", {"КодСубъектаРФ|КодЛесничества|НаименованиеЛесничества", "10|01|Кемское", "10|02|Олонецкое", "11|01|Печорское"}}}
        For Each s In sheets
            ' Leaving out the forestry sheet makes the update fail on it, which the second test
            ' checks.
            If s.Key = "Словарь_Лесничеств" AndAlso Not withForestries Then Continue For
            Dim sheet = wb.CreateSheet(s.Key)
            For r As Integer = 0 To s.Value.Length - 1
                Dim cells As String() = s.Value(r).Split("|"c)
                Dim row = sheet.CreateRow(r)
                For c As Integer = 0 To cells.Length - 1
                    row.CreateCell(c).SetCellValue(cells(c))
                Next
            Next
        Next
        Using fs As IO.FileStream = IO.File.Create(Book)
            wb.Write(fs)
        End Using
    End Sub

    ''' <summary>Answers the program's file dialog: picks the file, or cancels with Nothing.</summary>
    Private Shared Sub ChooseFile(file As String)
        ' Handles the dialog's internal form, a non-public nested type of CommonDialog. It reaches
        ' through that form's owner field to the FileDialog and its private controls. These
        ' private field names tie the helper to the WinForms implementation in use.
        [When](GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic),
               Sub(f)
                   Dim dialog As Object = f.GetType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                   ' Nothing means the dialog is cancelled instead of answered.
                   If file Is Nothing Then
                       CType(field("cancelButton"), Button).PerformClick()
                   Else
                       CType(field("fileNameComboBox"), ComboBox).Text = file
                       CType(field("openSaveButton"), Button).PerformClick()
                   End If
               End Sub)
    End Sub

    <Fact>
    Public Sub UpdateDictionaries_ReplacesSubjectsAndForestries_LogsTheLoad_AndTheListsShowThem()
        Workbook()
        Run(Sub()
                ChooseFile(Book)
                ' The dialog handler must already be registered when m_ОбновитьСловари opens the
                ' dialog.
                m_Functions.m_ОбновитьСловари()
            End Sub)
        Assert.Equal({"Работа завершена."}, Shown)
        ' The workbook's three forestries replace the old ones, here listed sorted by name.
        Assert.Equal("Кемское Олонецкое Печорское", String.Join(" ", Rows("SELECT НаименованиеЛесничества FROM Словарь_Лесничеств ORDER BY 1").AsEnumerable.Select(Function(r) r(0))))
        Dim log As DataRow = Rows("SELECT * FROM с_Журнал_Загрузки_Словарей").Rows(0)
        ' The load log holds the file name, and in Статус the full path of the workbook.
        Assert.Equal({"Словари.xls", Book}, {log("Имя_Файла"), log("Статус")})
        Run(Sub()
                ' A newly started main form lists only the two subjects from the workbook.
                Dim main As frmГлавная = Start()
                Assert.Equal({"Республика Карелия", "Республика Коми"}, main.cmbox_Субъект.Items.Cast(Of DataRowView).Select(Function(r) r("НаименованиеСубъектаРФ")))
            End Sub)
    End Sub

    <Fact>
    Public Sub UpdateDictionaries_WithASheetMissing_ShowsTheErrorAndKeepsTheOldOnes_CancelSaysSo()
        Workbook(withForestries:=False)
        Run(Sub()
                ChooseFile(Book)
                m_Functions.m_ОбновитьСловари()
                ChooseFile(Nothing)
                m_Functions.m_ОбновитьСловари()
            End Sub)
        Assert.Equal(3, Shown.Count)
        ' The error names the missing sheet as Словарь_Лесничеств$, the form in which an Excel
        ' sheet is addressed as a table.
        Assert.Contains("Словарь_Лесничеств$", Shown(0))
        ' The failed update still ends with "Работа завершена.", and the cancelled one says the
        ' load was cancelled.
        Assert.Equal({"Работа завершена.", "Загрузка отменена."}, Shown.Skip(1))
        ' The old dictionaries stay: subjects 29 and 35 and five forestries.
        Assert.Equal(2, Scalar("SELECT COUNT(*) FROM Словарь_СубъектовРФ WHERE КодСубъектаРФ IN ('29','35')"))
        Assert.Equal(5, Scalar("SELECT COUNT(*) FROM Словарь_Лесничеств"))
    End Sub

    <Fact>
    Public Sub MaintenanceCalls_ChangeExactlyTheRowsTheyName()
        Exec("INSERT INTO с_Вход VALUES ('29','01','2026','1')")
        ' Contract 1 has no Id_LP and contract 2 has one, so only contract 1 is removed below.
        Exec("INSERT INTO Договоры (НомерДоговора, Id_LP) VALUES ('1', NULL), ('2', 'LP-2')")
        Exec("INSERT INTO АренднаяПлата (НомерДоговора, Сумма) VALUES ('1', 100)")
        ' Only year and period of the entry row change: "29 01" stays, and "2026 1" becomes "2025
        ' 2".
        m_Functions.ИзменитьПериод("2025", "2")
        Assert.Equal("29 01 2025 2", String.Join(" ", Rows("SELECT * FROM с_Вход").Rows(0).ItemArray))
        Assert.True(m_Functions.m_УдалитьДогСПустымId_LP())
        Assert.Equal("2", Scalar("SELECT НомерДоговора FROM Договоры"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Договоры"))
        Run(AddressOf m_Functions.m_ОчиститьАрендПлату)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM АренднаяПлата"))
        ' Clears с_Вход but leaves the remaining contract in Договоры.
        m_Functions.ОчиститьБазу()
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM с_Вход"))
        Assert.Equal(1, Scalar("SELECT COUNT(*) FROM Договоры"))
        Assert.Empty(Shown)
    End Sub
End Class
