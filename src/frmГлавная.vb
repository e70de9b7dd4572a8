''' <summary>
''' The main form loads the settings and dictionaries from the database, fills the subject,
''' forestry, period and year lists, and then gates the rest of the form on the codes held in
''' Параметры. The settings, period and year buttons each follow the same order: write the setting,
''' reread it with m_взятьВходНастройки, then update the button text, the list and access from the
''' refreshed Параметры values. Button Tag 1 switches each of these buttons from saving to clearing.
''' The report, export and control buttons first call m_ПочиститьОбновить("ЧистПустАукц") and then
''' m_ЗаполнитьКонтроль, and go on only when that returns an empty string.
''' </summary>
Public Class frmГлавная
    ''' <summary>
    ''' Any failure is caught below and only shown in a message box, so the steps after the failing
    ''' one are skipped and the form still opens partly set up.
    ''' </summary>
    Private Sub frmГлавная_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' *********Вводим стандартные надписи
            lblNameApp.Text = "13-ОИП Таблица №1"
            lblCaptionApp.Text = "Сведения об аукционах на право заключения договора аренды лесного участка, находящегося в государственной или муниципальной собственности"
            'взять входные параметры из бд
            If m_взятьВходНастройки() = False Then
                Throw New MyException("Не получается взять входные параметры из бд!")
            End If
            If m_ВзятьСловари() = False Then
                Throw New MyException("Не удается взять словари из бд!")
            End If
            'обновить списки на форме
            m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество, 0, 4)
            m_ОбновитьСписокПериод(cmbox_ПериодR)
            m_ОбновитьСписокГод(cmbox_ГодR)
            'разрешаем доступ к основным функциям
            m_ДоступнФормы(Параметры.codeSub <> "" And Параметры.codeLes <> "", Параметры.codePeriod <> "" And Параметры.codeYear <> "")
            'меняем текст кнопок
            m_кнопкаСохрВход(btn_SaveSettings, Параметры.codeSub)
            m_кнопкаСохрВход(btn_SavePeriodR, Параметры.codePeriod)
            m_кнопкаСохрВход(btn_SaveYear, Параметры.codeYear)
            lbl_InfoTech.Text = Параметры.strНадписьОбОрганизации
            Me.Text = Параметры.appProject + Параметры.Version + " - Главная"
            m_ПочиститьОбновить("ЧистПустАукц")
            Параметры.tmp_Год = m_Год()
            Call m_ВзятьКоэффициенты()
        Catch ex As MyException
            MsgBox("Ошибка: " & ex.Message)
        Catch ex As Exception
            MsgBox("Ошибка: " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Tag 1 means the settings are set and this click clears them; a False from m_ОчиститьВход
    ''' ends the handler before anything is wiped or reread.
    ''' </summary>
    Private Sub btn_SaveSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SaveSettings.Click
        'Если надо очистить настройки
        If btn_SaveSettings.Tag = 1 Then
            If Not m_ОчиститьВход(False) Then Exit Sub
            m_ОчиститьВсеДанные()
        Else
            Call ИзменитьВход(True, cmbox_Субъект.SelectedValue.ToString, cmbox_Лесничество.SelectedValue.ToString)
        End If
        'Делаем выборку настроек
        m_взятьВходНастройки()
        'разрешаем доступ к основным данным
        m_ДоступнФормы(Параметры.codeSub <> "" And Параметры.codeLes <> "", Параметры.codePeriod <> "" And Параметры.codeYear <> "")
        'Обновляем списки в комбобоксах
        m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество, 0, 4)
        m_ОбновитьСписокПериод(cmbox_ПериодR)
        m_ОбновитьСписокГод(cmbox_ГодR)
        'Меняем текст кнопки
        m_кнопкаСохрВход(btn_SaveSettings, Параметры.codeSub)
        m_кнопкаСохрВход(btn_SavePeriodR, Параметры.codePeriod)
        m_кнопкаСохрВход(btn_SaveYear, Параметры.codeYear)
    End Sub
    ''' <summary>
    ''' Same refresh as on load and save, but with 1 instead of 0 as the third argument.
    ''' </summary>
    Private Sub cmbox_Субъект_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbox_Субъект.SelectedIndexChanged
        m_обновитьСпискиСубЛесн(cmbox_Субъект, cmbox_Лесничество, 1, 4)
    End Sub
    ''' <summary>
    ''' The wait cursor is not reset here; this form is only hidden, so it stays in memory while the
    ''' auctions form, held in GlobalVariables.frmAuk_, is shown.
    ''' </summary>
    Private Sub btn_Договоры_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Договоры.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        'Сохраняем наименование лесничества
        Параметры.nameSub = cmbox_Субъект.Text : Параметры.nameLes = cmbox_Лесничество.Text
        ' Called with an empty argument here, not "ЧистПустАукц" as in the report, export and
        ' control paths.
        m_ПочиститьОбновить("")
        Dim frmАукционы_ As New frmАукционы
        GlobalVariables.frmAuk_ = frmАукционы_
        frmАукционы_.Show()
        Me.Hide()
    End Sub
    Private Sub btn_ВыходныеДокументы_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ВыходныеДокументы.Click
        'Очищаем пустые аукционы и заполняем контрольные данные
        m_ПочиститьОбновить("ЧистПустАукц")
        Dim str As String = ""
        str = m_ЗаполнитьКонтроль(True)
        ' A non-empty control result is the error that stopped the control; it is shown and the
        ' report is not built.
        If str <> "" Then MsgBox(str, MsgBoxStyle.Exclamation, "Ошибки") : Exit Sub
        ' Reached only when the control returned an empty string.
        Call L_Отчёт_Раздел_1()
    End Sub
    Private Sub btn_Импорт_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Импорт.Click
        ' ShowDialog blocks this form until the import form is closed.
        Dim frmИмпорт As New frmИмпорт
        frmИмпорт.ShowDialog()
    End Sub
    Private Sub btn_Экспорт6ОИП_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub btn_SavePeriodR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SavePeriodR.Click
        Параметры.codePeriod = IIf(btn_SavePeriodR.Tag = 1, "", cmbox_ПериодR.SelectedValue.ToString)
        Call ИзменитьПериодИлиГод("Период", Параметры.codePeriod)
        'Делаем выборку настроек
        m_взятьВходНастройки()
        'Меняем текст кнопки
        m_кнопкаСохрВход(btn_SavePeriodR, Параметры.codePeriod)
        'Обновляем списки в комбобоксах
        m_ОбновитьСписокПериод(cmbox_ПериодR)
        'разрешаем доступ к основным данным
        m_ДоступнФормы(Параметры.codeSub <> "" And Параметры.codeLes <> "", Параметры.codePeriod <> "" And Параметры.codeYear <> "")
    End Sub
    Private Sub btn_SaveYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SaveYear.Click
        Dim result As DialogResult
        ' Clearing the year first asks for confirmation and wipes all data; Cancel returns with
        ' nothing changed.
        If btn_SaveYear.Tag = 1 Then
            result = MessageBox.Show("ВНИМАНИЕ!" + vbCrLf + "При " & IIf(False, "очистке БД", "изменении года") & " будут удалены все данные! " _
                & "Для продолжения нажмите ОК, чтобы отменить действие" & ChrW(160) & "Отмена", _
                IIf(False, "Очистка бд", "Настройка организации"), MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
            If result = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Call m_ОчиститьВсеДанные()
        End If
        Параметры.codeYear = IIf(btn_SaveYear.Tag = 1, "", cmbox_ГодR.SelectedValue.ToString)
        Call ИзменитьПериодИлиГод("Год", Параметры.codeYear)
        'Делаем выборку настроек
        m_взятьВходНастройки()
        'Меняем текст кнопки
        m_кнопкаСохрВход(btn_SaveYear, Параметры.codeYear)
        'Обновляем списки в комбобоксах
        m_ОбновитьСписокГод(cmbox_ГодR)
        'разрешаем доступ к основным данным
        m_ДоступнФормы(Параметры.codeSub <> "" And Параметры.codeLes <> "", Параметры.codePeriod <> "" And Параметры.codeYear <> "")
        Параметры.tmp_Год = m_Год()
        ' When the tag is not "1" both ratios are reset to 0; otherwise the coefficients are
        ' reloaded.
        If btn_SaveYear.Tag <> "1" Then
            Параметры.ratio1 = 0 : Параметры.ratio2 = 0
        Else
            Call m_ВзятьКоэффициенты()
        End If
    End Sub
    Private Sub btn_Экспорт_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Экспорт.Click
        'Очищаем пустые аукционы и заполняем контрольные данные
        m_ПочиститьОбновить("ЧистПустАукц")
        Dim str As String = ""
        str = m_ЗаполнитьКонтроль(False)
        ' A non-empty control result is the error that stopped the control; it is shown, and the
        ' archive folder is then neither created nor opened, and no file is written.
        If str <> "" Then MsgBox(str, MsgBoxStyle.Exclamation, "Ошибки") : Exit Sub
        ' The archive folder is created if absent and always opened in the shell, whether or not a
        ' transfer file is then written.
        If System.IO.Directory.Exists((Application.StartupPath & "\АрхивыДляПересылки")) = False Then
            Call System.IO.Directory.CreateDirectory(Application.StartupPath & "\АрхивыДляПересылки")
        End If
        Process.Start(Application.StartupPath & "\АрхивыДляПересылки")
        ' With data, a transfer file is built from the subject, forestry and period texts, and any
        ' leftover empty-data notice is removed; without data, the notice is written and opened
        ' instead.
        If m_ПроверкаНаДанные() Then
            Call СоздатьПересФайл(cmbox_Субъект.Text, cmbox_Лесничество.Text, cmbox_ПериодR.Text)
            If IO.File.Exists(Параметры.fileEmptyData) Then IO.File.Delete(Параметры.fileEmptyData)
        Else
            ' Fills the notice template with the second column of the selected subject and a
            ' period phrase: with codePeriod "1" and year Y it gives "за 1е полугодие Y года",
            ' with any other code "за Y год".
            Dim msg As String = String.Format(Параметры.txtMsgEmptyData, cmbox_Субъект.SelectedItem(1).ToString,
             "за " + IIf(Параметры.codePeriod = "1", "1е полугодие ", "") + Параметры.codeYear + IIf(Параметры.codePeriod = "1", " года", " год"))
            WriterTXT(Параметры.fileEmptyData, msg, False)
            Process.Start(Параметры.fileEmptyData)
        End If
    End Sub
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub
    Private Sub frmГлавная_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub
    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' Both folder buttons share this handler and pass their Tag to m_OpenFolder; a non-empty
    ''' result is error text.
    ''' </summary>
    Private Sub btn_OpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OpenFolderImport.Click, btn_OpenFolderExport.Click
        Dim str As String = m_OpenFolder(sender.Tag)
        If str <> "" Then
            MsgBox(str, MsgBoxStyle.Exclamation, "Ошибки")
        End If
    End Sub
    Private Sub frmГлавная_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub
    ''' <summary>
    ''' Unlike the report and export buttons, a control error is raised as MyException and shown
    ''' through ToString, so the message box also shows the exception type and stack trace.
    ''' </summary>
    Private Sub btn_Контроль_Click(sender As System.Object, e As System.EventArgs) Handles btn_Контроль.Click
        Try
            m_ПочиститьОбновить("ЧистПустАукц")
            Dim str As String = ""
            str = m_ЗаполнитьКонтроль(True)
            If str <> "" Then Throw New MyException(str)
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub
    ''' <summary>
    ''' Same Tag-driven folder opening as the import and export folder buttons.
    ''' </summary>
    Private Sub btn_OpenFolderDocuments_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OpenFolderDocuments.Click
        Dim str As String = m_OpenFolder(sender.Tag)
        If str <> "" Then
            MsgBox(str, MsgBoxStyle.Exclamation, "Ошибки")
        End If
    End Sub
End Class
