Imports System.Data.OleDb

Public Class frmВводАукцион
    '-----------------------------------------------------------------------------------------------------------------------------
    Public aukNum As String = "" 'Значение нового номера аукциона (для редактирования)
    Public aukDate As String = "" 'Значение новой даты аукциона (для редактирования)
    Public aukLes As String = "" 'Значение нового кода лесничества (для нового аукциона)

    Public parent_ As frmАукционы 'Ссылка на форму-родителя
    Private mode_ As String = "" 'Значение переменной режима работы формы

    'Свойство для задания режима работы: new - ввод кодов, edit - редактирование кодов
    Public Property mode() As String
        Get
            Return mode_
        End Get
        Set(ByVal NewValue As String)
            mode_ = NewValue
        End Set
    End Property

    'Событие ЗАГРУЗКА ФОРМЫ'
    Private Sub frmВводАукцион_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = Параметры.appProject & Параметры.Version & " - " & _
            IIf(mode_ = "new", "Ввод аукциона", "Редактирование аукциона")

        lblCaption.Text = IIf(mode_ = "new", "Ввод аукциона", "Редактирование аукциона")

        If mode_ = "edit" Then
            ' The value is set before the range is narrowed below; a stored date outside the new
            ' range is moved to the nearest limit.
            datepicker_Auk.Value = CDate(aukDate)
            txtbox_Auk.Text = aukNum
        Else
            ' Only a new auction takes the district from the parameters; in edit mode the caller
            ' sets aukLes.
            aukLes = Параметры.codeLes
        End If

        'Настроим диапазон доступных для выбора дат
        datepicker_Auk.MinDate = New Date(CDbl(Параметры.codeYear) - 1, 12, 1) 'Минимальная дата устанавливает декабрь и январь предыдущего года

        'Максимальная дата зависит от года в разделе
        datepicker_Auk.MaxDate = IIf(Параметры.codeYear = Year(Now).ToString,
                                     Now(),
                                     New Date(CInt(Параметры.codeYear), 12, 31)
                                     )
    End Sub

    'Событие СОХРАНЕНИЕ АУКЦИОНА'
    Private Sub btn_Save_Click(sender As Object, e As EventArgs) Handles btn_Save.Click
        Dim mess As String = m_Save()

        If mess = "" Then
            Me.Close()
        Else
            MsgBox("В введенных данных ошибка: " & mess & vbNewLine & vbNewLine & "Невозможно сохранить аукцион!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Ошибка")
        End If
    End Sub

    'Функция собственно СОХРАНЕНИЯ АУКЦИОНА, возвращает текст ошибки
    '(строка нулевой длины - "" - в случае отсутствия ошибки)'
    Private Function m_Save() As String
        Dim stFind As String = "WHERE Год=? AND КодСубъектаРФ=? AND КодЛесничества=? AND Аукцион_Дата={0} AND Аукцион_Номер=?"
        Dim stAdd As String = "INSERT INTO Аукционы(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, ПереченьЛотов) VALUES(?, ?, ?, {0}, ?, '')"
        Dim stUpd As String = "UPDATE Аукционы SET Аукцион_Дата={1}, Аукцион_Номер=? " & stFind
        Dim stNum As String = "SELECT Count(*) FROM Аукционы " & stFind

        Try
            'Сначала проверим коды на соответствие требованиям
            If txtbox_Auk.Text = "" Then Return "Не введен номер!"
            ' Text set in code or pasted skips the key filter, so a leading slash is checked again
            ' here.
            If txtbox_Auk.Text(0) = "/"c Then Return "Номер не может начинаться с косой черты!"
            If IsNothing(datepicker_Auk.Value) Or datepicker_Auk.Value.ToString = "" Then Return "Не выбрана дата!"

            'Если дата больше текущей - ошибка
            If datepicker_Auk.Value > Now() Then Return "Введённая дата проведения аукциона больше текущей даты!"

            'Откроем соединение
            Using con As OleDbConnection = New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
                con.Open()

                Dim tr As OleDbTransaction = con.BeginTransaction(Data.IsolationLevel.ReadCommitted) 'Начнём транзакцию
                Dim cmd As OleDbCommand = New OleDbCommand
                cmd.Connection = con
                cmd.Transaction = tr

                Try
                    ' Duplicate check runs on the new number and date inside the transaction. In
                    ' edit mode, saving with both unchanged also finds the record itself and is
                    ' refused.
                    cmd.CommandText = String.Format(stNum, convertDate(datepicker_Auk.Value.ToString))
                    ' OleDb binds by position, so the values follow the order of ? in stFind:
                    ' year, region, district, number. The date is inserted into the text through
                    ' {0}, not as a parameter.
                    m_AddParams(cmd, Параметры.codeYear, Параметры.codeSub, aukLes, txtbox_Auk.Text)
                    Dim i As Integer = cmd.ExecuteScalar

                    If i > 0 Then Return "Такая запись уже существует!"

                    If mode = "new" Then 'Если функция вызвана в режиме ввода
                        cmd.CommandText = String.Format(stAdd, convertDate(datepicker_Auk.Value.ToString))
                        m_AddParams(cmd, Параметры.codeYear, Параметры.codeSub, aukLes, txtbox_Auk.Text)
                    ElseIf mode = "edit" Then 'Если функция вызвана в режиме редактирования
                        ' stUpd puts the new date ({1}) in SET and the old date ({0}) in the WHERE
                        ' taken from stFind.
                        cmd.CommandText = String.Format(stUpd, convertDate(aukDate), convertDate(datepicker_Auk.Value.ToString))
                        ' The new number comes first because its ? in SET precedes the WHERE ones;
                        ' the old number aukNum comes last.
                        m_AddParams(cmd, txtbox_Auk.Text, Параметры.codeYear, Параметры.codeSub, aukLes, aukNum)
                    Else
                        Return "Ошибка!"
                    End If

                    cmd.ExecuteNonQuery()
                    tr.Commit()

                    'Если всё нормально, обновим таблицу в форме-родителе
                    parent_.m_ДаннВТаблицу()
                    parent_.m_найтиИндекс(txtbox_Auk.Text, datepicker_Auk.Value.ToShortDateString & " 0:00:00", aukLes)

                Catch ex As Exception
                    tr.Rollback()
                    Return "Ошибка при обновлении данных: " & vbNewLine & ex.Message
                Finally
                End Try
            End Using

            Return "" 'Если функция отработала до конца

        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    'Заполнение параметров команды по порядку знаков ? в тексте запроса
    Private Sub m_AddParams(cmd As OleDbCommand, ParamArray values() As Object)
        ' The same command is reused for the count and the write, so parameters from the previous
        ' query must be dropped first.
        cmd.Parameters.Clear()
        For Each v As Object In values
            ' The name "?" is ignored and only the order counts. Nothing is passed as "".
            cmd.Parameters.AddWithValue("?", If(v Is Nothing, "", v.ToString))
        Next
    End Sub

    'Событие ЗАКРЫТИЕ ФОРМЫ'
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    'Событие ВВОД КЛЮЧА В ПОЛЕ АУКЦИОНА'
    Private Sub txtbox_Auk_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbox_Auk.KeyPress
        ' A slash is allowed only after the first character; Enter (13) and Backspace (8) pass;
        ' other non-digits are dropped.
        If sender.Text <> "" AndAlso Asc(e.KeyChar) = 47 Then
        ElseIf Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtbox_Auk_Leave(sender As Object, e As EventArgs) Handles txtbox_Auk.Leave
        If Trim(sender.Text) <> String.Empty Then
            If sender.Text.ToString.Length > 6 Then
                MsgBox("Номер аукциона не должен быть больше 6 символов!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Ошибка ввода")
                sender.Focus()
            End If
        End If
    End Sub
End Class
