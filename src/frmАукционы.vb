''' <summary>
''' Shows the auctions for the current year and subject in a grid, and lets the user open an
''' auction's lots, edit it, delete it, filter it by district and, when the district code is "00",
''' tick auctions and merge them. m_ДаннВТаблицу runs a UNION query into the shared dataset table
''' "Аукционы". It then rebinds the grid through a new BindingSource and appends button columns,
''' plus a check-box column when the code is "00". Clicks on grid buttons go through
''' dtGrid_CellContentClick. Edit and delete run after that handler returns, and the delete and the
''' merge end by reloading the grid and reselecting a row. Loading hides the main form, and closing
''' shows it again and drops the dataset table.
''' </summary>
Public Class frmАукционы
    Private inValidationRow As DataGridViewRow = Nothing
    Dim dataAdapter As New OleDb.OleDbDataAdapter
    Dim dataAdapter_ As New OleDb.OleDbDataAdapter
    Dim cmbuilder As New OleDb.OleDbCommandBuilder
    Dim list_Columns_Fix As List(Of String)

    Private strQueryMain As String = ""

    Private modeForm_ As String
    ''' <summary>
    ''' The setter stores the Integer in a String field, and the getter converts that text back to
    ''' an Integer.
    ''' </summary>
    Property modeForm As Integer
        Set(value As Integer)
            modeForm_ = value
        End Set
        Get
            Return modeForm_
        End Get
    End Property


    ''' <summary>
    ''' Переменая для DataGrid
    ''' </summary>
    ''' <remarks></remarks>
    Private bsGrid As BindingSource
    ''' <summary>
    ''' The data is loaded before the district combo box is filled. If filling the box raises
    ''' SelectedIndexChanged, m_Фильтры then finds bsGrid already built.
    ''' </summary>
    Private Sub frmАукционы_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmГлавная.Visible = False
        Cursor = Cursors.WaitCursor
        Try
            Text = appProject & Version & " - " & "Аукционы"

            Dim bdOk As Boolean = m_ДаннВТаблицу()
            ' The MyException is caught below, so a data failure ends the same way as any other
            ' load error.
            If Not bdOk Then Throw New MyException("Ошибки в данных! Попробуйте очистить бд и снова ввести информацию")
            'комбобоксы и фильтры
            If codeLes <> "00" Then tlbtn_UnionAuk.Visible = False
            m_Functions.m_ОбновлениеСписковСубЛеснTool(cmb_Лесничество, "Аукционы")

        Catch ex As Exception
            ' The form is disposed before the message box appears, so only the main form is left
            ' once the user closes the message.
            Me.Dispose()

            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
            frmГлавная.Show()
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Кнопка закрыть
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btn_Закрыть_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub
    ''' <summary>
    ''' Clearing the global reference lets the next request build a new auctions form. Removing the
    ''' table means the next load refills it from the database.
    ''' </summary>
    Private Sub frmАукционы_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        GlobalVariables.frmAuk_ = Nothing
        frmГлавная.Show()
        If ds.Tables.Contains("Аукционы") Then
            ds.Tables.Remove("Аукционы")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the auction list and rebuilds the grid. It returns False after showing a message if
    ''' the query or the formatting fails. lst_Columns gives header texts by position. The query
    ''' yields seven data columns, and three button columns follow them, which is why there are ten
    ''' entries and the last three are empty. For example, column 3 (НаименованиеЛесничества) is
    ''' shown as "Организатор аукциона".
    ''' </summary>
    Public Function m_ДаннВТаблицу() As Boolean
        Dim dict As New Dictionary(Of String, Integer)
        Dim lst_Hidden_Columns As New List(Of String)({"Год", "КодСубъектаРФ", "КодЛесничества"})

        Dim lst_Columns As New List(Of String)({"Год", "КодСубъектаРФ", "КодЛесничества", "Организатор аукциона",
                                                   "Дата аукциона", "Номер аукциона", "Перечень лотов", "", "", ""})

        Try
            Dim strQuery As String = ""

            ' The first SELECT takes the district name from the district dictionary for rows whose
            ' district code is not "00". The second gives the subject-level rows (code "00") the
            ' fixed name 'Cубъект'. UNION also drops identical rows, and the outer query orders by
            ' that name and then by date.
            strQuery = "SELECT * FROM " &
                       "(SELECT D131.Год, " &
                              "D131.КодСубъектаРФ, " &
                              "D131.КодЛесничества, " &
                              "Словарь_Лесничеств.НаименованиеЛесничества, " &
                              "D131.Аукцион_Дата, " &
                              "D131.Аукцион_Номер, " &
                              "D131.ПереченьЛотов" &
                        " FROM Словарь_Лесничеств INNER JOIN Аукционы AS D131 ON" &
                        " (D131.КодЛесничества = Словарь_Лесничеств.КодЛесничества) AND" &
                        " (Словарь_Лесничеств.КодСубъектаРФ = D131.КодСубъектаРФ)" &
                        " WHERE D131.КодЛесничества <> '00'" &
                        " UNION" &
                        " SELECT D131.Год, " &
                              "D131.КодСубъектаРФ, " &
                              "D131.КодЛесничества, " &
                              "'Cубъект' As НаименованиеЛесничества, " &
                              "D131.Аукцион_Дата, " &
                              "D131.Аукцион_Номер, " &
                              "D131.ПереченьЛотов" &
                        " FROM Аукционы AS D131 " &
                        " WHERE D131.КодЛесничества = '00') " &
                        "AS Auk ORDER BY  Auk.НаименованиеЛесничества, Auk.Аукцион_Дата;"

            Using cn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
                Try
                    cn.Open()
                    ' Fill into an existing table would merge with the old rows, so the table is
                    ' dropped first and rebuilt from the query alone.
                    If ds.Tables.Contains("Аукционы") Then
                        ds.Tables.Remove("Аукционы")
                    End If
                    Using da As New OleDb.OleDbDataAdapter(strQuery, cn)
                        da.Fill(ds, "Аукционы")
                    End Using
                    cn.Close()

                    With dtGrid
                        ' Clearing the columns removes the button and check-box columns of the
                        ' previous load, so they are not duplicated when added again below.
                        dtGrid.Columns.Clear()
                        ' The new BindingSource keeps the filter of the one it replaces, the district chosen in
                        ' cmb_Лесничество.
                        bsGrid = New BindingSource(ds, "Аукционы") With {.Filter = If(bsGrid Is Nothing, "", bsGrid.Filter)}
                        ' The navigator and the grid share the same BindingSource, so filtering
                        ' and row position apply to both.
                        bdNavigator.BindingSource = bsGrid
                        .DataSource = bsGrid
                    End With

                Catch ex As Exception
                    ' A load failure is shown and returns False. The Load handler then raises its
                    ' own error and closes the form.
                    MsgBox("Ошибки в данных: " & ex.Message, MsgBoxStyle.Exclamation, "Ошибки в данных")
                    Return False
                End Try
            End Using

            With dtGrid
                'форматирование дата и номера аукциона
                .Columns("Аукцион_Дата").Width = 90
                .Columns("Аукцион_Номер").Width = 90
                .Columns("ПереченьЛотов").Width = 250

                Dim buttonColumn As New DataGridViewButtonColumn()
                For Each btn As KeyValuePair(Of String, String) In New Dictionary(Of String, String) From {
                                                                              {"Лоты", "btnAdd"},
                                                                              {"Правка", "btnEdit"},
                                                                              {"X", "btnDelete"}}

                    ' UseColumnTextForButtonValue makes every cell show the column's Text ("Лоты",
                    ' "Правка", "X"). dtGrid_CellContentClick identifies these columns by Name.
                    buttonColumn = New DataGridViewButtonColumn() With {.Text = btn.Key, .Name = btn.Value, .HeaderText = "", .UseColumnTextForButtonValue = True}
                    .Columns.Add(buttonColumn)
                    If buttonColumn.Name = "btnDelete" Then buttonColumn.Width = 30
                    buttonColumn.UseColumnTextForButtonValue = True
                Next


                ' The header loop runs before the check-box column is added, so ColumnCount here
                ' is the seven data columns plus three buttons. That count matches the ten entries
                ' of lst_Columns.
                For i = 0 To .ColumnCount - 1
                    'для всех
                    'скрываем столбцы с кодами
                    If lst_Hidden_Columns.Contains(.Columns(i).Name) Then
                        .Columns(i).Visible = False
                    End If
                    ' The code columns are hidden but still carry the values used by delete,
                    ' filter and row search.
                    .Columns(i).HeaderText = lst_Columns(i)

                Next
                ' Selected cells keep the normal background, so selecting a row does not change
                ' its colour.
                .DefaultCellStyle.SelectionBackColor = .DefaultCellStyle.BackColor


                ' The tick column exists only at subject level (codeLes "00"). Its name,
                ' nameColumnCheck, is what the click handler and the merge look for.
                If codeLes = "00" Then
                    Dim chCol As New DataGridViewCheckBoxColumn()
                    chCol.Name = nameColumnCheck
                    If Not .Columns.Contains(nameColumnCheck) Then .Columns.Add(chCol)
                End If
                ' The merge button is hidden after every reload. Ticking a row in
                ' dtGrid_CellContentClick shows it again.
                tlbtn_UnionAuk.Visible = False


            End With

            dtGrid.PerformLayout()

            Return True
        Catch ex As Exception
            MsgBox("Ошибки в данных: " & ex.Message, MsgBoxStyle.Exclamation, "Ошибки в данных")
            Return False
        End Try
    End Function

    Private Sub butAddLot_Click(sender As System.Object, e As System.EventArgs)
        MsgBox("Click!")
    End Sub

    Private Sub cmbox_Лесничество_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbox_Лесничество.SelectionChangeCommitted

    End Sub

    Private Sub DataGridView_Sorted(sender As Object, e As System.EventArgs) Handles dtGrid.Sorted
        Cursor.Current = Cursors.WaitCursor
    End Sub

    ''' <summary>
    ''' The Try block is empty, so this handler only switches the cursor to wait and back.
    ''' </summary>
    Private Sub frmАукционы_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor
        Try

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btn_Close_Click(sender As System.Object, e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub

    Private Sub dtGrid_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dtGrid.ColumnHeaderMouseClick
    End Sub

    ''' <summary>
    ''' для форматирования
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dtGrid_DataBindingComplete(sender As Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dtGrid.DataBindingComplete
        ' Programmatic mode stops header clicks from sorting on their own. Rows are then reordered
        ' only when code calls Sort.
        Cursor.Current = Cursors.WaitCursor
        For Each col As DataGridViewColumn In dtGrid.Columns
            col.SortMode = DataGridViewColumnSortMode.Programmatic
        Next
    End Sub

    ''' <summary>
    ''' Deletes the auction shown in grid row Indx after a confirmation. It needs at least one
    ''' selected row. Year and subject come from the globals codeYear and codeSub, while district,
    ''' date and number come from the row.
    ''' </summary>
    Private Sub m_УдалитьЗапись(ByVal Indx As Integer)
        Try
            Dim selrowindx As Integer = 0
            Dim rowCount As Integer = 0

            If dtGrid.SelectedRows.Count = 0 Then
                MsgBox("Вы не выбрали строку для удаления!", MsgBoxStyle.Information, "Удаление")
            Else
                If dtGrid.SelectedRows.Count > 0 Then
                    selrowindx = dtGrid.SelectedCells(0).RowIndex
                End If

                If MsgBox("Вы уверены, что хотите удалить этот аукцион?", MsgBoxStyle.YesNo, "Удаление записи") = vbNo Then
                    Exit Sub
                Else
                    ' The values are read before the reload, because m_ДаннВТаблицу rebuilds every
                    ' row.
                    Dim aukN As String = dtGrid.Rows(Indx).Cells("Аукцион_Номер").Value.ToString
                    Dim aukD As String = convertDate(dtGrid.Rows(Indx).Cells("Аукцион_Дата").Value.ToString)
                    Dim aukL As String = dtGrid.Rows(Indx).Cells("КодЛесничества").Value.ToString
                    Using connect As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
                        Try
                            connect.Open()
                            ' The date goes into the SQL text through convertDate and has no "?".
                            ' OleDb binds parameters by position, so the four parameters below
                            ' must be added in the order of the four "?" marks: year, subject,
                            ' district, number.
                            Dim strDel = String.Format("DELETE FROM Аукционы WHERE Год=? AND КодСубъектаРФ=? AND КодЛесничества=? AND Аукцион_Дата={0} AND Аукцион_Номер=?;",
                                                       aukD)
                            Dim cmdDel As New OleDb.OleDbCommand(strDel, connect)
                            cmdDel.Parameters.AddWithValue("@Год", codeYear)
                            cmdDel.Parameters.AddWithValue("@КодСубъектаРФ", codeSub)
                            cmdDel.Parameters.AddWithValue("@КодЛесничества", aukL)
                            cmdDel.Parameters.AddWithValue("@Аукцион_Номер", aukN)
                            cmdDel.ExecuteNonQuery()
                        Catch ex As Exception
                            ' A database error is only shown, and the grid is still reloaded
                            ' below.
                            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
                        End Try
                    End Using

                    m_ДаннВТаблицу()

                    ' Selection moves to the same index, or to the last row when the deleted row
                    ' was last. For example, with 5 visible rows, Indx 2 selects row 2 (the row
                    ' that followed), and Indx 4 selects row 4.
                    rowCount = dtGrid.Rows.GetRowCount(DataGridViewElementStates.Visible)

                    If rowCount <> 0 Then
                        If Indx + 1 < rowCount Then dtGrid.Rows(Indx).Selected = True Else dtGrid.Rows(rowCount - 1).Selected = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Ошибка при удалении: " & ex.Message, MsgBoxStyle.Exclamation, "Errors")
        End Try
    End Sub

    ''' <summary>
    ''' Handles UserDeletingRow, so answering No cancels a row deletion started by the user in the
    ''' grid.
    ''' </summary>
    Private Sub dtGrid_UserDeletedRow(sender As Object, e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dtGrid.UserDeletingRow
        If MsgBox("Вы уверены, что хотите удалить этот аукцион?", MsgBoxStyle.YesNo, "Удаление аукциона") = vbNo Then
            e.Cancel = True
        End If
    End Sub

    Private Sub DataGridView_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dtGrid.DataError
        ' Errors outside a data column are ignored.
        If e.ColumnIndex = -1 Then Exit Sub
        dtGrid.Rows(e.RowIndex).ErrorText = e.Exception.Message

        ' The first test matches only the combined Parsing-and-Commit context. The other two cover
        ' a commit alone and leaving the cell.
        If e.Context = (DataGridViewDataErrorContexts.Parsing Or DataGridViewDataErrorContexts.Commit) _
           Or e.Context = DataGridViewDataErrorContexts.Commit _
           Or e.Context = DataGridViewDataErrorContexts.CurrentCellChange Then

            MsgBox("Введенное значение не соответствует типу поля!" & vbNewLine & vbNewLine &
                   "Введите правильное значение.", MsgBoxStyle.Exclamation, "Ошибка ввода")

            ' The grid column index is used as an index into the table's columns. This works
            ' because the data columns come first, in the table's order. The bad value is replaced
            ' by a type-based default: DBNull for dates, 0 for Int32, 0.0 for Decimal and "" for
            ' strings.
            If ds.Tables("Аукционы").Columns(e.ColumnIndex).DataType.ToString = "System.DateTime" Then
                dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            ElseIf ds.Tables("Аукционы").Columns(e.ColumnIndex).DataType.ToString = "System.Int32" Then
                CType(dtGrid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row(e.ColumnIndex) = 0
            ElseIf ds.Tables("Аукционы").Columns(e.ColumnIndex).DataType.ToString = "System.Decimal" Then
                CType(dtGrid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row(e.ColumnIndex) = 0.0
            ElseIf ds.Tables("Аукционы").Columns(e.ColumnIndex).DataType.ToString() = "System.String" Then
                CType(dtGrid.Rows(e.RowIndex).DataBoundItem, DataRowView).Row(e.ColumnIndex) = ""
            Else
                Exit Sub
            End If
        End If

    End Sub

    Private Sub dtGrid_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellEndEdit
    End Sub

    ''' <summary>
    ''' New grid rows start with the current subject code and year taken from the globals.
    ''' </summary>
    Private Sub dtGrid_DefaultValuesNeeded(sender As Object, e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dtGrid.DefaultValuesNeeded
        e.Row.Cells("КодСубъектаРФ").Value = codeSub
        e.Row.Cells("Год").Value = codeYear
    End Sub

    Private Sub DataGridView_RowValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtGrid.RowValidating

    End Sub

    Private Sub dtGrid_RowValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.RowValidated
        Console.WriteLine("dtGrid_RowValidated")
    End Sub

    Private Sub dtGrid_CellValidating(sender As Object, e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtGrid.CellValidating

    End Sub

    Private Sub dtGrid_CellValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellValidated

    End Sub

    ''' <summary>
    ''' Dispatches clicks on the three buttons and on the tick column. It skips the header row, the
    ''' new-row placeholder, and rows with an empty date or number; a DBNull value gives an empty
    ''' string through ToString.
    ''' </summary>
    Private Sub dtGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellContentClick
        If e.RowIndex = -1 Then Exit Sub
        Try
            If Not dtGrid.Rows(e.RowIndex).IsNewRow And
                {"btnAdd", "btnEdit", "btnDelete", nameColumnCheck}.Contains(Me.dtGrid.Columns(e.ColumnIndex).Name) Then

                If Not String.IsNullOrEmpty(dtGrid.Rows(e.RowIndex).Cells("Аукцион_Дата").Value.ToString) And
                   Not String.IsNullOrEmpty(dtGrid.Rows(e.RowIndex).Cells("Аукцион_Номер").Value.ToString) Then

                    If Me.dtGrid.Columns(e.ColumnIndex).Name = "btnEdit" Then

                        ' The input form receives the auction key in "edit" mode and this form as
                        ' parent_.
                        Dim frmEditAuk = New frmВводАукцион
                        frmEditAuk.mode = "edit"
                        frmEditAuk.aukDate = dtGrid.Rows(e.RowIndex).Cells("Аукцион_Дата").Value.ToString
                        frmEditAuk.aukNum = dtGrid.Rows(e.RowIndex).Cells("Аукцион_Номер").Value.ToString
                        frmEditAuk.aukLes = dtGrid.Rows(e.RowIndex).Cells("КодЛесничества").Value
                        frmEditAuk.parent_ = Me
                        ' Editing is modal. The lots form below is modeless and hides this form
                        ' instead. Both the edit and the delete below rebuild the grid, so they run
                        ' once the grid has handled this click.
                        BeginInvoke(New MethodInvoker(Sub() frmEditAuk.ShowDialog()))

                    ElseIf Me.dtGrid.Columns(e.ColumnIndex).Name = "btnAdd" Then
                        ' The lots form receives the auction's date, number and district code and
                        ' a reference to this form, then this form hides.
                        Dim frmLot = New frmЛоты()
                        frmLot.aukDate = dtGrid.Rows(e.RowIndex).Cells("Аукцион_Дата").Value.ToString
                        frmLot.aukNum = dtGrid.Rows(e.RowIndex).Cells("Аукцион_Номер").Value.ToString
                        frmLot.aukLes = dtGrid.Rows(e.RowIndex).Cells("КодЛесничества").Value
                        frmLot.parent_ = Me
                        frmLot.Show()
                        Me.Hide()

                    ElseIf Me.dtGrid.Columns(e.ColumnIndex).Name = nameColumnCheck Then


                        ' A ticked box is simply unticked. When a box is ticked, the rows already
                        ' ticked are checked against it.
                        If CBool(dtGrid.Rows(e.RowIndex).Cells(nameColumnCheck).Value) = True Then
                            dtGrid.Rows(e.RowIndex).Cells(nameColumnCheck).Value = False
                        Else


                            dtGrid.Rows(e.RowIndex).Cells(nameColumnCheck).Value = True

                            ' Collects ticked rows whose date or number differs from the clicked
                            ' row. The clicked row matches itself, so it never counts. For
                            ' example, if the ticked row has number 5 and the clicked row has
                            ' number 6 on the same date, that row is found and the new tick is
                            ' undone.
                            Dim selChecks = From r_ As DataGridViewRow In dtGrid.Rows
                                            Let tmpDate = r_.Cells("Аукцион_Дата").Value
                                            Let tmpNmb = r_.Cells("Аукцион_Номер").Value
                                            Let chs = r_.Cells(nameColumnCheck).Value
                                            Where (chs IsNot Nothing AndAlso chs <> False) And
                                                  (tmpDate <> dtGrid.Rows(e.RowIndex).Cells("Аукцион_Дата").Value Or tmpNmb <> dtGrid.Rows(e.RowIndex).Cells("Аукцион_Номер").Value)
                                            Select tmpNmb


                            If selChecks.ToList.Count > 0 Then
                                MsgBox("Нельзя объединить аукционы с разными номерами или датами проведения!", MsgBoxStyle.Exclamation, "Ошибки")

                                dtGrid.Rows(e.RowIndex).Cells(nameColumnCheck).Value = False
                            End If

                        End If

                        ' The merge button is shown exactly when at least one row is ticked.
                        Dim allSels = From r_ As DataGridViewRow In dtGrid.Rows
                                      Let chs = r_.Cells(nameColumnCheck).Value
                                      Where chs IsNot Nothing AndAlso chs <> False
                                      Select chs


                        If allSels.ToList.Count > 0 Then
                            tlbtn_UnionAuk.Visible = True
                        Else
                            tlbtn_UnionAuk.Visible = False
                        End If

                    ElseIf Me.dtGrid.Columns(e.ColumnIndex).Name = "btnDelete" Then
                        ' Deleting reloads the grid, so it runs once this click has finished, like
                        ' the edit above.
                        BeginInvoke(New MethodInvoker(Sub() m_УдалитьЗапись(e.RowIndex)))


                    Else
                        MsgBox("Ошибки в введенных аукционах, не могу перейти к вводу и редактированию лотов", MsgBoxStyle.Exclamation, "Ошибки")
                    End If

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try

    End Sub

    ''' <summary>
    ''' Selects the grid row whose subject, district, year, date text and number match. If nothing
    ''' matches it selects row 0. It returns False only when an exception occurs, for example when
    ''' the grid has no rows. The date is compared through Value.ToString, so callers must pass that
    ''' same text form.
    ''' </summary>
    Public Function m_найтиИндекс(aukNum As String, aukDate As String, aukLes As String) As Boolean
        Try
            Dim rowIndex_ As Integer = 0
            Dim rowIndexes = From r In dtGrid.Rows
                             Where CType(r, DataGridViewRow).Cells("КодСубъектаРФ").Value.ToString = codeSub _
                                   And CType(r, DataGridViewRow).Cells("КодЛесничества").Value = aukLes _
                                   And CType(r, DataGridViewRow).Cells("Год").Value.ToString = codeYear _
                                   And CType(r, DataGridViewRow).Cells("Аукцион_Дата").Value.ToString = aukDate _
                                   And CType(r, DataGridViewRow).Cells("Аукцион_Номер").Value.ToString = aukNum
                             Select r.Index
            If rowIndexes.Count > 0 Then
                rowIndex_ = rowIndexes(0)
            End If

            dtGrid.Rows(rowIndex_).Selected = True

            m_найтиИндекс = True
        Catch ex As Exception
            m_найтиИндекс = False
        End Try

    End Function

    ''' <summary>
    ''' Opens the input form modally in "new" mode with this form as parent_.
    ''' </summary>
    Private Sub butAddAuk_Click(sender As System.Object, e As System.EventArgs) Handles butAddAuk.Click
        Try
            Dim frmAddAuk = New frmВводАукцион
            frmAddAuk.mode = "new"
            frmAddAuk.parent_ = Me
            frmAddAuk.ShowDialog()
        Catch ex As Exception
            MsgBox("butAddAuk_Click" & ex.Message, MsgBoxStyle.Exclamation, "Error!")
        End Try

    End Sub

    Private Sub cmb_Лесничество_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Лесничество.SelectedIndexChanged
        m_Фильтры(0)

    End Sub

    ''' <summary>
    ''' Filters the grid by the district code held in element 1 of the selected combo item. For
    ''' example, code "05" gives "КодЛесничества='05'". "*" or an empty combo box clears the filter
    ''' and shows all rows.
    ''' </summary>
    Sub m_Фильтры(Optional mode As Integer = 0)
        Try
            Dim filterLes As String
            filterLes = ""

            If cmb_Лесничество.ComboBox.Items.Count > 0 Then
                If Not cmb_Лесничество.ComboBox.SelectedItem(1).ToString = "*" Then
                    filterLes = "КодЛесничества='" & cmb_Лесничество.ComboBox.SelectedItem(1).ToString & "'"
                End If
            End If

            bsGrid.Filter = filterLes

        Catch ex As Exception
            MsgBox("Ошибка при настройке фильтров: " & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the lots form the same way as the "Лоты" button, but only when some row is selected.
    ''' </summary>
    Private Sub dtGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub

        If Me.dtGrid.Rows.Count > 0 Then
            If dtGrid.SelectedRows.Count > 0 Then
                Dim frmLot = New frmЛоты()
                frmLot.aukDate = dtGrid.Rows(e.RowIndex).Cells("Аукцион_Дата").Value.ToString
                frmLot.aukNum = dtGrid.Rows(e.RowIndex).Cells("Аукцион_Номер").Value.ToString
                frmLot.aukLes = dtGrid.Rows(e.RowIndex).Cells("КодЛесничества").Value.ToString
                frmLot.parent_ = Me
                frmLot.Show()
                Me.Hide()
            End If
        End If
    End Sub

    Private Sub ToolStripButton_Add_Click(sender As Object, e As EventArgs) Handles ToolStripButton_Add.Click
        Try
            Dim frmAddAuk = New frmВводАукцион
            frmAddAuk.mode = "new"
            frmAddAuk.parent_ = Me
            frmAddAuk.ShowDialog()
        Catch ex As Exception
            MsgBox("butAddAuk_Click" & ex.Message, MsgBoxStyle.Exclamation, "Error!")
        End Try
    End Sub


    ''' <summary>
    ''' Sets the tooltip of a button cell as the mouse enters it. Tooltips on other columns are left
    ''' unchanged.
    ''' </summary>
    Private Sub dtGrid_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellMouseEnter
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = dtGrid.Columns("btnAdd").Index Then
                dtGrid.ShowCellToolTips = True
                dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = "Переход на форму Лоты"
            ElseIf e.ColumnIndex = dtGrid.Columns("btnEdit").Index Then
                dtGrid.ShowCellToolTips = True
                dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = "Редактирование"
            ElseIf e.ColumnIndex = dtGrid.Columns("btnDelete").Index Then
                dtGrid.ShowCellToolTips = True
                dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = "Удалить"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Merges the ticked auctions through m_Functions.m_ОбъединениеАукционов. It then reloads the
    ''' grid and selects the auction that was ticked first, at district "00".
    ''' </summary>
    Private Sub tlbtn_UnionAuk_Click(sender As Object, e As EventArgs) Handles tlbtn_UnionAuk.Click
        Try
            'аукцион по которому объединили
            Dim psgAukDate As String = ""
            Dim psgAukNmb As String = ""

            If dtGrid.Columns.Contains(nameColumnCheck) Then

                Dim rowsAuk = (From r_ As DataGridViewRow In dtGrid.Rows
                               Let chs = r_.Cells(nameColumnCheck).Value
                               Where chs IsNot Nothing AndAlso chs <> False
                               Select r_.Index).ToList

                ' проверка, нельзя объединять лоты с одинаковыми номерами
                Dim lstLts = (From r_ As DataGridViewRow In dtGrid.Rows
                              Let chs = r_.Cells(nameColumnCheck).Value
                              Where (chs IsNot Nothing AndAlso chs <> False) And r_.Cells("ПереченьЛотов").Value.ToString <> ""
                              Select r_.Cells("ПереченьЛотов").Value.ToString.Replace(" ", "").Split(","c)).ToList

                ' Compares every lot of each list with every other list. With {"1","2"} and
                ' {"2","3"}, lot "2" is found in both, and the merge is stopped.
                For rAuk = 0 To lstLts.Count - 1

                    For Each lt In lstLts(rAuk)

                        For i = 0 To lstLts.Count - 1
                            If rAuk <> i Then

                                If lstLts(i).Contains(Replace(lt, " ", "")) Then
                                    MsgBox("В объединяемых аукционах есть лоты с одинаковыми номерами", MsgBoxStyle.Information, "Объединение невозможно")
                                    Exit Sub
                                End If
                            End If

                        Next
                    Next


                Next

                Dim idx As Integer = 0

                'если выбраны аукционы 
                If rowsAuk.Count > 0 Then

                    'берем первый аукцион
                    psgAukDate = dtGrid.Rows(rowsAuk(0)).Cells("Аукцион_Дата").Value
                    psgAukNmb = dtGrid.Rows(rowsAuk(0)).Cells("Аукцион_Номер").Value.ToString
                    Dim res_Union As String = m_Functions.m_ОбъединениеАукционов(dtGrid)
                    ' A non-empty result text lists what could not be merged. The grid is still
                    ' refreshed after it.
                    If res_Union <> "" Then
                        MsgBox(res_Union, MsgBoxStyle.Exclamation, "Не все аукционы были объеденены!")
                    End If

                    tlbtn_UnionAuk.ForeColor = Color.Maroon
                    tlbtn_UnionAuk.Text = nameColumnCheck
                    ' The tick column is removed, and m_ДаннВТаблицу adds a clean one again when
                    ' codeLes is "00".
                    If dtGrid.Columns.Contains(nameColumnCheck) Then dtGrid.Columns.Remove(nameColumnCheck)


                    'перезаполняем таблицу 
                    m_ДаннВТаблицу()
                    'выделяем строчку с аукционом по которому объединялись аукционы и лоты
                    If psgAukDate <> "" Then m_найтиИндекс(psgAukNmb, psgAukDate & " 0:00:00", "00")

                Else
                    MsgBox("Нет выбранных аукционов для объединения", MsgBoxStyle.Information, "")

                End If

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub

End Class
