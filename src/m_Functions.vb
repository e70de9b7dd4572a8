' Keeps the shared data-access and form helpers of a desktop program that works on a Jet/Access
' database through OleDb; the database methods open a fresh connection per call, mostly to
' Параметры.strBD through the template Параметры.strConnBD. The saved subject, forestry, year and
' period live in the table с_Вход and in the shared fields codeSub, codeLes, codeYear and
' codePeriod, which the combo box fillers turn into row filters over dictionary tables cached in
' Параметры.ds. m_ВзятьСловари has to fill that dataset before any filler runs, because the
' fillers look the tables up by name. Other routines import auction, lot and use-type rows from
' other database files, recompute prices and lot lists, run input checks into с_Контроль, and
' package the database as a compressed transport file.
Imports System.IO
Imports System.Data.OleDb
Imports Pr_6OIP_tmp.Параметры
Imports System.Windows.Forms
Imports System.Threading

Module m_Functions
    ''' <summary>
    ''' m_взятьВходНастройки reads these four columns by position, 0 to 3, into codeSub, codeLes,
    ''' codeYear and codePeriod, so the column order here must stay in step with those assignments.
    ''' </summary>
    Public query_GetSet As String = "SELECT КодСубъектаРФ, КодЛесничества, Год, Период FROM с_Вход;"

    ''' <summary>
    ''' Each name becomes the name of a DataTable cached in Параметры.ds and is paired with the
    ''' query at the same index in listCmd. The combo fillers later fetch the tables by these exact
    ''' names, for example "Словарь_СубъектовРФ" or "Сп_Год", so renaming an entry breaks those
    ''' lookups.
    ''' </summary>
    Private listDct() As String = {"Словарь_СубъектовРФ", "Словарь_Лесничеств", "Словарь_Лесничеств_БезВсе", _
                                "Сп_Год", "Сп_ПериодОтчёта", "Сп_ВидИспользования", "Сп_Организаций", "Коэффициенты", _
                                "КоэффРекреации", "Словарь_ЛесничествСуб", "Сп_Особенности"}
    ''' <summary>
    ''' The second and tenth queries add synthetic rows by UNION, their constants mapping by
    ''' position onto subject code, forestry code and name: the second adds subject '00', forestry
    ''' '00', ' (Все)'; the tenth adds a '*' forestry row named ' (Все)' and a '00' row named '
    ''' Субъект'. Словарь_Лесничеств_БезВсе gets the plain list without them.
    ''' </summary>
    Private listCmd() As String = {"SELECT * FROM Словарь_СубъектовРФ ORDER BY НаименованиеСубъектаРФ;", _
         "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества " + _
         "UNION SELECT '00','00',' (Все)' FROM Словарь_Лесничеств;", _
         "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества;", _
         "SELECT * FROM Сп_Год;", "SELECT * FROM Сп_ПериодОтчёта;", "SELECT * FROM Сп_ВидИспользования;", _
         "SELECT Организация FROM Сп_Организаций;", "SELECT * FROM Коэффициенты", "SELECT * FROM КоэффРекреации", _
         "SELECT * FROM Словарь_Лесничеств ORDER BY НаименованиеЛесничества " + _
         "UNION SELECT '00','*',' (Все)' FROM Словарь_Лесничеств UNION SELECT '00','00',' Субъект' FROM Словарь_Лесничеств;", _
         "SELECT Сп_Особенности.КодОсобенностей, Сп_Особенности.НаименованиеОсобенностей FROM Сп_Особенности;"}

    ''' <summary>
    ''' Copies the first row of с_Вход into the shared settings fields. An empty table leaves the
    ''' fields as they were and still returns True; False comes back only when opening the database
    ''' or reading throws, and the error text is dropped.
    ''' </summary>
    Public Function m_взятьВходНастройки() As Boolean
        Try
            Using cnctBD As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cnctBD.Open()
                Dim cmdGetSet As New OleDbCommand(query_GetSet, cnctBD)
                Dim sdrReader As OleDbDataReader = cmdGetSet.ExecuteReader()
                ' Only the first row is read, even when с_Вход holds several.
                If sdrReader.HasRows() Then
                    sdrReader.Read()
                    Параметры.codeSub = sdrReader(0).ToString
                    Параметры.codeLes = sdrReader(1).ToString
                    Параметры.codeYear = sdrReader(2).ToString
                    Параметры.codePeriod = sdrReader(3).ToString
                End If
            End Using
            ' True means the read ran without error, not that a row was found.
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Works purely by character position, so the input must be zero-padded: "05.03.2021" gives Mid
    ''' 4,2 = "03", Mid 1,2 = "05", Mid 7,4 = "2021", hence "#03/05/2021#". A Date argument, as
    ''' m_ОбъединениеАукционов passes, is first turned into text with the current culture, so the
    ''' slices line up only when that culture writes dates as dd.mm.yyyy.
    ''' </summary>
    Public Function dateConvert(dt_ As String) As String
        ' используется для конвертации даты из дд.мм.гггг в #мм/дд/гггг#
        dateConvert = String.Format("#{0}/{1}/{2}#", Mid(dt_, 4, 2), Mid(dt_, 1, 2), Mid(dt_, 7, 4))
    End Function
    ''' <summary>
    ''' Reloads every dictionary into Параметры.ds over one connection, one DataTable per query, in
    ''' list order. Any failure shows a message and returns False; tables removed before the failure
    ''' stay removed, and tables filled before it stay in the dataset.
    ''' </summary>
    Public Function m_ВзятьСловари() As Boolean
        Try
            ' При новом вызове если таблица уже существует, чтобы не затереть и изменения последующим обновлением, чиcтим.
            For Each item As String In listDct
                ' DataSet.Tables.Add throws when a table of the same name is already present, so a
                ' second call would fail on its first Add without this removal.
                If Параметры.ds.Tables.Contains(item) Then
                    Параметры.ds.Tables.Remove(item)
                End If
            Next
            ' Both arrays are walked by one index, so a query without a matching name, or the
            ' reverse, would land a result under the wrong table name.
            If listCmd.Count <> listDct.Count Then
                Throw New MyException("Не сходится количество таблиц и запросов!")
            End If
            Using cncBd As OleDbConnection = New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cncBd.Open()
                For i As Integer = 0 To listCmd.Count - 1
                    Using dtadp As New OleDbDataAdapter(listCmd(i), cncBd)
                        ' The table is named from listDct so that Параметры.ds.Tables("…") finds
                        ' it later by that name.
                        Dim dt As New DataTable(listDct(i))
                        dtadp.Fill(dt)
                        Параметры.ds.Tables.Add(dt)
                    End Using
                Next
            End Using
            Return True
        Catch ex As MyException
            MsgBox("Ошибка при заполнении словарей: " + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch ex As Exception
            MsgBox("Ошибка при заполнении словарей: " + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads the two coefficients for the year saved in с_Вход by joining it to Коэффициенты on
    ''' Год. With no matching row ratio1 and ratio2 keep their earlier values; any exception ends
    ''' the method without a message.
    ''' </summary>
    Public Sub m_ВзятьКоэффициенты()
        Try
            Dim str_ As String = "SELECT Rt.КоэффицииентНеЗаготовка, Rt.КоэффицииентЗаготовка FROM с_Вход  As Yr INNER JOIN Коэффициенты AS Rt ON Yr.Год = Rt.Год;"
            Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cnBD_.Open()
                Using dtad As New OleDbDataAdapter(str_, cnBD_)
                    Dim dt As New DataTable("Коэффициенты")
                    dtad.Fill(dt)
                    ' The empty branch means "no coefficients for this year": the shared values
                    ' are left untouched.
                    If dt.Rows.Count = 0 Then
                    Else
                        ' TryParse writes 0 into its target when the text does not parse, so a
                        ' non-numeric or Null cell sets the ratio to 0 rather than keeping the old
                        ' value.
                        Decimal.TryParse(dt.Rows(0)(0).ToString, ratio1)
                        Decimal.TryParse(dt.Rows(0)(1).ToString, ratio2)
                    End If
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Binds the subject and forestry boxes to filtered dictionary views. Mode 0 rebinds the
    ''' subject box first; any other Mode leaves it as it is and only rebuilds the forestry list.
    ''' Every failure, including an empty filtered list, ends in the single message in the Catch.
    ''' </summary>
    Public Sub m_обновитьСпискиСубЛесн(ByRef cmbox_СубъектРФ As ComboBox, ByRef cmbox_Лесничество As ComboBox, Optional ByVal Mode As Integer = 0, Optional ByVal modeForm As Integer = 4)
        Try

            Dim DefView As DataView
            Dim ComboBox_ As ComboBox
            Const name_ As String = "КодСубъектаРФ"
            Const name_Les As String = "КодЛесничества"


            If Mode = 0 Then
                DefView = Параметры.ds.Tables("Словарь_СубъектовРФ").DefaultView
                ComboBox_ = cmbox_СубъектРФ
                'делаем фильтр по строке (по определённом полю, например КодСубЛесн)
                With DefView
                    ' This is the table's shared DefaultView, so a filter set by an earlier call
                    ' would otherwise carry over when codeSub is now empty.
                    .RowFilter = ""
                    ComboBox_.DisplayMember = "НаименованиеСубъектаРФ"
                    ComboBox_.ValueMember = name_
                    If codeSub <> "" Then
                        .RowFilter = name_ & "='" & codeSub & "'"
                    End If
                    ComboBox_.DataSource = DefView
                    ' Setting index 0 throws when the filter leaves no rows, for example a saved
                    ' codeSub missing from the dictionary; the Catch then shows its message and
                    ' the forestry box is not rebound.
                    ComboBox_.SelectedIndex = 0
                End With
            End If

            'Обновляем поле коды лесничеств. Сперва  обновляется лесничество по коду субъекта,  а затем для выбора из этого списка согласно коду лесничества
            DefView = Параметры.ds.Tables("Словарь_Лесничеств").Copy.DefaultView
            ' The view sits on a copy of the table, so the filter and sort set here do not touch
            ' the shared DefaultView of Словарь_Лесничеств that m_ОбновлениеСписковСубЛеснTool
            ' filters. With no saved subject, the filter takes the first column of the row
            ' selected in the subject box.
            ComboBox_ = cmbox_Лесничество
            'делаем фильтр по строке (по определённом полю, например КодСубЛесн)
            Dim sFilter As String = "КодСубъектаРФ='" & IIf(codeSub <> "", codeSub, cmbox_СубъектРФ.SelectedItem(0)) & "'"

            ' With codeSub "77" and codeLes "05" the filter is "КодСубъектаРФ='77' AND
            ' КодЛесничества='05'", a single forestry. With codeLes "" or "00" the next step makes
            ' it "КодСубъектаРФ='77' OR КодСубъектаРФ='00'", every forestry of the subject plus
            ' the synthetic ' (Все)' row that carries subject '00'.
            If codeLes <> "" And codeLes <> "00" Then
                sFilter = sFilter & " AND " & name_Les & "='" & codeLes & "'"
            Else
            End If
            If codeLes = "00" Or codeLes = "" Then
                sFilter = sFilter & " OR " & name_ & "='00'"
            End If
            ' Sorting by name decides which row SelectedIndex 0 picks below.
            DefView.RowFilter = sFilter
            DefView.Sort = "НаименованиеЛесничества"
            With ComboBox_
                .DataSource = DefView
                .DisplayMember = "НаименованиеЛесничества"
                .ValueMember = name_Les
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь СубъектовРФ  - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the period and year boxes to the shared DefaultViews of Сп_ПериодОтчёта and Сп_Год.
    ''' Once a period or year is saved, its box offers only that value; with nothing saved, the full
    ''' list. Because the views are shared, the filter stays on them for any other control bound to
    ''' the same default view.
    ''' </summary>
    Public Sub m_ОбновитьСпПериод(ByRef cmbox_Год As ComboBox, ByRef cmbox_Период As ComboBox)
        Try
            Dim DefView As DataView
            Dim ComboBox_ As ComboBox
            DefView = Параметры.ds.Tables("Сп_ПериодОтчёта").DefaultView
            ComboBox_ = cmbox_Период
            With DefView
                .RowFilter = ""
                ComboBox_.DisplayMember = "Наименование"
                ComboBox_.ValueMember = "КодПериодаОтчёта"
                ' The filter compares as text, for example "КодПериодаОтчёта='2'" when codePeriod
                ' is "2"; a code missing from the table leaves the list empty and the index
                ' assignment below throws into the Catch.
                If codePeriod <> "" Then
                    .RowFilter = "КодПериодаОтчёта='" & codePeriod & "'"
                End If
                ComboBox_.DataSource = DefView
                ComboBox_.SelectedIndex = 0
            End With
            'Обновляем поле номера Год. 
            DefView = Параметры.ds.Tables("Сп_Год").DefaultView
            ' A failure in the period half skips this year half entirely, since both share one
            ' Try.
            ComboBox_ = cmbox_Год
            With DefView
                .RowFilter = ""
                ComboBox_.DisplayMember = "Год"
                ComboBox_.ValueMember = "Год"
                If codeYear <> "" Then
                    .RowFilter = "Год='" & codeYear & "'"
                End If

                ComboBox_.DataSource = DefView
                ComboBox_.SelectedIndex = 0
            End With
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try

    End Sub
    ''' <summary>
    ''' Does the same as the period half of m_ОбновитьСпПериод, but over a copy of the table, so its
    ''' filter stays private to this box.
    ''' </summary>
    Public Sub m_ОбновитьСписокПериод(ByRef cmbox_Период As ComboBox)
        Try
            Dim DefView As DataView
            Dim ComboBox_ As ComboBox
            DefView = Параметры.ds.Tables("Сп_ПериодОтчёта").Copy.DefaultView
            ComboBox_ = cmbox_Период
            With DefView
                .RowFilter = ""
                ComboBox_.DisplayMember = "Наименование"
                ComboBox_.ValueMember = "КодПериодаОтчёта"
                If codePeriod <> "" Then
                    .RowFilter = "КодПериодаОтчёта='" & codePeriod & "'"
                End If
                ComboBox_.DataSource = DefView
                ComboBox_.SelectedIndex = 0
            End With
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Период - m_ОбновитьСпПериод", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub
    ''' <summary>
    ''' Year counterpart of m_ОбновитьСписокПериод on a private copy; unlike the period version,
    ''' errors here end the method without any message.
    ''' </summary>
    Public Sub m_ОбновитьСписокГод(ByRef cmbox_Год As ComboBox)
        Try
            Dim DefView As DataView
            Dim ComboBox_ As ComboBox
            'Обновляем поле номера Год. 
            DefView = Параметры.ds.Tables("Сп_Год").Copy.DefaultView
            ComboBox_ = cmbox_Год
            With DefView
                .RowFilter = ""
                ComboBox_.DisplayMember = "Год"
                ComboBox_.ValueMember = "Год"
                If codeYear <> "" Then
                    .RowFilter = "Год='" & codeYear & "'"
                End If
                ComboBox_.DataSource = DefView
                ComboBox_.SelectedIndex = 0
            End With
        Catch ex As Exception
        End Try
    End Sub
    Public Function m_ОчиститьВход(Optional ByVal param As Boolean = True) As Boolean
        Try
            ' param only switches the wording of the dialog text and caption; the delete runs the
            ' same way for both. Closing the dialog counts as Cancel, and Cancel returns False
            ' before the database is touched.
            Dim strResult As DialogResult = MessageBox.Show("ВНИМАНИЕ!" + vbCrLf + "При " & _
                                                             IIf(param, "очистке БД", "изменении наименования организации") & _
                                                            " будут удалены все данные! Для продолжения нажмите ОК, чтобы отменить действие" + ChrW(160) + "Отмена", _
                                                            IIf(param, "Очистка бд", "Настройка организации"), _
                                                            MessageBoxButtons.OKCancel, _
                                                            MessageBoxIcon.Exclamation)
            ' Only an explicit Cancel stops here; OK is the only other result an OKCancel box
            ' returns.
            If strResult = DialogResult.Cancel Then
                Return False
            End If
            ' Each table in Параметры.listTables is emptied in list order with no transaction, so
            ' a failure part-way keeps the earlier tables empty, keeps the in-memory settings, and
            ' returns False after the message.
            Using bd As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                bd.Open()
                For Each itemTable As String In Параметры.listTables
                    Dim cmd As New OleDbCommand()
                    cmd.Connection = bd
                    cmd.CommandText = String.Format("DELETE FROM {0}", itemTable)
                    cmd.ExecuteNonQuery()
                Next
            End Using
            ' The shared settings are cleared only after every delete succeeded, so the form can
            ' then be treated as unconfigured.
            codeSub = ""
            codeLes = ""
            codeYear = ""
            codePeriod = ""
            MsgBox("Выполнено." + vbCrLf + vbCrLf + "Программа готова к настройке организации и периода." + vbCrLf + " БД пуста.", MsgBoxStyle.Information, "Настройка огранизации")
            Return True
        Catch ex As Exception
            MsgBox("Ошибка при попытке очистить БД", MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Empty value: caption "Подтвердить", red text, Tag 0. Anything else: caption "Изменить",
    ''' black text, Tag 1. The Tag mirrors the caption state as a number for code that reads the
    ''' button later.
    ''' </summary>
    Public Sub m_кнопкаСохрВход(ByRef btn As Button, value As String)
        btn.Text = IIf(value = "", "Подтвердить", "Изменить")
        btn.ForeColor = IIf(value = "", Color.Red, Color.Black)
        btn.Tag = IIf(value = "", 0, 1)
    End Sub
    ''' <summary>
    ''' With param True and a non-empty subject code, adds a row to с_Вход holding the subject and
    ''' forestry; a Nothing forestry is stored as "". The year and period of that new row are left
    ''' to the table. The form state is updated in every case, passing True as the second flag only
    ''' when both year and period are already saved in memory.
    ''' </summary>
    Public Sub ИзменитьВход(param As Boolean, codeSub_ As String, codeLesn As String)
        If param = True AndAlso Not String.IsNullOrEmpty(codeSub_) Then
            Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cnBD_.Open()
                Dim cmd As New OleDbCommand()
                cmd.Connection = cnBD_
                ' OleDb binds ? placeholders by position, not by the names given in AddWithValue,
                ' so the parameters must be added in the same order as the ? marks appear; every
                ' parameterised command in this module relies on that.
                cmd.CommandText = "INSERT INTO с_Вход (КодСубъектаРФ, КодЛесничества) VALUES(?, ?)"
                cmd.Parameters.AddWithValue("@КодСубъектаРФ", codeSub_)
                cmd.Parameters.AddWithValue("@КодЛесничества", If(codeLesn, ""))
                cmd.ExecuteNonQuery()
            End Using
        End If

        m_ДоступнФормы(param, (codePeriod <> "" And codeYear <> ""))
    End Sub
    ''' <summary>
    ''' Writes the year and period into every row of с_Вход, since the UPDATE has no WHERE; Nothing
    ''' arguments are stored as "".
    ''' </summary>
    Public Sub ИзменитьПериод(param1 As String, param2 As String, Optional mode As Boolean = True)
        Dim сНазваниеПолей() = {"Год", "Период"}
        Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cnBD_.Open()
            Dim cmd As New OleDbCommand()
            cmd.Connection = cnBD_
            ' The column names are fixed in сНазваниеПолей, so only the values travel as
            ' parameters, in the order Год then Период.
            cmd.CommandText = String.Format("UPDATE с_Вход SET {0}=?, {1}=?;", _
                                            сНазваниеПолей(0), сНазваниеПолей(1))
            cmd.Parameters.AddWithValue("@p1", If(param1, ""))
            cmd.Parameters.AddWithValue("@p2", If(param2, ""))
            cmd.ExecuteNonQuery()
        End Using

    End Sub
    ''' <summary>
    ''' Runs "SELECT  Lt.&lt;name&gt;" followed directly by strQuery, so strQuery must begin with a
    ''' space and a FROM clause that aliases the table as Lt, for example " FROM Лоты AS Lt WHERE
    ''' …". Both arguments go into the SQL text as given. The result is Object: "" when no row
    ''' matches, otherwise the first column of the last row read.
    ''' </summary>
    Public Function ВзятьПолеЛота(strQuery As String, name As String)
        Dim sResult
        Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cnBD_.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = cnBD_
            cmd.CommandText = "SELECT  Lt." & name & _
                                                    strQuery
            sResult = ""
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            If dr.HasRows Then
                Do While dr.Read
                    ' Every row overwrites sResult, so with several rows the last one wins; a Null
                    ' cell comes back as DBNull rather than "".
                    sResult = dr(0)
                Loop
            End If
            cnBD_.Close()
        End Using
        ВзятьПолеЛота = sResult
    End Function
    ''' <summary>
    ''' Sets one column of every row of с_Вход. name goes into the SQL text unquoted and must be a
    ''' real column, such as "Год" or "Период"; the value is a parameter, with Nothing stored as "".
    ''' </summary>
    Public Sub ИзменитьПериодИлиГод(name As String, value As String)
        Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cnBD_.Open()
            Dim cmd As New OleDbCommand()
            cmd.Connection = cnBD_
            cmd.CommandText = String.Format("UPDATE с_Вход SET {0}=?;", name)
            cmd.Parameters.AddWithValue("@value", If(value, ""))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' param1 True means the subject and forestry are fixed: their boxes are locked and the year
    ''' and period panels open. param2 True means year and period are fixed too: the contracts
    ''' button and the work and exchange panels open, while the year and period boxes lock. For
    ''' example, a saved year with an empty period gives param2 False, and the work panels stay
    ''' disabled.
    ''' </summary>
    Public Sub m_ДоступнФормы(param1 As Boolean, Optional param2 As Boolean = False)
        frmГлавная.cmbox_Субъект.Enabled = Not (param1)
        frmГлавная.cmbox_Лесничество.Enabled = Not (param1)
        frmГлавная.panel_0_Год.Enabled = (param1)
        frmГлавная.panel_0_Период.Enabled = (param1)
        frmГлавная.btn_Договоры.Enabled = (param2)
        frmГлавная.cmbox_ПериодR.Enabled = Not (param2)
        frmГлавная.cmbox_ГодR.Enabled = Not (param2)

        frmГлавная.panel_1_Ведение.Enabled = (param2)
        frmГлавная.panel_2_ОбменДанными.Enabled = (param2)
    End Sub
    ''' <summary>
    ''' Val reads the character as a number and CByte narrows it: "7"c gives 7. A non-digit such as
    ''' "a"c gives Val 0, so the result is 0.
    ''' </summary>
    Public Function CharToInt(ch_ As Char) As Integer
        CharToInt = Convert.ToInt32(CByte(Val(ch_)))
    End Function

    ''' <summary>
    ''' Param True appends strNew as one line; False overwrites the file with it, so calling with ""
    ''' and False leaves just one empty line, which is how Импорт resets its protocol. Text is
    ''' written in the Windows-1251 code page, and any error is dropped without a message.
    ''' </summary>
    Public Sub WriterTXT(ByRef nameFile As String, ByRef strNew As String, Optional ByVal Param As Boolean = True)
        Try
            If Not File.Exists(nameFile) Then
                Dim fs As FileStream = File.Create(nameFile)
                fs.Close()
            End If
            ' The second argument of the StreamWriter constructor is the append flag, which is
            ' where Param takes effect.
            Using writer As StreamWriter = New StreamWriter(nameFile, Param, System.Text.Encoding.GetEncoding(1251))
                writer.WriteLine(strNew)
                writer.Dispose()
                writer.Close()
            End Using
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike dateConvert, parses curDate with VB's culture-aware date conversion and writes month,
    ''' day and year without zero padding: "05.03.2021" under a day-first culture gives
    ''' "#3/5/2021#". Any text that Month, Day and Year can read is accepted.
    ''' </summary>
    Public Function convertDate(ByVal curDate As String) As String
        Return String.Format("#{0}/{1}/{2}#", Month(curDate), Microsoft.VisualBasic.Day(curDate), Year(curDate))
    End Function
    ''' <summary>
    ''' Returns "" after emptying the three tables, or the exception text. There is no transaction,
    ''' so a failure on Лоты leaves ВидыИспользования already empty.
    ''' </summary>
    Public Function m_ОчиститьВсеДанные() As String
        ' Процедура убирающая из Регионального АРМ основные сведения по аукциону и переводящая форму в начальное состояние. При этом очищается таблица аукционы, лоты и виды использования
        Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                ' Подключаемся
                cnBD_.Open()
                Dim cmd As New OleDbCommand
                cmd.Connection = cnBD_
                ' Tables are emptied in this order: use types, then lots, then auctions.
                Dim lst() As String = {"ВидыИспользования", "Лоты", "Аукционы"}
                For Each tbl As String In lst
                    cmd.CommandText = String.Format("DELETE FROM {0}", tbl)
                    cmd.ExecuteNonQuery()
                Next

            Catch ex As Exception
                Return ex.Message
            Finally
                cnBD_.Close()
            End Try
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Empties АренднаяПлата in one statement; a failure shows the error text and leaves the table
    ''' as it was.
    ''' </summary>
    Public Sub m_ОчиститьАрендПлату()
        Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                Dim str_ As String = "DELETE FROM АренднаяПлата"
                ' Подключаемся
                cnBD_.Open()
                Dim cmd As New OleDbCommand(str_, cnBD_)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Finally
                cnBD_.Close()
            End Try
        End Using
    End Sub
    ''' <summary> Проверяет наличие аукционов в базе
    ''' </summary>      
    Public Function m_ПроверкаНаДанные() As Boolean
        ' Returns True when Аукционы holds at least one row.
        Dim str_ = "SELECT COUNT(*) FROM Аукционы"
        Dim flag_ As Boolean = False
        Try
            Using bd As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                ' A failure to open the database or run the count returns False from this inner
                ' Catch without a message; the outer Catch only sees errors from creating the
                ' connection.
                Try
                    bd.Open()
                    Dim cmd As New OleDbCommand(str_, bd)
                    ' ExecuteScalar returns an Object, so this comparison is late-bound; a count
                    ' of 0 leaves flag_ False.
                    If cmd.ExecuteScalar > 0 Then
                        flag_ = True
                    End If
                Catch ex As Exception
                    Return flag_
                End Try
            End Using
            Return flag_
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' numFolder picks a folder under the program's start-up directory: 0 for the transport
    ''' archives, 1 for Загрузка, 2 for output documents. Returns "" after opening the folder in the
    ''' shell, a message naming the folder when it does not exist, or the exception text, for
    ''' example for an index outside 0 to 2.
    ''' </summary>
    Public Function m_OpenFolder(numFolder As Integer) As String
        Try
            Dim lstNameFolder As New List(Of String) From {"АрхивыДляПересылки", "Загрузка", "Выходные_документы"}
            Dim folderName As String = Application.StartupPath + "\" + lstNameFolder(numFolder)
            If Directory.Exists(folderName) Then
                Process.Start(folderName)
            Else
                Return "Не существует папки " + folderName + ". Это не правильно!"
            End If
            Return ""

        Catch ex As Exception
            Return ex.Message
        End Try

    End Function
    ''' <summary>
    ''' Deletes every contract whose Id_LP is Null and returns True; any error shows a message and
    ''' returns False. The count of deleted rows is not passed back.
    ''' </summary>
    Public Function m_УдалитьДогСПустымId_LP() As Boolean
        Dim rowsAffected As Integer = 0
        Dim sCommText As String = "DELETE FROM Договоры As Dog WHERE Dog.Id_LP Is Null;"
        Try
            Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cnBD_.Open()
                Using cmd As New OleDbCommand(sCommText, cnBD_)
                    rowsAffected = cmd.ExecuteNonQuery()
                    cmd.Dispose()
                End Using
            End Using
            Return True
        Catch ex As MyException

            MsgBox("Ошибка при очистке договоров с пустым Id_LP: " + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        Catch ex As Exception
            MsgBox("Ошибка при очистке договоров с пустым Id_LP: " + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
            Return False
        End Try
    End Function
    Public Sub n_ЗаменитьОсобенность()
        Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cnBD_.Open()
            Try

                ' The count and the later UPDATE use the same condition, exactly one applicant and
                ' feature '02' or '03', so the update touches exactly the lots counted here.
                Dim str_ As String = "SELECT " & _
                                        " Count(Лоты.Лот_Номер) AS [Count-Лот_Номер] " & _
                                     "FROM Лоты  WHERE (((Лоты.КолЗаявителей)=1) AND ((Лоты.КодОсобенностей)='02')) OR " & _
                                        "(((Лоты.КолЗаявителей)=1) AND ((Лоты.КодОсобенностей)='03'));"
                Dim cmd As New OleDbCommand
                Dim adp As OleDbDataAdapter
                Dim dt As New DataTable
                cmd.Connection = cnBD_
                cmd.CommandText = str_
                cmd.ExecuteNonQuery()
                adp = New OleDbDataAdapter(cmd)
                adp.Fill(dt)
                ' The prompt appears only when at least one such lot exists; on Yes those lots get
                ' feature '04', on No nothing changes.
                If dt.Rows.Count > 0 AndAlso CInt(dt.Rows(0)(0)) > 0 Then
                    Dim str As String
                    str = MsgBox("Заменить особенность заключения с ""заключён с участником"" или ""заключён с победителем""  на ""заключён с единственным участником"" в лотах с одним заявителем?", MsgBoxStyle.YesNo, "Замена")
                    If str = vbYes Then
                        cmd.CommandText = "UPDATE Лоты SET Лоты.КодОсобенностей = '04' WHERE (((Лоты.КолЗаявителей)=1) AND ((Лоты.КодОсобенностей)='02' Or (Лоты.КодОсобенностей)='03'));"
                        cmd.ExecuteNonQuery()
                    End If
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                cnBD_.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Replaces Словарь_СубъектовРФ and Словарь_Лесничеств with the sheets of the same names from a
    ''' chosen .xls workbook, then records the load in с_Журнал_Загрузки_Словарей. All writes share
    ''' one transaction, so on any error both dictionaries and the log roll back together. The
    ''' copies cached in Параметры.ds are not refreshed here; m_ВзятьСловари reloads them.
    ''' </summary>
    Public Sub m_ОбновитьСловари()
        'Процедура обновления словарей из файла Excel.
        Dim strConnExcel As String
        ' The Integer keys become the strings "2" and "1", and GetColumns turns them back into
        ' numbers to pick the column list: 2 for subjects, 1 for forestries.
        Dim dctListNamesDicts As New Dictionary(Of String, String) From {{2, "Словарь_СубъектовРФ"}, {1, "Словарь_Лесничеств"}}
        Dim result As String = ""
        Dim columnsExcel As String ' Колонки таблицы Excel
        Dim valuesTable As String
        Dim nameDict As String
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim dlg As New OpenFileDialog() With {.Title = "Выбор файла для загрузки словаря ",
                                                .InitialDirectory = Application.StartupPath,
                                                .Filter = "Microsoft Excel (*.xls)|*.xls",
                                                .FilterIndex = 1,
                                                .Multiselect = False,
                                                .RestoreDirectory = True,
                                                .AutoUpgradeEnabled = False}
            If dlg.ShowDialog() = DialogResult.OK Then
                'если ОК (т.е. Выбрали файл ..)
                Cursor.Current = Cursors.WaitCursor

                Using cnnctn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                    cnnctn.Open()
                    ' The transaction covers only the program's own database; the workbook is read
                    ' over a separate connection outside it.
                    Dim trntn As OleDbTransaction = cnnctn.BeginTransaction(IsolationLevel.ReadCommitted)
                    Dim cmd As New OleDbCommand
                    Dim cnctn_Excel_Dict As OleDbConnection = Nothing
                    cmd.Connection = cnnctn
                    cmd.Transaction = trntn
                    Try
                        ' The Jet 4.0 provider with "Excel 8.0;HDR=YES" reads the first sheet row
                        ' as column names, so the header cells must match the database column
                        ' names that GetColumns returns.
                        strConnExcel = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + dlg.FileName + ";Extended Properties=""Excel 8.0;HDR=YES;"""
                        cnctn_Excel_Dict = New OleDbConnection(strConnExcel)
                        cnctn_Excel_Dict.Open()
                        For Each itm As KeyValuePair(Of String, String) In dctListNamesDicts
                            ' A sheet is addressed as its name plus "$" in brackets, for example
                            ' "[Словарь_Лесничеств$]", so each sheet must be named exactly like
                            ' the table it fills.
                            valuesTable = "[" + itm.Value + "$]"
                            nameDict = itm.Value + ""
                            columnsExcel = GetColumns(itm.Key)
                            ' The whole dictionary is emptied before its rows are inserted; a
                            ' failure later rolls this delete back too.
                            cmd.CommandText = "DELETE * FROM " + nameDict
                            cmd.ExecuteNonQuery()
                            Dim cmdSlct = New OleDbCommand("SELECT " + columnsExcel + " FROM " + valuesTable, cnctn_Excel_Dict)
                            Dim Dt As New DataTable
                            Dim da_ As New OleDbDataAdapter(cmdSlct)
                            da_.Fill(Dt)
                            ' Builds one INSERT per sheet row. An empty cell in a column whose
                            ' name contains "Дата" becomes a literal NULL, and every other cell
                            ' becomes a text parameter. With three columns and no dates, result is
                            ' ", ?, ?, ?", and Substring(1) drops the leading comma.
                            For Each r As DataRow In Dt.Rows
                                result = ""
                                For jj As Integer = 0 To Dt.Columns.Count - 1
                                    If Dt.Columns(jj).ColumnName.Contains("Дата") And r(jj).ToString = "" Then
                                        result += ", NULL"
                                    Else
                                        result += ", ?"
                                        cmd.Parameters.AddWithValue("@p" & jj.ToString, r(jj).ToString)
                                    End If
                                Next
                                ' The parameters were added in column order, skipping the NULL
                                ' columns, which keeps them aligned with the remaining ? marks.
                                cmd.CommandText = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", nameDict, columnsExcel, result.Substring(1))
                                cmd.ExecuteNonQuery()
                                ' Clearing after each row stops parameters from piling up into the
                                ' next row's INSERT.
                                cmd.Parameters.Clear()
                            Next
                        Next
                        ' The log keeps only the most recent load: it is emptied first, then given
                        ' one new row.
                        cmd.CommandText = "DELETE * FROM с_Журнал_Загрузки_Словарей;"
                        cmd.ExecuteNonQuery()
                        ' The load time is written into the SQL text as a formatted literal, so
                        ' only two ? marks remain: the file name and then the full path stored as
                        ' the status.
                        cmd.CommandText = "INSERT INTO с_Журнал_Загрузки_Словарей (Имя_Файла, Дата_Загрузки, Статус) VALUES(?, '" _
                                            + Format(Now, "yyyy.MM.dd HH:mm") + "', ?)"
                        cmd.Parameters.AddWithValue("@Имя_Файла", Path.GetFileName(dlg.FileName))
                        cmd.Parameters.AddWithValue("@Статус", dlg.FileName)
                        cmd.ExecuteNonQuery()
                        cmd.Parameters.Clear()
                        ' Commit happens only after both dictionaries and the log row were written
                        ' without error.
                        trntn.Commit()
                        cnctn_Excel_Dict.Close()
                    Catch ex As Exception
                        trntn.Rollback()
                        MsgBox(ex.Message)
                    Finally
                        ' The workbook is released on failure too.
                        If cnctn_Excel_Dict IsNot Nothing Then cnctn_Excel_Dict.Close()
                        cnnctn.Close()
                        cmd.Dispose()
                    End Try
                End Using
                MsgBox("Работа завершена.", MsgBoxStyle.Information, "Обновление словарей")
            Else
                MsgBox("Загрузка отменена.", MsgBoxStyle.Information, "Обновление словарей")
                'если отмена (т.е. Отменили выбор файла ..)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Загрузка словарей")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Maps a dictionary number to the column list that serves both as the sheet SELECT list and as
    ''' the INSERT column list, so it must match the sheet headers and the table columns alike. Any
    ''' other number yields "".
    ''' </summary>
    Public Function GetColumns(nm As Integer) As String
        GetColumns = ""
        Try
            Select Case nm
                Case 2
                    GetColumns = "КодСубъектаРФ, НаименованиеСубъектаРФ"
                Case 1
                    GetColumns = "КодСубъектаРФ, КодЛесничества, НаименованиеЛесничества"
                Case Else

                    GetColumns = ""
            End Select
        Catch ex As Exception
            GetColumns = ""
        End Try
    End Function
    ''' <summary>
    ''' Empties с_Вход only; the in-memory codeSub, codeLes, codeYear and codePeriod keep their
    ''' values. There is no Try, so errors go to the caller.
    ''' </summary>
    Public Sub ОчиститьБазу()
        Dim strCmdText As String
        Dim delLst As New List(Of String) From {"с_Вход"}
        Using bd As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            bd.Open()
            Dim cmd As New OleDbCommand
            cmd.Connection = bd
            For i As Integer = 0 To delLst.Count - 1
                strCmdText = "DELETE FROM  " + delLst(i)
                cmd.CommandText = strCmdText
                cmd.ExecuteNonQuery()
            Next
        End Using
    End Sub
    Public Function m_Год() As String
        'Возвращает год из таблицы входа
        Dim result As String = ""
        Try
            Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                cnBD_.Open()
                Dim cmd As New OleDbCommand

                cmd.Connection = cnBD_
                ' ExecuteScalar takes the first column of the first row, so with several distinct
                ' years only one comes back. An empty с_Вход makes it return Nothing, and the
                ' method then returns Nothing rather than "".
                cmd.CommandText = "SELECT DISTINCT Год AS ГодОТ FROM с_Вход;"
                result = cmd.ExecuteScalar()
                cmd.Dispose()
                cnBD_.Close()
            End Using
            Return result
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Binds the inner ComboBox of a ToolStripComboBox to the forestries of codeSub. frm "Аукционы"
    ''' uses Словарь_ЛесничествСуб, which includes the '*' and ' Субъект' rows; any other value uses
    ''' Словарь_Лесничеств. The filter and sort go onto the table's shared DefaultView, so they stay
    ''' in force for other controls bound to that view.
    ''' </summary>
    Public Sub m_ОбновлениеСписковСубЛеснTool(ByRef cmb As ToolStripComboBox, frm As String)
        Try
            Dim DefView As DataView
            If frm = "Аукционы" Then
                DefView = Параметры.ds.Tables("Словарь_ЛесничествСуб").DefaultView
            Else
                DefView = Параметры.ds.Tables("Словарь_Лесничеств").DefaultView
            End If
            'Обновляем поле коды лесничеств. Сперва  обновляется лесничество по коду субъекта,  а затем для выбора из этого списка согласно коду лесничества
            Dim ComboBox_ As ComboBox = cmb.ComboBox
            'делаем фильтр по строке (по определённом полю, например КодСубЛесн)
            Dim sFilter = "КодСубъектаРФ='" & codeSub & "'"

            ' With codeSub "77" and codeLes "05" the filter is "КодСубъектаРФ='77' AND
            ' КодЛесничества='05'".
            If codeLes <> "" And codeLes <> "00" Then
                sFilter = sFilter & " AND КодЛесничества='" & codeLes & "'"
            Else

            End If
            ' With codeLes "" or "00" the filter becomes "КодСубъектаРФ='77' OR КодСубъектаРФ='00'
            ' OR КодСубъектаРФ='99'", adding the synthetic '00' rows and any subject-99 rows. An
            ' empty codeSub leaves only those rows.
            If codeLes = "00" Or codeLes = "" Then
                sFilter = sFilter & " OR КодСубъектаРФ='00' OR КодСубъектаРФ='99'"
            End If
            DefView.RowFilter = sFilter
            DefView.Sort = "НаименованиеЛесничества"
            With ComboBox_
                .DataSource = DefView
                .DisplayMember = "НаименованиеЛесничества"
                .ValueMember = "КодЛесничества"
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь_СубъектовРФ.mdb - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try
    End Sub

    ''' <summary>
    ''' Удаляет лоты без видов использования и аукционы без лотов, пересчитывает цены лотов и перечни лотов аукционов
    ''' </summary>
    ''' <param name="param1">Режим; при "ЧистПустАукц" удаляются аукционы без лотов</param>
    ''' <returns>Пустая строка или текст ошибки</returns>
    Public Function m_ПочиститьОбновить(Optional param1 As String = "ЧистПустАукц")
        ' Template for the rollup passes: {0} is a column of Сп_ВидИспользования and {1} is the
        ' ВидыИспользования column being summed. For each lot, {1} is summed over its use-type
        ' rows grouped by the value in {0}, and that value is labelled as the КодВидИсп of the
        ' sum. Types whose {0} is Null take no part.
        Dim strSql As String = "SELECT V1.Год, V1.КодСубъектаРФ, V1.Аукцион_Дата, V1.Аукцион_Номер, V1.КодЛесничества, V1.Лот_Номер, Summ.{0} As КодВидИсп, Sum(V1.{1}) AS Сумма " +
                               "FROM ВидыИспользования AS V1 INNER JOIN (SELECT КодВидИсп, {0} FROM Сп_ВидИспользования WHERE Not {0} Is Null)  AS Summ " +
                               "ON V1.КодВидИсп = Summ.КодВидИсп " +
                               "GROUP BY V1.Год, V1.КодСубъектаРФ, V1.Аукцион_Дата, V1.Аукцион_Номер, V1.КодЛесничества, V1.Лот_Номер, Summ.{0};"
        Dim cldTbls As Boolean = False
        Using cnnctn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cnnctn.Open()
            ' Every step below runs in this one transaction: an error rolls all of them back and
            ' returns its message, and the summary box at the end is then skipped.
            Dim trntn As OleDbTransaction = cnnctn.BeginTransaction(IsolationLevel.ReadCommitted)
            Dim cmd As New OleDbCommand
            Dim rowsAffected As Integer = 0
            Dim strMessage As String = ""
            cmd.Connection = cnnctn
            cmd.Transaction = trntn
            Try
                ' The LEFT JOIN matches on all seven key columns, so a lot is deleted when no
                ' use-type row shares its year, subject, both forestry codes, auction date,
                ' auction number and lot number.
                cmd.CommandText = "DELETE Lt.* " +
                                    "FROM Лоты As Lt LEFT JOIN ВидыИспользования As Vw " +
                                        "ON (Lt.Лот_Номер = Vw.Лот_Номер) AND (Lt.КодЛесничества = Vw.КодЛесничества) AND (Lt.Аукцион_Номер = Vw.Аукцион_Номер) " +
                                            "AND (Lt.Аукцион_Дата = Vw.Аукцион_Дата) AND (Lt.КодЛесничестваАук = Vw.КодЛесничестваАук) AND (Lt.КодСубъектаРФ = Vw.КодСубъектаРФ) " +
                                            "AND (Lt.Год = Vw.Год) " +
                                    "WHERE Vw.Год Is Null;"
                rowsAffected = cmd.ExecuteNonQuery()
                ' rowsAffected is reset after each report so the auction count below is not mixed
                ' with the lot count.
                If rowsAffected > 0 Then
                    strMessage = String.Format("Из базы удалены лоты без видов использования (всего {0}).", rowsAffected)
                    rowsAffected = 0
                End If
                '' секция раздела "ДАННЫЕ ОБ АУКЦИОНЕ"
                If param1 = "ЧистПустАукц" Then
                    'ПОИСК АУКЦИОНОВ которых нет в лотах
                    cmd.CommandText = "DELETE FROM Аукционы As AU2 WHERE AU2.Аукцион_Номер IN " +
                                               "(SELECT  AU1.Аукцион_Номер FROM Аукционы As AU1 LEFT JOIN Лоты As LT " +
                                                   "ON (AU1.Аукцион_Номер = LT.Аукцион_Номер) AND (AU1.Аукцион_Дата = LT.Аукцион_Дата) " +
                                                   "AND (AU1.КодСубъектаРФ = LT.КодСубъектаРФ) AND (AU1.Год = LT.Год) " +
                                                "WHERE LT.Год Is Null AND AU1.Год = AU2.Год " +
                                                     "AND AU1.КодСубъектаРФ=AU2.КодСубъектаРФ " +
                                                     "AND AU1.Аукцион_Дата=AU2.Аукцион_Дата)"
                    ' The statement above deletes an auction when its number appears among
                    ' auctions of the same year, subject and date that have no lot on year,
                    ' subject, date and number. It runs only when param1 is "ЧистПустАукц", the
                    ' default.
                    rowsAffected = cmd.ExecuteNonQuery()
                    If rowsAffected > 0 Then
                        strMessage += IIf(strMessage = "", "", vbCrLf) + _
                                            String.Format("Из базы удалены аукционы без лотов (всего {0}).", rowsAffected)
                        rowsAffected = 0
                    End If
                End If

                ''ТУТ БУДЕТ ЦЕНА И СУММА объекта
                cmd.CommandText = "UPDATE ВидыИспользования SET Площадь_га = 0, Цена_нач_ставка_ед = 0, Цена_начальная_ед = 0, Цена_аукциона_ед = 0, " +
                        "Цена_нач_ставка_лот = 0, Цена_начальная_лот = 0, Цена_аукциона_лот = 0 WHERE [КодВидИсп]<>'01000000' And [КодВидИсп] Like '01%';"
                ' The statement above zeroes the area and all six prices of every use type whose
                ' code starts with '01' except '01000000' itself, for example '01010000', before
                ' the sums are rebuilt.
                rowsAffected = cmd.ExecuteNonQuery()

                ' For use types measured in hectares the annual volume is set to the area, so they
                ' add their area into the volume sums that follow.
                cmd.CommandText = "UPDATE ВидыИспользования SET УстЕжОбъём = Площадь_га WHERE КодВидИсп in (SELECT КодВидИсп FROM Сп_ВидИспользования WHERE ЕдИзм='га')"
                rowsAffected = cmd.ExecuteNonQuery()

                ' Each key is a ВидыИспользования column to rebuild, and its value is the
                ' Сп_ВидИспользования column that says which code the sum lands on: the volume
                ' uses СуммаОбъем, and all six prices use СуммаЦена.
                Dim dctUpdCol As New Dictionary(Of String, String) From {{"УстЕжОбъём", "СуммаОбъем"},
                    {"Цена_нач_ставка_ед", "СуммаЦена"},
                            {"Цена_начальная_ед", "СуммаЦена"},
                            {"Цена_аукциона_ед", "СуммаЦена"},
                            {"Цена_нач_ставка_лот", "СуммаЦена"},
                            {"Цена_начальная_лот", "СуммаЦена"},
                            {"Цена_аукциона_лот", "СуммаЦена"}}
                ' Each pass empties the temporary table, fills it from the template, then writes
                ' the sums back onto the ВидыИспользования rows whose code and lot keys match. The
                ' write-back join omits КодЛесничестваАук, because the temporary table does not
                ' carry it.
                For Each itm As KeyValuePair(Of String, String) In dctUpdCol
                    cmd.CommandText = "DELETE * FROM ВидыИспользованияВременная"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "INSERT INTO ВидыИспользованияВременная (Год, КодСубъектаРФ, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер, КодВидИсп, Сумма ) " +
                           String.Format(strSql, itm.Value, itm.Key)
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = String.Format("UPDATE ВидыИспользования INNER JOIN ВидыИспользованияВременная " +
                                "ON (ВидыИспользованияВременная.КодВидИсп = ВидыИспользования.КодВидИсп) AND (ВидыИспользованияВременная.Лот_Номер = ВидыИспользования.Лот_Номер) AND (ВидыИспользованияВременная.КодЛесничества = ВидыИспользования.КодЛесничества) AND (ВидыИспользованияВременная.Аукцион_Номер = ВидыИспользования.Аукцион_Номер) AND (ВидыИспользованияВременная.Аукцион_Дата = ВидыИспользования.Аукцион_Дата) AND (ВидыИспользования.КодСубъектаРФ = ВидыИспользованияВременная.КодСубъектаРФ) AND (ВидыИспользования.Год = ВидыИспользованияВременная.Год) " +
                                "SET ВидыИспользования.{0} = ВидыИспользованияВременная.Сумма", itm.Key)
                    cmd.ExecuteNonQuery()
                Next
                Dim strEd As String
                ' Converts between unit and lot prices according to the lot's ЕдЦены. For "За
                ' единицу измерения", the lot prices become unit price times УстЕжОбъём; for "За
                ' лот", the unit prices become lot price divided by УстЕжОбъём. Only rows with a
                ' non-zero volume and a non-Null area take part. For example, 150 per unit times
                ' 20 gives ROUND(3000.000001, 2) = 3000.
                For Each itm2 As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {{"ед", "За единицу измерения"}, {"лот", "За лот"}}
                    ' strEd names the side being written, the opposite of the key: a key "ед"
                    ' reads the _ед prices and writes the _лот ones.
                    strEd = IIf(itm2.Key = "ед", "лот", "ед")
                    cmd.CommandText = String.Format("UPDATE ВидыИспользования AS V INNER JOIN " & _
                        "(SELECT Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, Vw.КодЛесничества, Vw.Лот_Номер, Vw.КодВидИсп, " & _
                                          "ROUND(Vw.Цена_нач_ставка_{0}" & IIf(itm2.Value = "За единицу измерения", "*", "/") & "Vw.УстЕжОбъём+0.000001,2) AS Цена_нач_ставка_{1}, " & _
                                          "ROUND(Vw.Цена_начальная_{0}" & IIf(itm2.Value = "За единицу измерения", "*", "/") & "Vw.УстЕжОбъём+0.000001,2) AS Цена_начальная_{1}, " & _
                                          "ROUND(Vw.Цена_аукциона_{0}" & IIf(itm2.Value = "За единицу измерения", "*", "/") & "Vw.УстЕжОбъём+0.000001,2) AS Цена_аукциона_{1} " & _
                            "FROM Лоты AS Lt INNER JOIN ВидыИспользования AS Vw " & _
                                "ON (Lt.Лот_Номер = Vw.Лот_Номер) AND (Lt.КодЛесничества = Vw.КодЛесничества) AND (Lt.Аукцион_Номер = Vw.Аукцион_Номер) AND (Lt.Аукцион_Дата = Vw.Аукцион_Дата) " & _
                                "AND (Lt.КодЛесничестваАук = Vw.КодЛесничестваАук) AND (Lt.КодСубъектаРФ = Vw.КодСубъектаРФ) AND (Lt.Год = Vw.Год) " & _
                            "WHERE (((Lt.ЕдЦены)='{2}') AND ((Vw.УстЕжОбъём)<>0 And Not (Vw.Площадь_га) Is Null)))  AS Upd " & _
                                "ON (V.КодВидИсп = Upd.КодВидИсп) AND (Upd.Лот_Номер = V.Лот_Номер) AND (V.КодЛесничества = Upd.КодЛесничества) AND (Upd.Аукцион_Номер = V.Аукцион_Номер) " & _
                                    "AND (V.Аукцион_Дата = Upd.Аукцион_Дата) AND (V.КодЛесничестваАук = Upd.КодЛесничестваАук) AND (V.КодСубъектаРФ = Upd.КодСубъектаРФ) AND (V.Год = Upd.Год) " & _
                        "SET V.Цена_нач_ставка_{1} = Upd.Цена_нач_ставка_{1}, V.Цена_начальная_{1} = Upd.Цена_начальная_{1}, V.Цена_аукциона_{1} = Upd.Цена_аукциона_{1}", _
                        itm2.Key, strEd, itm2.Value)
                    rowsAffected = cmd.ExecuteNonQuery()
                    ' In the condition AND binds tighter than OR, so it reads as (this price unit
                    ' AND area 0) OR volume Null: rows with a Null volume get their derived prices
                    ' zeroed whatever the lot's unit.
                    cmd.CommandText = String.Format("UPDATE ВидыИспользования AS Vw  INNER JOIN  Лоты AS Lt ON (Lt.Лот_Номер = Vw.Лот_Номер) AND (Vw.КодЛесничества = Lt.КодЛесничества) AND (Lt.Аукцион_Номер = Vw.Аукцион_Номер) AND (Vw.Аукцион_Дата = Lt.Аукцион_Дата) AND (Lt.КодЛесничестваАук = Vw.КодЛесничестваАук) AND (Vw.КодСубъектаРФ = Lt.КодСубъектаРФ) AND (Lt.Год = Vw.Год) " + _
                                                     "SET Vw.Цена_нач_ставка_{1}  = 0, Vw.Цена_начальная_{1}= 0, Vw.Цена_аукциона_{1}= 0 WHERE (Lt.ЕдЦены='{0}' AND Vw.Площадь_га=0 Or Vw.УстЕжОбъём Is Null)", itm2.Value, strEd)
                    rowsAffected = cmd.ExecuteNonQuery()
                Next

                'Таблица Лоты Здесь надо найти наличие таблицы с именем "ЛотыВременная" и её удалить
                Dim schmTbls As DataTable = cnnctn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                ' The schema restriction "TABLE" lists user tables only, and cldTbls is set when
                ' ЛотыВременная is among them.
                For i As Integer = 0 To schmTbls.Rows.Count - 1
                    For j As Integer = 0 To listTables.Count - 1
                        If schmTbls.Rows(i).Item("TABLE_NAME").ToString = "ЛотыВременная" Then
                            cldTbls = True
                        End If
                    Next
                Next
                ' A leftover ЛотыВременная is dropped, so SELECT INTO can recreate it without
                ' clashing with an existing table.
                If cldTbls Then
                    cmd.CommandText = "DROP TABLE ЛотыВременная "
                    cmd.ExecuteNonQuery()
                End If
                ' SELECT INTO followed by DELETE leaves an empty table with exactly the column
                ' layout of Лоты, ready for the per-lot totals.
                cmd.CommandText = "SELECT * INTO ЛотыВременная FROM Лоты"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "DELETE FROM ЛотыВременная"
                cmd.ExecuteNonQuery()
                ' Totals only the top-level use types, whose code ends in '000000', for example
                ' '01000000'. The lot prices are the sums, and the unit prices are the sums
                ' divided by the lot's area, rounded to 2 places. A 10 ha lot with top-level lot
                ' prices 1200 and 800 gets 2000 per lot and 200 per unit.
                cmd.CommandText = "INSERT INTO ЛотыВременная(Год,КодСубъектаРФ,КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер, " + _
                                       "Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, Цена_нач_ставка_лот, Цена_начальная_лот,Цена_аукциона_лот) " + _
                                    "SELECT Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, Vw.КодЛесничества, Vw.Лот_Номер, ROUND(Sum(Vw.Цена_нач_ставка_лот)/Lt.Площадь_га,2) AS [Sum-Цена_нач_ставка_ед], " + _
                                        "ROUND(Sum(Vw.Цена_начальная_лот)/Lt.Площадь_га,2) AS [Sum-Цена_начальная_ед], ROUND(Sum(Vw.Цена_аукциона_лот)/Lt.Площадь_га,2) AS [Sum-Цена_аукциона_ед], " + _
                                        "Sum(Vw.Цена_нач_ставка_лот) AS [Sum-Цена_нач_ставка_лот], Sum(Vw.Цена_начальная_лот) AS [Sum-Цена_начальная_лот], " + _
                                        "Sum(Vw.Цена_аукциона_лот) AS [Sum-Цена_аукциона_лот]  " + _
                                    "FROM Лоты AS Lt INNER JOIN ВидыИспользования AS Vw " + _
                                        "ON (Lt.Лот_Номер = Vw.Лот_Номер) AND (Lt.КодЛесничества = Vw.КодЛесничества) AND (Lt.Аукцион_Номер = Vw.Аукцион_Номер) AND (Lt.Аукцион_Дата = Vw.Аукцион_Дата) " + _
                                        "AND (Lt.КодЛесничестваАук = Vw.КодЛесничестваАук) AND (Lt.КодСубъектаРФ = Vw.КодСубъектаРФ) AND (Lt.Год = Vw.Год) " + _
                                    "WHERE (((Vw.КодВидИсп) Like '%000000')) " + _
                                    "GROUP BY Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, Vw.КодЛесничества, Vw.Лот_Номер, Lt.Площадь_га;"
                cmd.ExecuteNonQuery()
                ' The totals are copied onto Лоты through the same seven-column key.
                cmd.CommandText = "UPDATE Лоты INNER JOIN ЛотыВременная " + _
                                          "ON (Лоты.Лот_Номер = ЛотыВременная.Лот_Номер) AND (Лоты.КодЛесничества = ЛотыВременная.КодЛесничества) " + _
                                              "AND (Лоты.Аукцион_Номер = ЛотыВременная.Аукцион_Номер) AND (Лоты.Аукцион_Дата = ЛотыВременная.Аукцион_Дата) " + _
                                              "AND (Лоты.КодЛесничестваАук = ЛотыВременная.КодЛесничестваАук) AND (Лоты.КодСубъектаРФ = ЛотыВременная.КодСубъектаРФ) AND (Лоты.Год = ЛотыВременная.Год) " + _
                                     "SET Лоты.Цена_нач_ставка_ед=ЛотыВременная.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед=ЛотыВременная.Цена_начальная_ед, Лоты.Цена_аукциона_ед=ЛотыВременная.Цена_аукциона_ед, " + _
                                         "Лоты.Цена_нач_ставка_лот=ЛотыВременная.Цена_нач_ставка_лот, Лоты.Цена_начальная_лот=ЛотыВременная.Цена_начальная_лот, " + _
                                         "Лоты.Цена_аукциона_лот=ЛотыВременная.Цена_аукциона_лот"
                cmd.ExecuteNonQuery()
                'формирование перечня лотов каждого аукциона
                Dim dt As New DataTable
                Dim strLots As String = ""
                ' The crosstab yields one row per auction: columns 0 to 4 hold year, subject,
                ' auction forestry, date and number, and then there is one column per distinct lot
                ' number in the whole table. A cell is filled only where that auction has that
                ' lot.
                cmd.CommandText = "TRANSFORM First(Лот_Номер) AS FstЛотНомер " +
                                                            "SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер FROM Лоты " +
                                                            "GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер " +
                                                            "PIVOT Лот_Номер"
                Dim dataRdr As OleDbDataReader = cmd.ExecuteReader()
                Dim list As New List(Of Short)
                dt.Load(dataRdr)
                ' The crosstab rows are already loaded into dt, so cmd can be reused for the
                ' updates in this loop.
                For i As Integer = 0 To dt.Rows.Count - 1
                    strLots = ""
                    list.Clear()
                    ' Lot columns start at index 5, after the five row headings. An auction with
                    ' lots 1, 2, 3 and 5 yields those four non-empty cells, and ListToString makes
                    ' "1-3, 5".
                    For j As Integer = 5 To dt.Columns.Count - 1
                        If dt.Rows(i)(j).ToString <> "" Then
                            list.Add(dt.Rows(i)(j).ToString)
                        End If
                    Next
                    strLots = ListToString(list)
                    ' The date goes into the text as a literal through convertDate, and the other
                    ' keys are bound in ? order: list, year, subject, forestry, number. Column 2
                    ' of the crosstab is the lot's КодЛесничестваАук, matched against the
                    ' auction's КодЛесничества.
                    cmd.CommandText = String.Format("UPDATE Аукционы SET ПереченьЛотов = ? WHERE Год=? AND КодСубъектаРФ=? AND " + _
                                        "КодЛесничества=? AND Аукцион_Дата={0} AND Аукцион_Номер=?",
                                        convertDate(dt.Rows(i)(3).ToString))
                    cmd.Parameters.AddWithValue("@ПереченьЛотов", strLots)
                    cmd.Parameters.AddWithValue("@Год", dt.Rows(i)(0).ToString())
                    cmd.Parameters.AddWithValue("@КодСубъектаРФ", dt.Rows(i)(1).ToString())
                    cmd.Parameters.AddWithValue("@КодЛесничества", dt.Rows(i)(2).ToString())
                    cmd.Parameters.AddWithValue("@Аукцион_Номер", dt.Rows(i)(4).ToString())
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()
                Next
                dt.Clear()
                ' Removes lots filed under a single-forestry auction whose own forestry differs: a
                ' lot with КодЛесничестваАук '05' and КодЛесничества '07' is deleted, while any
                ' lot under a joint '00' auction stays.
                cmd.CommandText = "DELETE FROM Лоты WHERE КодЛесничестваАук<>'00' AND КодЛесничества <>КодЛесничестваАук"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "DELETE * FROM ВидыИспользованияВременная"
                cmd.ExecuteNonQuery()



                trntn.Commit()
            Catch ex As Exception
                trntn.Rollback()
                Return ex.Message
            Finally
                ' Runs after either the commit or the rollback and drops ЛотыВременная again,
                ' using the same schema scan, so the table never remains after the method.
                cldTbls = False
                Dim schmTbls As DataTable = cnnctn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                For i As Integer = 0 To schmTbls.Rows.Count - 1
                    For j As Integer = 0 To listTables.Count - 1
                        If schmTbls.Rows(i).Item("TABLE_NAME").ToString = "ЛотыВременная" Then
                            cldTbls = True
                        End If
                    Next
                Next
                If cldTbls Then
                    cmd.CommandText = "DROP TABLE ЛотыВременная "
                    cmd.ExecuteNonQuery()
                End If
                cnnctn.Close()
            End Try
            ' Reached only on the success path, and only when some lots or auctions were deleted.
            If strMessage <> "" Then
                MsgBox(strMessage, MsgBoxStyle.Information, "Чистка информации")

            End If
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Imports Аукционы, Лоты and ВидыИспользования from every .mdb or .dat file in the Загрузка
    ''' folder. Each file is checked, then the local rows for the target subject and forestry are
    ''' deleted and the file's rows inserted, on a connection per file without a transaction.
    ''' lstbox_Files must list the same files in the same order, because one index addresses both.
    ''' Within this method codeSub is the parameter, which hides the shared field of the same name.
    ''' </summary>
    Sub Импорт(ByRef frmImp As frmИмпорт, codeSub As String, codeLesn As String, ByRef lstbox_Files As ListBox)
        Dim blnFlagSelectSub = False
        Dim strResult As String = ""
        Dim intCntRows As Integer = 0
        Dim intCntTables As Integer = 0
        Dim intCntAllTables As Integer = 0
        Dim intCntFiles As Integer
        Dim listTableImp As New List(Of String) From {"Аукционы", "Лоты", "ВидыИспользования"}
        Dim strCmdText As String

        Dim cdLesImp As String = ""
        Dim versionImp As String = ""
        'REM ------------------------------------------------------------- '
        'REM ПОДОГОТОВКА К ИМПОРТУ ИНФОРМАЦИИ ИЗ ФАЙЛОВ В СТРУКТУРУ ОБЪЕКТА '
        'REM ------------------------------------------------------------- '
        Dim codeLesn_temp = Параметры.codeLes
        Dim rowsAffected As Integer = 0
        Dim flagCheckImp = False
        Try
            ' The protocol is restarted for each run.
            WriterTXT(fileProtocol, "", False)
            ' EnumerateFiles returns full paths, which are later compared with Параметры.strBD and
            ' passed on as the source database.
            Dim lstFiles As List(Of String) = Directory.EnumerateFiles(Application.StartupPath + "\Загрузка") _
                                               .Select(Function(file) file) _
                                                .Where(Function(file) file.EndsWith(".mdb") Or file.EndsWith(".dat")).ToList
            ' Exit Sub still runs the Finally block, which shows strResult instead of the summary.
            If lstFiles.Count = 0 Then
                strResult = "В папке Загрузка нет данных для импорта."
                Exit Sub
            End If
            ' ProgressBar1 counts files; ProgressBar2 counts steps within one file, one for
            ' opening plus one per table, so 4 in all.
            frmImp.ProgressBar1.Maximum = lstFiles.Count
            frmImp.ProgressBar2.Maximum = listTableImp.Count + 1
            intCntFiles = -1
            For Each itm As String In lstFiles
                intCntFiles += 1
                intCntRows = 0
                intCntTables = 0
                frmImp.ProgressBar2.Value = 0
                ' Importing the open database into itself stops the whole import, not just this
                ' file.
                If Параметры.strBD = itm Then
                    strResult = "Вы пытаетесь загрузить базу из самой в себя"
                    Exit Sub
                End If
                'Проверка, является ли выбранный файл БД 13-ОИП
                strResult = ПроверкаНа13ОИП(itm, codeSub, cdLesImp, versionImp, blnFlagSelectSub)
                If strResult.Length > 0 Then
                    ' A file of another subject is skipped silently: no error mark, no protocol
                    ' entry, and, since blnFlagSelectSub is set for it, no effect on flagCheckImp.
                    ' Every other failed check marks the file, logs it and sets flagCheckImp.
                    If Not strResult.Contains("другому субъекту") Then
                        lstbox_Files.Items(intCntFiles) = "(ошибка) " + lstbox_Files.Items(intCntFiles) ' выводим статус ошибка для выбранных

                        WriterTXT(fileProtocol, "".PadLeft(90, "-"), True)
                        WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ДАТА:", "".PadLeft(11, " "), Date.Now.ToString("yyyy.MM.dd HH:mm")), True)
                        WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ДЕЙСТВИЕ:", "".PadLeft(7, " "), "Импорт информации из 13 ОИП раздел 1"), True)
                        WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ФАЙЛ:", "".PadLeft(11, " "), itm), True)
                        WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ОШИБКА:", "".PadLeft(11, " "), strResult), True)
                    End If
                    ' Clearing strResult keeps one file's error from appearing in the final
                    ' message; flagCheckImp reports it instead.
                    strResult = ""
                    If Not blnFlagSelectSub Then
                        flagCheckImp = True
                    End If
                    blnFlagSelectSub = False
                Else
                    WriterTXT(fileProtocol, "".PadLeft(90, "-"), True)
                    WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ДАТА:", "".PadLeft(11, " "), Date.Now.ToString("yyyy.MM.dd HH:mm")), True)
                    WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ДЕЙСТВИЕ:", "".PadLeft(7, " "), "Импорт информации из 13 ОИП раздел 1"), True)
                    WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ФАЙЛ:", "".PadLeft(11, " "), itm), True)
                    intCntAllTables = listTableImp.Count + 1
                    Using cnnctn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                        Dim strMassLes As String
                        Try
                            cnnctn.Open()
                            System.Windows.Forms.Application.DoEvents()
                            Thread.Sleep(300)
                            frmImp.ProgressBar2.Value += 1
                            ' A file is rejected only when both the program's and the file's
                            ' forestry are specific and differ: program '05' with file '07' is
                            ' rejected, while program '00' accepts any file and a '00' file is
                            ' accepted everywhere. Continue For still closes this file's
                            ' connection through the Using.
                            If cdLesImp <> "00" And codeLesn_temp <> "00" And codeLesn_temp <> cdLesImp Then
                                lstbox_Files.Items(intCntFiles) = "(ошибка) " + lstbox_Files.Items(intCntFiles)
                                WriterTXT(fileProtocol, "".PadLeft(90, "-"), True)
                                WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ДАТА:", "".PadLeft(11, " "), Date.Now.ToString("yyyy.MM.dd HH:mm")), True)
                                WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ДЕЙСТВИЕ:", "".PadLeft(7, " "), "Импорт информации из 13 ОИП раздел 1"), True)
                                WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ФАЙЛ:", "".PadLeft(11, " "), itm), True)
                                WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "ОШИБКА:", "".PadLeft(11, " "), "В загружаемом файле не то лесничество, что выбрано в программе!"), True)
                                strResult = ""
                                flagCheckImp = True
                                Continue For
                            End If
                            ' The scope of the replaced data is the file's forestry when the
                            ' program is set to '00', otherwise the program's. When both are '00',
                            ' whole tables are replaced.
                            If codeLesn_temp = "00" Then
                                strMassLes = cdLesImp
                            Else
                                strMassLes = codeLesn_temp
                            End If

                            Dim cmd As New OleDbCommand
                            cmd.Connection = cnnctn
                            For index As Integer = 0 To listTableImp.Count - 1
                                strCmdText = ""
                                rowsAffected = 0
                                ' Scope '00' empties the table for every subject, not only
                                ' codeSub.
                                If strMassLes = "00" Then
                                    strCmdText = "DELETE FROM  " + listTableImp(index)
                                Else
                                    ' Аукционы carries the auction's forestry in КодЛесничества,
                                    ' the other two tables in КодЛесничестваАук, hence the suffix.
                                    ' Scope '05' on Лоты gives "DELETE FROM  Лоты WHERE
                                    ' КодСубъектаРФ =? AND КодЛесничестваАук =?".
                                    strCmdText = "DELETE FROM  " + listTableImp(index) + " WHERE КодСубъектаРФ =?" & _
                                                 " AND КодЛесничества" & IIf(listTableImp(index) = "Аукционы", "", "Аук") & " =?"
                                    cmd.Parameters.AddWithValue("@КодСубъектаРФ", If(codeSub, ""))
                                    cmd.Parameters.AddWithValue("@КодЛесничества", strMassLes)
                                End If

                                cmd.CommandText = strCmdText
                                rowsAffected = cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                Console.WriteLine("        del: " & rowsAffected)
                                rowsAffected = 0
                                ' Reads the source table through Jet's bracketed external-database
                                ' syntax and RIGHT JOINs it with the local table on subject,
                                ' forestry, year, number and date. A file row is kept only when no
                                ' local row matches, and, for a specific scope, only when it
                                ' belongs to that forestry.
                                strCmdText = "INSERT INTO " + listTableImp(index) + " SELECT * FROM (SELECT Dog.* FROM " + listTableImp(index) + " RIGHT JOIN " +
                              "(SELECT * FROM [MS Access;DATABASE=" + itm + ";PWD=YOUR_DB_PASSWORD].[" + listTableImp(index) + "])  AS Dog ON " +
                              "(" + listTableImp(index) + ".КодСубъектаРФ = Dog.КодСубъектаРФ) AND (" + listTableImp(index) + ".КодЛесничества" & IIf(listTableImp(index) = "Аукционы", "", "Аук") & " = Dog.КодЛесничества) " &
                              " AND (" & listTableImp(index) & ".Год = Dog.Год) " &
                              " AND (" & listTableImp(index) & ".Аукцион_Номер = Dog.Аукцион_Номер) AND " &
                              "(" & listTableImp(index) & ".Аукцион_Дата = Dog.Аукцион_Дата) " &
                              "WHERE (((" & listTableImp(index) & ".КодСубъектаРФ) Is Null) AND ((" & listTableImp(index) & ".КодЛесничества) Is Null) AND ((" & listTableImp(index) & ".Аукцион_Номер) Is Null) AND ((" & listTableImp(index) & ".Аукцион_Дата) Is Null))" &
                              IIf(strMassLes = "00", "", " AND Dog.КодЛесничества" & IIf(listTableImp(index) = "Аукционы", "", "Аук") & "=?") & ")"
                                ' The insert has a ? mark only when the forestry filter was added
                                ' to its text, so the parameter is added under the same condition.
                                If strMassLes <> "00" Then
                                    cmd.Parameters.AddWithValue("@КодЛесничества", strMassLes)
                                End If

                                cmd.CommandText = strCmdText
                                rowsAffected = cmd.ExecuteNonQuery()
                                cmd.Parameters.Clear()
                                Console.WriteLine("        ins: " & rowsAffected)
                                WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "Импортировано:", "".PadLeft(11, " "), rowsAffected & " строк в таблицу " & listTableImp(index)), True)
                                intCntTables += 1
                                Application.DoEvents()

                                Thread.Sleep(300)
                                frmImp.ProgressBar2.Value += 1
                            Next
                            ' After the three tables, АукционыКлючи is emptied and auctions of any
                            ' year other than tmp_Год are deleted, across all subjects and not
                            ' only the imported ones.
                            strCmdText = "DELETE * FROM АукционыКлючи"
                            cmd.CommandText = strCmdText
                            cmd.ExecuteNonQuery()
                            cmd.CommandText = "DELETE * FROM Аукционы WHERE Год <> ?;"
                            cmd.Parameters.AddWithValue("@Год", tmp_Год.ToString)
                            rowsAffected = cmd.ExecuteNonQuery()
                            cmd.Parameters.Clear()
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            strResult = ex.Message
                            If strResult.Length > 0 Then
                                WriterTXT(fileProtocol, String.Format("{0}{1}{2}", "Ошибка:", "".PadLeft(11, " "), strResult), True)
                            End If
                            ' The file counts as an error, as in the forestry check above.
                            lstbox_Files.Items(intCntFiles) = "(ошибка) " + lstbox_Files.Items(intCntFiles)
                            strResult = ""
                            flagCheckImp = True
                            Continue For
                        End Try
                    End Using
                    ' Only a file that passed every step is counted on ProgressBar1 and marked
                    ' successful.
                    System.Windows.Forms.Application.DoEvents()
                    Thread.Sleep(300)
                    frmImp.ProgressBar1.Value += 1
                    lstbox_Files.Items(intCntFiles) = "(успешно) " + lstbox_Files.Items(intCntFiles)
                End If
            Next
        Catch ex As Exception
            MsgBox("Ошибка Импорт: " + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Oшибка")
        Finally
            ' strResult is non-empty only for the early stops, such as an empty folder or
            ' self-import; otherwise the message depends on whether any file failed.
            If strResult <> "" Then
                MsgBox(strResult, MsgBoxStyle.Exclamation, "Импорт")
            ElseIf flagCheckImp Then
                MsgBox("При импорте были ошибки, подробнее в ПротоколЗагрузки.", MsgBoxStyle.Information, "Импорт")

                If File.Exists(fileProtocol) Then

                Else
                    MsgBox("Файл ПротоколЗагрузки.txt почему-то не существует!", MsgBoxStyle.Exclamation, "Ошибки")

                End If
            Else
                MsgBox("Импорт завершен. Сформирован протокол загрузки.", MsgBoxStyle.Information, "Импорт")
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Opens nameBD and returns "" when it looks like a valid source, otherwise the text of the
    ''' first failed check. It needs all eleven listed tables, a version row carrying appCodeBD, a
    ''' subject equal to codeSub, a year equal to the shared codeYear, and at least one auction. The
    ''' file's forestry and version come back through cdLes and version_Imp; paramNotSub is set only
    ''' for a subject mismatch. Any exception gives one generic text.
    ''' </summary>
    Public Function ПроверкаНа13ОИП(nameBD As String, codeSub As String, ByRef cdLes As String, ByRef version_Imp As String, ByRef paramNotSub As Boolean) As String
        Try
            Dim lstTables As New List(Of String) From {"с_Вход", "с_Версия", "Аукционы", "ВидыИспользования", "Лоты", "ВидыИспользованияВременная", "Год", "Коэффициенты", "КоэффРекреации", "Словарь_Лесничеств", "Словарь_СубъектовРФ"}
            Dim cnt_ = lstTables.Count
            Dim rowsAffected As Integer
            Using cnnctn As New OleDbConnection(String.Format(Параметры.strConnBD, nameBD))
                cnnctn.Open()
                Dim sch As DataTable = cnnctn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                ' cnt_ starts at 11 and drops by one for each listed name found; table names are
                ' unique within a database, so it reaches 0 exactly when all are present, and
                ' extra tables do not matter.
                For i As Integer = 0 To sch.Rows.Count - 1
                    For j As Integer = 0 To lstTables.Count - 1
                        If sch.Rows(i).Item("TABLE_NAME").ToString = lstTables.Item(j) Then
                            cnt_ -= 1
                        End If
                    Next
                Next
                If cnt_ <> 0 Then
                    Return "База не явлется БД 13-ОИП раздел 1 или база повреждена: " + nameBD
                End If
                Dim cmd As OleDbCommand
                Dim dr As OleDbDataReader
                ' The comma join pairs every с_Версия row with every с_Вход row; with one row in
                ' each, exactly one pair is checked. When either table is empty no row comes back,
                ' these checks pass, and cdLes and version_Imp keep their earlier values.
                cmd = New OleDbCommand("SELECT с_Версия.Версия, с_Версия.КодБазы, с_Вход.КодСубъектаРФ, с_Вход.КодЛесничества, с_Вход.Год FROM с_Версия, с_Вход;", cnnctn)
                dr = cmd.ExecuteReader()
                Do While dr.Read()
                    If appCodeBD <> dr(1).ToString Then
                        Return "Загружаемый файл не является файлом АРМ 13 ОИП 1 раздел: " + nameBD
                    End If
                    version_Imp = dr(0).ToString
                    ' The subject test comes before the forestry is read, so on a subject mismatch
                    ' cdLes is left unchanged.
                    If codeSub <> dr(2).ToString Then
                        paramNotSub = True
                        Return "Загружаемый файл пренадлежит другому субъекту: " + nameBD
                    End If
                    cdLes = dr(3).ToString
                    If codeYear <> dr(4).ToString Then
                        Return "Загружаемый файл содержит данные по другому году: " + nameBD
                    End If
                Loop
                dr.Close()
                rowsAffected = 0
                Dim lst As New List(Of String) From {"Аукционы"}
                For Each itm As String In lst
                    ' Count of КодСубъектаРФ counts only non-Null values, so auctions without a
                    ' subject do not count toward the "has data" test.
                    cmd.CommandText = String.Format("SELECT Count(КодСубъектаРФ) AS [Cnt] FROM {0};", itm)
                    dr = cmd.ExecuteReader()
                    Do While dr.Read()
                        rowsAffected += dr(0)
                    Loop
                    dr.Close()
                Next
                ' A valid file with no auctions fails here, and it is not treated as a different
                ' subject.
                If rowsAffected = 0 Then
                    Return "Загружаемый файл не содержит информации по выбранной организации." + nameBD
                End If
            End Using
            Return ""
        Catch ex As Exception
            Return "Ошибка при проверке БД" + nameBD
        End Try
    End Function
    ''' <summary>
    ''' Copies the open database into АрхивыДляПересылки as a .dat file, compresses it to .dat.zip
    ''' and deletes the .dat. The name is "БД_13_ОИП_1_&lt;version&gt;_&lt;subject&gt;", plus
    ''' "_&lt;forestry&gt;" unless the forestry is "(Все)", then the year and period texts from the
    ''' main form.
    ''' </summary>
    Public Sub СоздатьПересФайл(nameSub As String, nameLes As String, Period As String)
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim strFileName As String = "БД_13_ОИП_1_" + Параметры.Version + "_" + nameSub & IIf(nameLes <> "(Все)", "_" + nameLes, "") & "_" & frmГлавная.cmbox_ГодR.Text & "_" & frmГлавная.cmbox_ПериодR.Text
            Dim strFolder As String = Application.StartupPath + "\АрхивыДляПересылки\"
            strFileName = strFileName.Replace("""", "")
            ' File.Copy without an overwrite flag fails when the target exists, so an old .dat is
            ' removed first; a folder with that name cannot be removed this way, so the method
            ' stops with a message instead.
            If File.Exists(strFolder + strFileName + ".dat") Then
                File.Delete(strFolder + strFileName + ".dat")
            End If
            If Directory.Exists(strFolder + strFileName + ".dat") Then

                MsgBox("В папке АрхивыДляПересылки есть ПАПКА с именем " + strFolder + strFileName + ".dat" + vbCrLf + "Удалите ее и снова попробуйте создать архив для пересылки", MsgBoxStyle.Exclamation, "Ошибка")
                Exit Sub
            End If
            ' An existing .dat.zip is not checked, because File.Create in Compress replaces it.
            File.Copy(strBD, strFolder + strFileName + ".dat")
            Compress(strFolder + strFileName + ".dat")
            File.Delete(strFolder + strFileName + ".dat")
            MsgBox("Создан транспортный файл " + vbCrLf + strFileName + ".dat.zip" + vbCrLf + " и помещен в папку АрхивыДляПересылки", MsgBoxStyle.Information, "Выполнено")
        Catch ex As Exception

            MsgBox("Ошибка при создании транспортного файла!" + vbCrLf + ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub
    ''' <summary>
    ''' Writes nameFile plus ".zip" as a GZip stream of the whole file. Hidden files and files
    ''' already ending in ".zip" are left alone, and no output is written for them.
    ''' </summary>
    Private Sub Compress(ByVal nameFile As String)
        Dim fileToCompress As FileInfo = New FileInfo(nameFile)
        Using originalFileStream As FileStream = fileToCompress.OpenRead()
            If (File.GetAttributes(fileToCompress.FullName) And FileAttributes.Hidden) _
               <> FileAttributes.Hidden And fileToCompress.Extension <> ".zip" Then

                Using compressedFileStream As FileStream = File.Create(fileToCompress.FullName + ".zip")
                    Using compressionStream As Compression.GZipStream = New Compression.GZipStream(compressedFileStream, Compression.CompressionMode.Compress)
                        originalFileStream.CopyTo(compressionStream)

                        Console.WriteLine("Compressed {0} from {1} to {2} bytes.", _
                            fileToCompress.Name, fileToCompress.Length.ToString(), compressedFileStream.Length.ToString())
                    End Using
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Rebuilds с_Контроль with the input checks, writes a report to file_ОшибокКонтроля and opens
    ''' it. msgShow controls only the message boxes for "no auctions" and "no errors". Returns "" or
    ''' an error text.
    ''' </summary>
    Public Function m_ЗаполнитьКонтроль(Optional msgShow As Boolean = True) As String
        ' Процедура "входного контроля"
        Dim strInsert As String = "INSERT INTO с_Контроль (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодОшибки, Комментарий) "
        ' The first entry clears the table. Every other entry is a SELECT that gets strInsert in
        ' front and so becomes INSERT ... SELECT; its seven columns must follow the insert list in
        ' order, with КодЛесничестваАук filling КодЛесничества. Codes: 001 is a unit price out of
        ' bounds (41000000 by subject from КоэффРекреации, 01000000 with the harvest coefficients,
        ' the rest with the non-harvest ones). 002 is a highest lot number above the lot count,
        ' e.g. lots 1, 2, 4 give a count of 3 and a maximum of 4. 003 is a lot area differing from
        ' its only use type's area. 004 is volume per hectare outside 0.001 to 20 for line code
        ' 001, where a zero area gives 0 and is flagged. 006 is applicants present with feature
        ' 01. 007 is one applicant with feature 02 or 03. 008 is no applicants with a feature
        ' other than 01.
        Dim lstStrCmd As New List(Of String) From {
            "DELETE * FROM с_Контроль",
        "SELECT ВидыИспользования.Год, ВидыИспользования.КодСубъектаРФ, ВидыИспользования.КодЛесничестваАук, ВидыИспользования.Аукцион_Дата, ВидыИспользования.Аукцион_Номер, '001' AS " +
                               "КодОшибки, 'В лоте '+Str(ВидыИспользования.Лот_Номер)+' (код строки '+Сп_ВидИспользования.КодСтроки+') цена: '+Str(ВидыИспользования.Цена_нач_ставка_ед)+' должна лежать в " +
                               "границаx ('+Str(Format(КоэффРекреации.Минимум*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00'))+', '+Str(ROUND(КоэффРекреации.Максимум*Коэффициенты.КоэфНеЗаготовкаMax,2))+')' " +
                               "AS Комментарий FROM Сп_ВидИспользования INNER JOIN (КоэффРекреации INNER JOIN ВидыИспользования ON КоэффРекреации.КодСубъекта = ВидыИспользования.КодСубъектаРФ) ON " +
                                    "Сп_ВидИспользования.КодВидИсп = ВидыИспользования.КодВидИсп, с_Вход INNER JOIN Коэффициенты ON с_Вход.Год = Коэффициенты.Год " +
                               "WHERE ((([ВидыИспользования].[Цена_нач_ставка_ед]<Format([КоэффРекреации].[Минимум]*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00') Or [ВидыИспользования].[Цена_нач_ставка_ед]>ROUND([КоэффРекреации].[Максимум]*Коэффициенты.КоэфНеЗаготовкаMax,2))=True) " +
                                   "AND ((Сп_ВидИспользования.ДоступЦена)=True) AND ((Сп_ВидИспользования.КодВидИсп)='41000000'));",
                    "SELECT ВидыИспользования.Год, ВидыИспользования.КодСубъектаРФ, ВидыИспользования.КодЛесничестваАук, ВидыИспользования.Аукцион_Дата, ВидыИспользования.Аукцион_Номер, '001' AS " +
                               "КодОшибки, 'В лоте '+Str(ВидыИспользования.Лот_Номер)+' (код строки '+Сп_ВидИспользования.КодСтроки+') цена: '+Str(ВидыИспользования.Цена_нач_ставка_ед)+' должна лежать в границаx " +
                               "('+Str(Format(Сп_ВидИспользования.ЦенаМин*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00'))+', '+Str(ROUND(Сп_ВидИспользования.ЦенаМакс*Коэффициенты.КоэфНеЗаготовкаMax,2))+')' " +
                               "AS Комментарий FROM Сп_ВидИспользования INNER JOIN ВидыИспользования ON Сп_ВидИспользования.КодВидИсп = ВидыИспользования.КодВидИсп, Коэффициенты INNER JOIN с_Вход ON " +
                                   "Коэффициенты.Год = с_Вход.Год WHERE ((([ВидыИспользования].[Цена_нач_ставка_ед]<Format([Сп_ВидИспользования].[ЦенаМин]*Коэффициенты.КоэфНеЗаготовкаMin,'#,##0.00') Or [ВидыИспользования].[Цена_нач_ставка_ед]>ROUND([Сп_ВидИспользования].[ЦенаМакс]*Коэффициенты.КоэфНеЗаготовкаMax,2))=True) " +
                                   "AND ((Сп_ВидИспользования.ДоступЦена)=True) AND ((Сп_ВидИспользования.КодВидИсп)<>'41000000' And (Сп_ВидИспользования.КодВидИсп)<>'01000000') AND (Not (Format([Сп_ВидИспользования].[ЦенаМин]*[Коэффициенты].[КоэфНеЗаготовкаMin],'#;0\.00')) Is Null) " +
                                   "AND (Not (Round([Сп_ВидИспользования].[ЦенаМакс]*[Коэффициенты].[КоэфНеЗаготовкаMax],2)) Is Null));",
                    "SELECT ВидыИспользования.Год, ВидыИспользования.КодСубъектаРФ, ВидыИспользования.КодЛесничестваАук, ВидыИспользования.Аукцион_Дата, ВидыИспользования.Аукцион_Номер, '001' AS " +
                               "КодОшибки, 'В лоте '+Str(ВидыИспользования.Лот_Номер)+' (код строки '+Сп_ВидИспользования.КодСтроки+') цена: '+Str(ВидыИспользования.Цена_нач_ставка_ед)+' должна лежать в границаx " +
                               "('+Str(Format(Сп_ВидИспользования.ЦенаМин*Коэффициенты.КоэфЗаготовкаMin,'#,##0.00'))+', '+Str(ROUND(Сп_ВидИспользования.ЦенаМакс*Коэффициенты.КоэфЗаготовкаMax,2))+')' AS Комментарий " +
                               "FROM Сп_ВидИспользования INNER JOIN ВидыИспользования ON Сп_ВидИспользования.КодВидИсп = ВидыИспользования.КодВидИсп, Коэффициенты INNER JOIN с_Вход ON " +
                                   "Коэффициенты.Год = с_Вход.Год WHERE ((([ВидыИспользования].[Цена_нач_ставка_ед]<FORMAT(Коэффициенты.КоэфЗаготовкаMin*[Сп_ВидИспользования].[ЦенаМин],'#,##0.00') " +
                                       "Or [ВидыИспользования].[Цена_нач_ставка_ед]>ROUND(Коэффициенты.КоэфЗаготовкаMax*[Сп_ВидИспользования].[ЦенаМакс],2))=True) " +
                                   "AND ((Сп_ВидИспользования.ДоступЦена)=True) AND ((Сп_ВидИспользования.КодВидИсп)='01000000'));",
                    "SELECT MaxLt.Год, MaxLt.КодСубъектаРФ, MaxLt.КодЛесничестваАук, MaxLt.Аукцион_Дата, MaxLt.Аукцион_Номер, '002' AS КодОшибки, 'Количество лотов в аукционе '+Str([cnLot])+', а самый " +
                               "большой номер лота '+Str([MxLot]) AS Комментарий " +
                               "FROM (SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, Max(Лот_Номер) AS MxLot FROM Лоты GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, " +
                                   "Аукцион_Дата, Аукцион_Номер)  AS MaxLt INNER JOIN (SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, Count(Лот_Номер) AS cnLot " +
                                   "FROM Лоты GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер)  AS CntLt ON (MaxLt.Год = CntLt.Год) AND (MaxLt.КодСубъектаРФ = CntLt.КодСубъектаРФ) " +
                                   "AND (MaxLt.КодЛесничестваАук = CntLt.КодЛесничестваАук) AND (MaxLt.Аукцион_Дата = CntLt.Аукцион_Дата) AND (MaxLt.Аукцион_Номер = CntLt.Аукцион_Номер) " +
                               "WHERE ((([MxLot]>[cnLot])=True));",
                    "SELECT Lt.Год, Lt.КодСубъектаРФ, Lt.КодЛесничестваАук, Lt.Аукцион_Дата, Lt.Аукцион_Номер, '003' AS КодОшибки, 'В лоте '+Str(Lt.Лот_Номер)+' площадь лота '+Str(Lt.Площадь_га)+', " +
                                   "a площадь вида '+Str(Vw.Площадь) AS Комментарий " +
                               "FROM Лоты AS Lt INNER JOIN (SELECT Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер,  " +
                                      "Count(Год) AS cnt, Sum(Площадь_га) AS Площадь  " +
                                   "FROM ВидыИспользования  " +
                                   "GROUP BY Год, КодСубъектаРФ, КодЛесничестваАук, Аукцион_Дата, Аукцион_Номер, КодЛесничества, Лот_Номер HAVING Count(Год)=1)  AS Vw " +
                                   "ON (Lt.Лот_Номер = Vw.Лот_Номер) AND (Lt.КодЛесничества = Vw.КодЛесничества) AND (Lt.Аукцион_Номер = Vw.Аукцион_Номер) AND (Lt.Аукцион_Дата = Vw.Аукцион_Дата) " +
                                   "AND (Lt.КодЛесничестваАук = Vw.КодЛесничестваАук) AND (Lt.КодСубъектаРФ = Vw.КодСубъектаРФ) AND (Lt.Год = Vw.Год) " +
                               "WHERE (((Lt.Площадь_га)<>[Vw].[Площадь]));",
                    "SELECT DISTINCT Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, '004' AS КодОшибки, 'В лоте '+Str(Vw.Лот_Номер) " +
                               "AS Комментарий FROM (SELECT Vw.Год, Vw.КодСубъектаРФ, Vw.КодЛесничестваАук, Vw.Аукцион_Дата, Vw.Аукцион_Номер, Vw.КодЛесничества, Vw.Лот_Номер, " +
                                    "IIf([Vw.Площадь_га]=0,0,Vw.УстЕжОбъём/Vw.Площадь_га) AS Res, Sp.КодСтроки " +
                               "FROM ВидыИспользования AS Vw " +
                                    "INNER JOIN Сп_ВидИспользования AS Sp ON Vw.КодВидИсп = Sp.КодВидИсп )  AS Vw WHERE ((Vw.Res>20 Or Vw.Res<0.001) AND Vw.КодСтроки='001')",
                    "SELECT Лоты.Год, Лоты.КодСубъектаРФ, Лоты.КодЛесничестваАук, Лоты.Аукцион_Дата, Лоты.Аукцион_Номер, '006' AS КодОшибки, 'В лоте '+Str([Лоты].[Лот_Номер])+' заявители есть " +
                               "('+Trim(Str([Лоты].[КолЗаявителей]))+'), а договор не заключён' AS Комментарий FROM Лоты WHERE (((Лоты.КолЗаявителей)>0) AND ((Лоты.КодОсобенностей)='01'));",
                    "SELECT Лоты.Год, Лоты.КодСубъектаРФ, Лоты.КодЛесничестваАук, Лоты.Аукцион_Дата, Лоты.Аукцион_Номер, '007' AS КодОшибки, 'В лоте '+Str([Лоты].[Лот_Номер]) " +
                               "AS Комментарий FROM Лоты WHERE (((Лоты.КолЗаявителей)=1) AND ((Лоты.КодОсобенностей)='02' Or (Лоты.КодОсобенностей)='03'));",
                    "SELECT Лоты.Год, Лоты.КодСубъектаРФ, Лоты.КодЛесничестваАук, Лоты.Аукцион_Дата, Лоты.Аукцион_Номер, '008' AS КодОшибки, 'В лоте '+Str([Лоты].[Лот_Номер]) " +
                               "AS Комментарий FROM Лоты WHERE (((Лоты.КолЗаявителей)=0) AND ((Лоты.КодОсобенностей)<>'01'));"}

        Dim dtTabl As DataTable
        Dim intCount As Integer = 0
        Dim rowsAffected As Integer = 0
        Dim strAuk As String = ""
        Dim strLesn As String = ""
        ' All checks share this connection without a transaction, so if a later check fails,
        ' с_Контроль keeps the rows the earlier ones inserted.
        Using cnnctn As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            cnnctn.Open()
            Try
                Dim cmd As New OleDbCommand
                cmd.Connection = cnnctn
                cmd.CommandText = "SELECT COUNT(*) FROM Аукционы;"

                ' With no auctions the method returns before the DELETE in the list runs, so
                ' с_Контроль keeps the results of the previous run.
                If cmd.ExecuteScalar = 0 Then
                    If msgShow Then
                        MsgBox("В базе нет аукционов для контроля", MsgBoxStyle.Information, "Контроль")
                    End If
                    Return ""
                End If
                ' Commands run in list order, so the clearing DELETE runs before any insert.
                For Each itm As String In lstStrCmd
                    cmd.CommandText = IIf(itm.Contains("DELETE"), "", strInsert) + itm
                    rowsAffected = cmd.ExecuteNonQuery()
                Next
                ' The report reads from m_ВзятьКонтроль in the database, not from с_Контроль
                ' directly. The loop below expects the columns Аукцион_Номер, Аукцион_Дата,
                ' НаименованиеЛесничества, КодОшибки, ТекстОшибки and Комментарий, and relies on
                ' rows arriving grouped by auction for one heading per auction.
                Using rdAdp As New OleDbDataAdapter("SELECT * FROM m_ВзятьКонтроль", cnnctn)
                    dtTabl = New DataTable("с_Контроль")
                    rdAdp.Fill(dtTabl)
                    intCount = dtTabl.Rows.Count
                End Using
                If intCount > 0 Then
                    Cursor.Current = Cursors.WaitCursor
                    If Not File.Exists(file_ОшибокКонтроля) Then
                        File.Create(file_ОшибокКонтроля).Close()
                    End If
                    ' The report is restarted, then given a header with the shared nameSub, the
                    ' check date and the error total.
                    WriterTXT(file_ОшибокКонтроля, " ", False)
                    If dtTabl.Rows.Count > 0 Then
                        WriterTXT(file_ОшибокКонтроля, nameSub + "".PadLeft(3, " ") + "Дата проверки: " + Date.Now.ToShortDateString _
                                  + "".PadLeft(12, " ") + "Всего ошибок: " + dtTabl.Rows.Count.ToString, True)
                        WriterTXT(file_ОшибокКонтроля, "", True)
                        Dim cmmnt As String = ""

                        For Each rw As DataRow In dtTabl.Rows
                            ' A new auction heading is written whenever the number plus the first
                            ' ten characters of the date text changes from the previous row.
                            If strAuk <> rw("Аукцион_Номер").ToString + "   " + Left(rw("Аукцион_Дата").ToString, 10) Then
                                WriterTXT(file_ОшибокКонтроля, "", True)
                                strAuk = rw("Аукцион_Номер").ToString + "   " + Left(rw("Аукцион_Дата").ToString, 10)
                                WriterTXT(file_ОшибокКонтроля, "".PadLeft(6, " ") + "Аукцион " + strAuk, True)
                            End If
                            ' A forestry heading is written when the name changes; names
                            ' containing "субъект" get only the blank line, without a heading.
                            If strLesn <> rw("НаименованиеЛесничества").ToString Then
                                strLesn = rw("НаименованиеЛесничества").ToString
                                WriterTXT(file_ОшибокКонтроля, "", True)
                                If Not (strLesn.Contains("субъект")) Then
                                    WriterTXT(file_ОшибокКонтроля, "".PadLeft(8, " ") + strLesn + " лесничество", True)
                                End If
                            End If
                            WriterTXT(file_ОшибокКонтроля, "".PadLeft(12, " ") & rw("КодОшибки") & ": " & rw("ТекстОшибки"), True)
                            ' For code 001 the comment is cut just before " ц", dropping the price
                            ' part: "В лоте  3 (код строки 012) цена: …" becomes "В лоте  3 (код
                            ' строки 012)", where Str puts a space before the 3.
                            If rw("КодОшибки") = "001" Then
                                cmmnt = Mid(rw("Комментарий").ToString, 1, rw("Комментарий").ToString.IndexOf(" ц"))
                            Else
                                cmmnt = rw("Комментарий").ToString
                            End If
                            WriterTXT(file_ОшибокКонтроля, "".PadLeft(12, " ") + "Комментарий: " + cmmnt, True)
                            WriterTXT(file_ОшибокКонтроля, "", True)
                        Next
                    End If
                    ' The finished report is opened with the shell's default program for .txt
                    ' files.
                    If File.Exists(file_ОшибокКонтроля) Then
                        Process.Start(file_ОшибокКонтроля)
                    Else
                        Return "Файл Ошибки.txt почему-то не существует!"
                    End If
                Else
                    If msgShow Then
                        MsgBox("Нет ошибок.", MsgBoxStyle.Information, "Контроль")
                    End If
                End If
            Catch ex As Exception
                Return ex.Message
            Finally
                cnnctn.Close()
            End Try
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Merges the auctions checked in the grid into one joint auction with forestry code '00'. The
    ''' joint auction carries the date and number of the first checked row. Returns warnings
    ''' about clashing lot numbers, "" when there are none, or an exception message. Nothing runs in
    ''' a transaction, so a failure part-way keeps the auctions already merged.
    ''' </summary>
    Public Function m_ОбъединениеАукционов(dtview As DataGridView) As String
        Dim strSetAuk As String = ""
        Dim strMaxAuk As String = ""
        Dim dtAuk As Date
        Dim aukLes = ""
        Dim rowMax As Integer = 0
        Dim strLotHaveAuk As String = ""

        Try
            If dtview.Columns.Contains(Параметры.nameColumnCheck) Then
                ' Collects the grid indexes of checked rows whose forestry is not '00', in grid
                ' order. An already joint auction is never merged again, and the first index
                ' decides the date and number of the joint auction.
                Dim lst = dtview.Rows.Cast(Of DataGridViewRow) _
                        .Select(Function(r_) New With {.r_ = r_, .chs = r_.Cells(Параметры.nameColumnCheck).Value}) _
                        .Select(Function(e) New With {e, .ind = e.r_.Index}) _
                        .Where(Function(e) e.e.chs IsNot Nothing AndAlso e.e.chs <> False And e.e.r_.Cells("КодЛесничества").Value <> "00") _
                        .Select(Function(e) e.ind).ToList
                If lst.Count > 0 Then
                    rowMax = lst.Item(0)
                    strSetAuk = "00"
                    dtAuk = dtview.Rows(rowMax).Cells("Аукцион_Дата").Value
                    strMaxAuk = dtview.Rows(rowMax).Cells("Аукцион_Номер").Value.ToString

                    Using cnBD_ As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                        cnBD_.Open()
                        Dim cmd As New OleDbCommand
                        cmd.Connection = cnBD_
                        ' Looks for a joint '00' auction with this year, subject, date and number
                        ' and creates it with an empty lot list only if it is missing, so merging
                        ' more auctions into the same date and number reuses it.
                        cmd.CommandText = String.Format("SELECT COUNT(Год) FROM Аукционы " + _
                                                        " WHERE Год =? And КодСубъектаРФ = ? And КодЛесничества = '00' AND Аукцион_Дата={0} AND  Аукцион_Номер=?",
                                                        dateConvert(dtAuk))
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@Год", If(codeYear, ""))
                        cmd.Parameters.AddWithValue("@КодСубъектаРФ", If(codeSub, ""))
                        cmd.Parameters.AddWithValue("@Аукцион_Номер", strMaxAuk)
                        If cmd.ExecuteScalar = 0 Then
                            cmd.CommandText = String.Format("INSERT INTO Аукционы (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, ПереченьЛотов) VALUES (?,?,'00',{0},?,'')",
                                                            dateConvert(dtAuk))
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@Год", If(codeYear, ""))
                            cmd.Parameters.AddWithValue("@КодСубъектаРФ", If(codeSub, ""))
                            cmd.Parameters.AddWithValue("@Аукцион_Номер", strMaxAuk)
                            cmd.ExecuteNonQuery()
                        End If

                        ' Every selected auction, the first one included, goes through the two
                        ' clash checks before its lots are moved.
                        For Each tm In lst
                            aukLes = dtview.Rows(tm).Cells("КодЛесничества").Value.ToString
                            ' The first check joins the joint auction's lots with this auction's
                            ' lots on lot number alone; when any pair is found, this auction is
                            ' skipped and the shared warning is recorded.
                            cmd.CommandText = String.Format("SELECT * FROM (SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Год=? " +
                                    "AND КодСубъектаРФ=? AND КодЛесничестваАук='00' AND Аукцион_Дата={0} AND Аукцион_Номер=?)  AS Tbl_Mn " +
                                    "INNER JOIN (SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Год=? AND КодСубъектаРФ=? " +
                                    "AND КодЛесничестваАук=? AND Аукцион_Дата={1} AND Аукцион_Номер=?)  AS Tbl_In ON (Tbl_Mn.Лот_Номер = Tbl_In.Лот_Номер);",
                                dateConvert(dtAuk), dateConvert(dtview.Rows(tm).Cells("Аукцион_Дата").Value.ToString))
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@Год", If(codeYear, ""))
                            cmd.Parameters.AddWithValue("@КодСубъектаРФ", If(codeSub, ""))
                            cmd.Parameters.AddWithValue("@Аукцион_Номер", strMaxAuk)
                            cmd.Parameters.AddWithValue("@Год2", If(codeYear, ""))
                            cmd.Parameters.AddWithValue("@КодСубъектаРФ2", If(codeSub, ""))
                            cmd.Parameters.AddWithValue("@КодЛесничестваАук", aukLes)
                            cmd.Parameters.AddWithValue("@Аукцион_Номер2", dtview.Rows(tm).Cells("Аукцион_Номер").Value.ToString)
                            If cmd.ExecuteScalar = 0 Then ' проверка на то есть ли объединяемые лоты в большом аукционе чтобы не пересекаться
                                ' The second check counts pairs that share both forestry and lot
                                ' number, filtered only by auction number, auction forestry and
                                ' date, without year or subject.
                                cmd.CommandText = String.Format("SELECT Count(LtMn.КодЛесничества) AS Cnt FROM (SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE Аукцион_Номер=? AND " +
                                            "КодЛесничестваАук=? AND Аукцион_Дата={0})  AS LtMn INNER JOIN ( SELECT КодЛесничества, Лот_Номер FROM Лоты WHERE " +
                                            "Аукцион_Номер=? AND КодЛесничестваАук=? AND Аукцион_Дата={1})  AS LtCh ON (LtMn.КодЛесничества = LtCh.КодЛесничества) AND " +
                                            "(LtMn.Лот_Номер = LtCh.Лот_Номер);",
                                     dateConvert(dtAuk), dateConvert(dtview.Rows(tm).Cells("Аукцион_Дата").Value.ToString))
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@Аукцион_Номер", strMaxAuk)
                                cmd.Parameters.AddWithValue("@КодЛесничестваАук", strSetAuk)
                                cmd.Parameters.AddWithValue("@Аукцион_Номер2", dtview.Rows(tm).Cells("Аукцион_Номер").Value.ToString)
                                cmd.Parameters.AddWithValue("@КодЛесничестваАук2", dtview.Rows(tm).Cells("КодЛесничества").Value.ToString)
                                If cmd.ExecuteScalar = 0 Then 'объединяемые лоты
                                    ' The forestry's lots are moved by rewriting КодЛесничестваАук
                                    ' to '00'. They keep their own КодЛесничества, so the forestry
                                    ' stays visible per lot. The filter takes this auction's own
                                    ' date and number, as the delete below does; the new values are
                                    ' the joint auction's dtAuk and strMaxAuk.
                                    cmd.CommandText = String.Format("UPDATE Лоты SET КодЛесничестваАук='00', Аукцион_Дата={0}, Аукцион_Номер=? WHERE КодЛесничестваАук=? AND Аукцион_Дата={1} AND Аукцион_Номер=?",
                                    dateConvert(dtAuk), dateConvert(dtview.Rows(tm).Cells("Аукцион_Дата").Value.ToString))
                                    cmd.Parameters.Clear()
                                    cmd.Parameters.AddWithValue("@Аукцион_Номер", strMaxAuk)
                                    cmd.Parameters.AddWithValue("@КодЛесничестваАук", dtview.Rows(tm).Cells("КодЛесничества").Value.ToString)
                                    cmd.Parameters.AddWithValue("@Аукцион_Номер2", dtview.Rows(tm).Cells("Аукцион_Номер").Value.ToString)
                                    cmd.ExecuteNonQuery()
                                    ' удаление аукциона
                                    cmd.CommandText = String.Format("DELETE FROM Аукционы WHERE КодЛесничества=? AND Аукцион_Дата={0} AND Аукцион_Номер=?",
                                                                    dateConvert(dtview.Rows(tm).Cells("Аукцион_Дата").Value.ToString))
                                    ' After its lots move, the source auction row is deleted by
                                    ' its forestry, date and number.
                                    cmd.Parameters.Clear()
                                    cmd.Parameters.AddWithValue("@КодЛесничества", dtview.Rows(tm).Cells("КодЛесничества").Value.ToString)
                                    cmd.Parameters.AddWithValue("@Аукцион_Номер", dtview.Rows(tm).Cells("Аукцион_Номер").Value.ToString)
                                    cmd.ExecuteNonQuery()
                                Else
                                    ' The warning is added once, however many auctions clash.
                                    If Not strLotHaveAuk.Contains("В объединяемых аукционах есть лоты с одинаковыми номерами") Then
                                        strLotHaveAuk += String.Format("В объединяемых аукционах есть лоты с одинаковыми номерами", dtview.Rows(tm).Cells("Аукцион_Номер").Value.ToString,
                                                                    Left(dtview.Rows(tm).Cells("Аукцион_Дата").Value.ToString, 10)) + vbNewLine
                                    End If
                                End If
                            Else
                                If Not strLotHaveAuk.Contains("В объединяемых аукционах есть лоты с одинаковыми номерами") Then
                                    strLotHaveAuk += String.Format("В объединяемых аукционах есть лоты с одинаковыми номерами", dtview.Rows(tm).Cells("Аукцион_Номер").Value.ToString,
                                                               Left(dtview.Rows(tm).Cells("Аукцион_Дата").Value.ToString, 10)) + vbNewLine
                                End If
                            End If
                        Next
                        Dim dt = New DataTable
                        Dim Str1 As String = ""

                        ' The joint auction's lot list is rebuilt from every lot now filed under
                        ' '00' with the first row's date and number, including lots merged on
                        ' earlier runs.
                        cmd.CommandText = String.Format("SELECT Лот_Номер FROM Лоты WHERE Аукцион_Дата={0} AND Аукцион_Номер=? AND КодЛесничестваАук=?",
                                        dateConvert(dtview.Rows(rowMax).Cells("Аукцион_Дата").Value.ToString))
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@Аукцион_Номер", dtview.Rows(rowMax).Cells("Аукцион_Номер").Value.ToString)
                        cmd.Parameters.AddWithValue("@КодЛесничестваАук", "00")
                        Dim dr As OleDbDataReader = cmd.ExecuteReader
                        dt.Load(dr)

                        ' Field(Of Short) requires Лот_Номер to be an Int16 column, and it throws
                        ' InvalidCastException otherwise. Duplicates are removed and the numbers
                        ' sorted before they are compressed into ranges.
                        Dim lstt = dt.AsEnumerable().Select(Function(r) r.Field(Of Short)("Лот_Номер")).Distinct.ToList.OrderBy(Function(x) x).ToList
                        Str1 = ListToString(lstt)
                        cmd.CommandText = String.Format("UPDATE Аукционы SET ПереченьЛотов = ? WHERE КодЛесничества=? AND Аукцион_Дата={0} AND Аукцион_Номер=?",
                                        convertDate(dtAuk))
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@ПереченьЛотов", Str1)
                        cmd.Parameters.AddWithValue("@КодЛесничества", strSetAuk)
                        cmd.Parameters.AddWithValue("@Аукцион_Номер", strMaxAuk)
                        cmd.ExecuteNonQuery()


                    End Using
                End If
            End If
            Return strLotHaveAuk
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Sorts the caller's list in place, then collapses runs of consecutive numbers into "a-b"
    ''' joined by ", ". 1, 2, 3, 5, 7, 8 gives "1-3, 5, 7-8"; an empty list gives "". Repeated
    ''' values are not merged: 2, 2, 3 gives "2, 2-3", which is why callers pass distinct numbers.
    ''' </summary>
    Public Function ListToString(lst As List(Of Short)) As String
        Try
            lst.Sort()
            Dim lstCheck As New List(Of String)
            Dim strCheck As String = ""
            For i As Integer = 0 To lst.Count - 1

                ' AndAlso keeps lst(i + 1) from being read past the end on the last element, which
                ' always closes the current run.
                If i <> lst.Count - 1 AndAlso lst(i) + 1 = lst(i + 1) Then
                    If strCheck = "" Then
                        strCheck = lst(i)
                    End If

                Else
                    ' A run that was open is closed with the current value as its end; otherwise
                    ' the value stands alone.
                    If strCheck <> "" Then
                        lstCheck.Add(strCheck + "-" + lst(i).ToString)
                        strCheck = ""
                    Else
                        lstCheck.Add(lst(i))
                    End If

                End If
            Next
            ListToString = String.Join(", ", lstCheck)
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
