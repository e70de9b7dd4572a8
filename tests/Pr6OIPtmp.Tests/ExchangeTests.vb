Imports System.IO.Compression

''' <summary>Export, import, the folder buttons and closing.</summary>
Public Class ExchangeTests
    Private Shared ReadOnly Here As String = AppDomain.CurrentDomain.BaseDirectory
    Private Shared ReadOnly Archives As String = Path.Combine(Here, "АрхивыДляПересылки")
    Private Shared ReadOnly Upload As String = Path.Combine(Here, "Загрузка")

    Public Sub New()
        Fresh()
        ' Each test starts with no archive folder and an empty Загрузка, so GetFiles and Single
        ' below see only this test's files.
        For Each folder As String In {Archives, Upload}
            If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Next
        Directory.CreateDirectory(Upload)
    End Sub

    ''' <summary>Forestry les enters auction 12 with one lot and exports; its .dat.zip is unpacked into Загрузка.</summary>
    Private Shared Sub ExportFromForestry(les As String)
        ' Fresh resets the database, so each exported file holds one forestry's auction only.
        Fresh()
        Run(Sub()
                Dim main As frmГлавная = Settled(les)
                Exec("INSERT INTO Аукционы VALUES ('2026','29',?,#3/5/2026#,'12','')", les)
                Lot(les, "12", "#3/5/2026#", 1, 10, 3, "03") : Use(les, "12", "#3/5/2026#", 1, "41000000", 10, 10, 250)
                main.btn_Экспорт.PerformClick()
            End Sub)
        For Each zip As String In Directory.GetFiles(Archives, "*.dat.zip")
            ' The .dat.zip holds a gzip stream of the database, so GZipStream unpacks it. The copy
            ' keeps the .dat name and lands in Загрузка, where import looks.
            Using src As New GZipStream(File.OpenRead(zip), CompressionMode.Decompress), dst As FileStream = File.Create(Path.Combine(Upload, Path.GetFileName(zip).Replace(".zip", "")))
                src.CopyTo(dst)
            End Using
            ' Deleting the archive keeps the next export's loop from unpacking it again.
            File.Delete(zip)
        Next
    End Sub

    ''' <summary>
    ''' The handler catches the import form that the main button opens, presses its import button
    ''' and closes it. It keeps the form so tests can still read its file list and progress bar.
    ''' </summary>
    Private Shared Function Import() As frmИмпорт
        Dim shown As frmИмпорт = Nothing
        [When](Of frmИмпорт)(Sub(f)
                                 shown = f
                                 f.btn_Импорт.PerformClick()
                                 f.Close()
                             End Sub)
        ' This click shows the import form, so the handler above must be registered first.
        CType(Application.OpenForms("frmГлавная"), frmГлавная).btn_Импорт.PerformClick()
        Return shown
    End Function

    <Fact>
    Public Sub Export_WritesTheCompressedDatabaseNamedAfterTheSettings_AndOpensTheFolder()
        Run(Sub()
                Dim main As frmГлавная = Settled()
                Exec("INSERT INTO Аукционы VALUES ('2026','29','01',#3/5/2026#,'12','')")
                Lot("01", "12", "#3/5/2026#", 1, 10, 3, "03") : Use("01", "12", "#3/5/2026#", 1, "41000000", 10, 10, 250)
                main.btn_Экспорт.PerformClick()
            End Sub)
        ' The name is built from the settings Settled chose: subject Архангельская область,
        ' forestry Архангельское, year 2026 and the first half-year.
        Dim name As String = "БД_13_ОИП_1_4.0_Архангельская область_Архангельское_2026_первое полугодие.dat"
        Assert.Equal({name & ".zip"}, Directory.GetFiles(Archives).Select(Function(f) Path.GetFileName(f)))
        Assert.Contains(name & ".zip", Shown.Last)
        Assert.Equal({Archives}, Opened())
        Using src As New GZipStream(File.OpenRead(Path.Combine(Archives, name & ".zip")), CompressionMode.Decompress), copy As New MemoryStream
            src.CopyTo(copy)
            ' The archive unpacks to exactly the bytes of the working database file.
            Assert.Equal(File.ReadAllBytes(Параметры.strBD.Replace("\", "/")), copy.ToArray)
        End Using
    End Sub

    <Fact>
    Public Sub Export_WithoutAuctions_WritesAndOpensTheExplanatoryNote()
        ' With no auctions, export writes a note in code page 1251 instead of an archive, and
        ' opens it.
        Run(Sub() Settled().btn_Экспорт.PerformClick())
        Dim note As String = Параметры.fileEmptyData.Replace("\", "/")
        Assert.Equal("Архангельская область сообщает, что за 1е полугодие 2026 года аукционы по продаже права на заключение договоров аренды лесного участка не проводились.",
                     File.ReadAllText(note, System.Text.Encoding.GetEncoding(1251)).Trim)
        Assert.Equal(note, Opened().Last)
        Assert.Empty(Directory.GetFiles(Archives, "*.zip"))
    End Sub

    <Fact>
    Public Sub Import_MergesEveryForestrysFile_AtSubjectLevel_WithoutDuplicatesWhenRepeated()
        ' Forestries 01 and 02 each export auction 12. Fresh then empties the database for the
        ' import at subject level 00.
        ExportFromForestry("01")
        ExportFromForestry("02")
        Fresh()
        Dim form As frmИмпорт = Nothing
        Run(Sub()
                Settled("00")
                form = Import()
                Assert.Equal(2, form.lstbox_Files.Items.Count)
                Assert.All(form.lstbox_Files.Items.Cast(Of String), Sub(i) Assert.StartsWith("(успешно) ", i))
                ' The progress bar advances one step per imported file.
                Assert.Equal(2, form.ProgressBar1.Value)
                ' A second import of the same files must not add rows: each table still ends with
                ' two rows, one per forestry.
                Import()
            End Sub)
        Assert.Equal("Импорт завершен. Сформирован протокол загрузки.", Shown.Last)
        For Each t As String In {"Аукционы", "Лоты", "ВидыИспользования"}
            Assert.Equal(2, Scalar("SELECT COUNT(*) FROM " & t))
            Assert.Equal(1, Scalar("SELECT COUNT(*) FROM " & t & " WHERE КодЛесничества='02'"))
        Next
        Dim protocol As String = File.ReadAllText(Параметры.fileProtocol.Replace("\", "/"), System.Text.Encoding.GetEncoding(1251))
        Assert.Contains("Импортировано:           1 строк в таблицу ВидыИспользования", protocol)
    End Sub

    <Fact>
    Public Sub Import_RefusesAnotherYearAndAFileThatIsNoDatabaseOfThisKind_AndSaysWhenThereIsNothing()
        Run(Sub()
                Settled()
                ' An empty Загрузка gives the "nothing to import" message.
                Import()
            End Sub)
        Assert.Equal("В папке Загрузка нет данных для импорта.", Shown.Last)
        ExportFromForestry("01")
        Fresh()
        Dim form As frmИмпорт = Nothing
        ' A text file with a database extension cannot be opened as a database, so it is reported
        ' as a check error.
        File.WriteAllText(Path.Combine(Upload, "текст.mdb"), "это не база")
        Run(Sub()
                ' Saving period 1 and year 2025 at subject level makes the exported 2026 file one
                ' of another year.
                Dim main As frmГлавная = Settled("00", periodAndYear:=False)
                main.cmbox_ПериодR.SelectedValue = "1"
                main.btn_SavePeriodR.PerformClick()
                main.cmbox_ГодR.SelectedValue = "2025"
                main.btn_SaveYear.PerformClick()
                form = Import()
            End Sub)
        Assert.All(form.lstbox_Files.Items.Cast(Of String), Sub(i) Assert.StartsWith("(ошибка) ", i))
        Assert.Equal("При импорте были ошибки, подробнее в ПротоколЗагрузки.", Shown.Last)
        Dim protocol As String = File.ReadAllText(Параметры.fileProtocol.Replace("\", "/"), System.Text.Encoding.GetEncoding(1251))
        Assert.Contains("Загружаемый файл содержит данные по другому году", protocol)
        Assert.Contains("Ошибка при проверке БД", protocol)
        Assert.Equal(0, Scalar("SELECT COUNT(*) FROM Аукционы"))
    End Sub

    <Fact>
    Public Sub Import_ReportsAnErrorAfterAFileOfAnotherSubject_AndAFileThatFailsToLoad()
        ExportFromForestry("01")
        Dim other As String = Directory.GetFiles(Upload).Single
        ' Jet's [MS Access;DATABASE=path].[table] form updates the table inside the unpacked file.
        ' Subject 35 makes it a file of another subject.
        Exec("UPDATE [MS Access;DATABASE=" & other & "].[с_Вход] SET КодСубъектаРФ='35'")
        Dim broken As String = Path.Combine(Upload, "текст.mdb")
        File.WriteAllText(broken, "это не база")
        If Directory.EnumerateFiles(Upload).First <> other Then
            ' The folder lists текст.mdb first: the two files swap contents, so that the other subject's comes first.
            Dim bytes As Byte() = File.ReadAllBytes(other)
            File.Copy(broken, other, True)
            File.WriteAllBytes(broken, bytes)
        End If
        Fresh()
        Dim form As frmИмпорт = Nothing
        Run(Sub()
                Settled("00")
                form = Import()
            End Sub)
        ' The file listed after the other subject's file is expected to be reported as an error.
        Assert.StartsWith("(ошибка) ", form.lstbox_Files.Items(1))
        Assert.Equal("При импорте были ошибки, подробнее в ПротоколЗагрузки.", Shown.Last)
        ' Empties Загрузка for the second case.
        For Each f As String In Directory.GetFiles(Upload)
            File.Delete(f)
        Next
        ExportFromForestry("02")
        ' A file of a version whose lots have no repeat flag: its lots cannot be inserted.
        Exec("ALTER TABLE [MS Access;DATABASE=" & Directory.GetFiles(Upload).Single & "].[Лоты] DROP COLUMN Повторно")
        Fresh()
        Run(Sub()
                Settled("00")
                form = Import()
            End Sub)
        ' That file's lots cannot be inserted, so its entry is an error and the protocol holds
        ' "Ошибка:".
        Assert.StartsWith("(ошибка) ", form.lstbox_Files.Items(0))
        Assert.Equal("При импорте были ошибки, подробнее в ПротоколЗагрузки.", Shown.Last)
        Assert.Contains("Ошибка:", File.ReadAllText(Параметры.fileProtocol.Replace("\", "/"), System.Text.Encoding.GetEncoding(1251)))
    End Sub

    <Fact>
    Public Sub FolderButtons_OpenTheirFolders_OrSayOneIsMissing_AndCloseEndsTheProgram()
        ' Archives and Выходные_документы are created here; the constructor already made Загрузка.
        Directory.CreateDirectory(Archives)
        Directory.CreateDirectory(Path.Combine(Here, "Выходные_документы"))
        Run(Sub()
                Dim main As frmГлавная = Settled()
                main.btn_OpenFolderImport.PerformClick()
                main.btn_OpenFolderExport.PerformClick()
                main.btn_OpenFolderDocuments.PerformClick()
                ' The assertions expect the import button to open АрхивыДляПересылки and the
                ' export button to open Загрузка. With Загрузка deleted, the export button shows
                ' the missing-folder message and opens nothing.
                Directory.Delete(Upload)
                main.btn_OpenFolderExport.PerformClick()
                main.btn_Close.PerformClick()
                ' The Close button is expected to dispose the main form.
                Assert.True(main.IsDisposed)
            End Sub)
        Assert.Equal({"АрхивыДляПересылки", "Загрузка", "Выходные_документы"}, Opened.Select(Function(f) Path.GetFileName(f)))
        Assert.Equal({"Не существует папки " & Application.StartupPath & "\Загрузка. Это не правильно!"}, Shown)
    End Sub
End Class
