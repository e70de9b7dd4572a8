Imports System.Data.OleDb
Imports System.Windows.Forms
''' <summary>
''' Form that lists the lots of one auction, found by aukNum, aukDate and aukLes together with the
''' shared codeYear and codeSub. It opens the lot editor frmВводЛлот for adding or changing a lot,
''' deletes lots, and on closing writes the auction's lot list back to Аукционы.
''' </summary>
Public Class frmЛоты

    ''' <summary>
    ''' Auction number. The caller sets it, together with aukDate, aukLes and parent_, before
    ''' showing the form, because Load reads all of them at once.
    ''' </summary>
    Public aukNum As String = ""
    ''' <summary>
    ''' Auction date as text. It is passed through convertDate before it goes into SQL, and only its
    ''' first ten characters are shown on screen.
    ''' </summary>
    Public aukDate As String = ""
    ''' <summary>
    ''' Forestry code of the auction. In Лоты it is matched against КодЛесничестваАук, but in
    ''' Аукционы it is matched against КодЛесничества.
    ''' </summary>
    Public aukLes As String = ""
    ''' <summary>
    ''' Form that is shown again when this one closes, and that is refreshed by
    ''' m_ОбновитьПереченьЛотов. If it is Nothing, that refresh throws into its Catch, after the
    ''' UPDATE has already run.
    ''' </summary>
    Public parent_ As frmАукционы

    ''' <summary>
    ''' String.Format fills {0} with convertDate(aukDate), so the date is written into the SQL text.
    ''' OleDb binds the remaining ? marks by position, so parameters must be added as year, subject,
    ''' auction number, auction forestry. The order of the selected columns fixes the grid's column
    ''' positions, and listShownCaption depends on those positions.
    ''' </summary>
    Public strSelect As String = "SELECT Sl.НаименованиеЛесничества, " &
            "Lt.Год, " &
            "Lt.КодСубъектаРФ, " &
            "Lt.КодЛесничестваАук, " &
            "Lt.КодЛесничества, " &
            "Lt.Аукцион_Дата, " &
            "Lt.Аукцион_Номер, " &
            "Lt.Лот_Номер, " &
            "Lt.Договор_Организация, " &
            "Lt.Площадь_га, " &
            "Lt.Цена_нач_ставка_лот, " &
            "Lt.Цена_начальная_лот, " &
            "Lt.Цена_аукциона_лот, " &
            "Lt.Цена_нач_ставка_ед, " &
            "Lt.Цена_начальная_ед, " &
            "Lt.Цена_аукциона_ед, " &
            "Lt.ЕдЦены, " &
            "Lt.КодОсобенностей " &
            "FROM Словарь_Лесничеств AS Sl INNER JOIN Лоты AS Lt ON " &
            "(Lt.КодЛесничества = Sl.КодЛесничества) AND " &
            "(Sl.КодСубъектаРФ = Lt.КодСубъектаРФ) " &
            "WHERE Lt.Год=? " &
            "AND Lt.КодСубъектаРФ=? " &
            "AND Lt.Аукцион_Дата={0} " &
            "AND Lt.Аукцион_Номер=? " &
            "AND Lt.КодЛесничестваАук=? " &
            "ORDER BY Lt.Лот_Номер, " &
            "Lt.Год, " &
            "Lt.КодСубъектаРФ, " &
            "Lt.КодЛесничестваАук, " &
            "Lt.КодЛесничества, " &
            "Lt.Аукцион_Дата, " &
            "Lt.Аукцион_Номер "

    ''' <summary>
    ''' Key and helper columns that stay in the data, so that edit, delete and m_НайтиИндекс can
    ''' read them, but are never shown.
    ''' </summary>
    Private listHiddenColumns As New List(Of String) From {"Год", "КодСубъектаРФ", "КодЛесничества", "КодЛесничестваАук", "Аукцион_Дата", "Аукцион_Номер", "ЕдЦены", "КодОсобенностей"}
    ''' <summary>
    ''' Captions assigned by column position, not by name: 18 entries cover the SELECT fields and
    ''' the next two cover the Правка and X button columns. If a field is added or moved in
    ''' strSelect, this list has to change with it, or headers will go onto the wrong columns.
    ''' </summary>
    Private listShownCaption As New List(Of String) From {"Лесничество", "Год", "КодСубъектаРФ", "КодЛесничестваАук", "КодЛесничества", "Дата аукциона", "Номер аукциона", "Номер лота", "Победитель", "Площадь (га)", "ПО ЛОТУ: начальная цена пр-та аукциона, исч. по ставкам платы", "ПО ЛОТУ: начальная цена пр-та аукциона", "ПО ЛОТУ: цена по итогам аукциона", "ЗА ЕДИНИЦУ: начальная цена пр-та аукциона, исч. по ставкам платы", "ЗА ЕДИНИЦУ: начальная цена пр-та аукциона", "ЗА ЕДИНИЦУ: цена по итогам аукциона", "ЕдЦены", "", "", "", "ЕстьПобедитель"}
    ''' <summary>
    ''' Rebuilt on every m_ВзятьДанные. m_Фильтры sets its Filter, which is why the data has to be
    ''' loaded before any filter is applied.
    ''' </summary>
    Private bsGrid As BindingSource

    Private Sub frmЛоты_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = appProject & Version & " - Лоты"
        ' Mid keeps the first ten characters, which drops any time part that follows the date.
        txtbox_ДатаАукциона.Text = Mid(aukDate, 1, 10)
        lbl_Аукцион.Text = String.Format("Аукцион: {0} ({1})", aukNum, Mid(aukDate, 1, 10))
        txtbox_НомерАукциона.Text = aukNum
        ' The order matters: loading creates bsGrid, the combo is then filled, and only after that
        ' can m_Фильтры read the combo and set bsGrid.Filter.
        Call Me.m_ВзятьДанные()
        Call m_Functions.m_ОбновлениеСписковСубЛеснTool(cmb_Лесничество, "Лоты")
        Call m_Фильтры()

    End Sub

    Private Sub btn_Close_Click(sender As Object, e As EventArgs)
        Me.Close()
        frmАукционы.Show()
    End Sub

    ''' <summary>
    ''' Opens the editor in "new" mode for the same auction and hides this form. Giving the editor
    ''' parent_ = Me lets it reach this form again.
    ''' </summary>
    Private Sub btn_AddLot_Click(sender As Object, e As EventArgs) Handles btn_AddLot.Click
        Dim frmВвод As New frmВводЛлот
        frmВвод.aukDate = Me.aukDate
        frmВвод.aukNum = Me.aukNum
        frmВвод.aukLes = Me.aukLes
        frmВвод.parent_ = Me
        frmВвод.mode_ = "new"
        Me.Hide()
        frmВвод.Show()
    End Sub


    ''' <summary>
    ''' Reloads the lots into the shared ds table "Лоты", rebinds the grid, and then rebuilds the
    ''' button columns, sort modes, visibility, widths and captions. Any error in this process is
    ''' shown in a message box and is not raised to the caller.
    ''' </summary>
    Public Sub m_ВзятьДанные()
        Try
            Dim strSel As String = String.Format(Me.strSelect, convertDate(Me.aukDate))
            Using cnDB As New OleDbConnection(String.Format(strConnBD, strBD))
                Try
                    cnDB.Open()
                    ' The old table is dropped so that Fill builds a fresh one. Otherwise the
                    ' reloaded rows would be added to the rows from the previous load.
                    If ds.Tables.Contains("Лоты") Then ds.Tables.Remove("Лоты")
                    Using daGrid As New OleDbDataAdapter(strSel, cnDB)
                        ' These parameters are added in the order of the ? marks in strSelect.
                        ' Their names are ignored by OleDb.
                        daGrid.SelectCommand.Parameters.AddWithValue("@Год", codeYear)
                        daGrid.SelectCommand.Parameters.AddWithValue("@КодСубъектаРФ", codeSub)
                        daGrid.SelectCommand.Parameters.AddWithValue("@Аукцион_Номер", Me.aukNum)
                        daGrid.SelectCommand.Parameters.AddWithValue("@КодЛесничестваАук", Me.aukLes)
                        daGrid.Fill(ds, "Лоты")
                    End Using
                    cnDB.Close()
                    With dtGrid
                        ' Clearing removes the old button columns along with the data columns, so
                        ' a reload does not stack a second pair of Правка/X columns. The data
                        ' columns are generated again when the grid is bound to the new source.
                        dtGrid.Columns.Clear()
                        ' The new BindingSource keeps the filter of the one it replaces, the forestry chosen in
                        ' cmb_Лесничество.
                        bsGrid = New BindingSource(ds, "Лоты") With {.Filter = If(bsGrid Is Nothing, "", bsGrid.Filter)}
                        bdNavigator.BindingSource = bsGrid
                        .DataSource = bsGrid
                    End With
                Catch ex As Exception
                    MsgBox("Ошибки в данных: " & ex.Message, MsgBoxStyle.Exclamation, "Ошибки в данных")
                End Try
            End Using
            Dim buttonColumn As New DataGridViewButtonColumn

            Dim dictButtons As New Dictionary(Of String, String) From {
                {"Правка", "btnEdit"},
                {"X", "btnDelete"}
            }

            For Each btn As KeyValuePair(Of String, String) In dictButtons
                buttonColumn = New DataGridViewButtonColumn()
                buttonColumn.HeaderText = ""
                buttonColumn.Text = btn.Key
                buttonColumn.Name = btn.Value
                dtGrid.Columns.Add(buttonColumn)
                ' The width is set after Add because the column has to be in the grid first. X is
                ' made narrower than Правка.
                If buttonColumn.Name = "btnDelete" Then buttonColumn.Width = 30
                If buttonColumn.Name = "btnEdit" Then buttonColumn.Width = 58
                ' Every row's button shows the column's Text (Правка or X) instead of a cell
                ' value.
                buttonColumn.UseColumnTextForButtonValue = True
            Next
            For Each column As DataGridViewColumn In dtGrid.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' This loop overrides the previous one, so every column ends up Programmatic: clicking
            ' a header does not sort, and the rows keep the order from the query's ORDER BY.
            For cc As Integer = 0 To dtGrid.Columns.Count - 1
                dtGrid.Columns(cc).SortMode = DataGridViewColumnSortMode.Programmatic
            Next
            ' здесь мы делаем некоторые столбцы невидимыми (только после того как установили их способность к сортировке)
            For column As Integer = 0 To dtGrid.ColumnCount - 1
                If listHiddenColumns.Contains(dtGrid.Columns(column).Name) Then
                    dtGrid.Columns(column).Visible = False
                Else
                    ' Only visible columns whose names contain Цена get a width of 110 and four
                    ' decimal places. ЕдЦены contains Цены rather than Цена, and it is hidden in
                    ' any case. For example, 1234.5 is shown with four decimals, as 1234.5000,
                    ' with separators set by the current culture.
                    If dtGrid.Columns(column).Name.Contains("Цена") Then
                        dtGrid.Columns(column).Width = 110
                        dtGrid.Columns(column).DefaultCellStyle.Format = "N4"
                    End If
                End If
                ' If the grid has more columns than listShownCaption has entries, this line
                ' throws, and the outer Catch reports the error.
                dtGrid.Columns(column).HeaderText = listShownCaption(column)
            Next
            ' This looks the column up by name, so it works wherever the column ends up in the
            ' grid.
            dtGrid.Columns("Лот_Номер").Width = 50
            dtGrid.PerformLayout()
        Catch ex As Exception
            MsgBox("Ошибки в данных: " & ex.Message, MsgBoxStyle.Exclamation, "Ошибки в данных")
        End Try
    End Sub

    Private Sub dtGrid_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellContentClick
        ' A row index of -1 means the click was on the header row, which has no lot behind it.
        If e.RowIndex = -1 Then Exit Sub
        Try
            ' The template new row holds no lot, and clicks on data cells are ignored.
            If Not dtGrid.Rows(e.RowIndex).IsNewRow And {"btnAdd", "btnEdit", "btnDelete"}.Contains(dtGrid.Columns(e.ColumnIndex).Name) Then
                If dtGrid.Columns(e.ColumnIndex).Name = "btnEdit" Then
                    Dim frmEditLot As New frmВводЛлот
                    With frmEditLot
                        .mode_ = "edit"
                        ' The editor receives the lot's full key (forestry, auction, lot number,
                        ' organisation) along with its values. This lets it find the same record,
                        ' and this form uses the same key in m_НайтиИндекс.
                        .cdLes_ = dtGrid.Rows(e.RowIndex).Cells("КодЛесничества").Value.ToString
                        .nameLes_ = dtGrid.Rows(e.RowIndex).Cells("НаименованиеЛесничества").Value.ToString
                        .aukDate = Me.aukDate
                        .aukNum = Me.aukNum
                        .aukLes = Me.aukLes
                        .lotNum = dtGrid.Rows(e.RowIndex).Cells("Лот_Номер").Value.ToString
                        .lotOrg = dtGrid.Rows(e.RowIndex).Cells("Договор_Организация").Value.ToString
                        .Sqrl_ = dtGrid.Rows(e.RowIndex).Cells("Площадь_га").Value
                        ' Price11_–Price13_ take the per-unit prices (_ед), and Price21_–Price23_
                        ' further down take the per-lot prices (_лот).
                        .Price11_ = dtGrid.Rows(e.RowIndex).Cells("Цена_нач_ставка_ед").Value
                        .Price12_ = dtGrid.Rows(e.RowIndex).Cells("Цена_начальная_ед").Value
                        .Price13_ = dtGrid.Rows(e.RowIndex).Cells("Цена_аукциона_ед").Value
                        .Ed_ = dtGrid.Rows(e.RowIndex).Cells("ЕдЦены").Value
                        .Price21_ = dtGrid.Rows(e.RowIndex).Cells("Цена_нач_ставка_лот").Value
                        .Price22_ = dtGrid.Rows(e.RowIndex).Cells("Цена_начальная_лот").Value
                        .Price23_ = dtGrid.Rows(e.RowIndex).Cells("Цена_аукциона_лот").Value
                        .cdlotOs = dtGrid.Rows(e.RowIndex).Cells("КодОсобенностей").Value
                        .parent_ = Me
                        ' The editor is not modal. This form stays hidden until the editor shows
                        ' it again through parent_.
                        Me.Hide()
                        .Show()
                    End With
                ElseIf dtGrid.Columns(e.ColumnIndex).Name = "btnDelete" Then
                    ' The delete rebuilds the grid, so it runs once the grid has handled this click.
                    BeginInvoke(New MethodInvoker(Sub() Me.m_УдалитьЗапись(e.RowIndex)))
                Else
                    MsgBox("Ошибки в введенных аукционах, не могу перейти к вводу и редактированию лотов",
                           MsgBoxStyle.Exclamation,
                           "Ошибки")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub

    ''' <summary>
    ''' Selects the grid row that matches all eight key values, so that after a reload the edited
    ''' lot is highlighted again. It returns False only if an exception occurs, for example on an
    ''' empty grid or a cell that is Nothing.
    ''' </summary>
    Public Function m_НайтиИндекс(cdLes_t As String, aukNum As String, aukDate As String, aukLes As String, lotNum As String, lotOrg As String) As Boolean
        Try
            ' Здесь мы ищем нужную строку, чтобы выделить её после сортировки (ищем индекс строки)
            Dim indx As Integer = 0
            ' Each value is compared as text with the cell value's ToString, so callers must pass
            ' aukDate and the other values in that same text form. КодЛесничестваАук is compared
            ' as a value, without ToString.
            Dim indexes = From r In dtGrid.Rows Let dtr = DirectCast(r, DataGridViewRow) Where _
                            dtr.Cells("КодЛесничества").Value.ToString = cdLes_t _
                            And dtr.Cells("КодСубъектаРФ").Value.ToString = codeSub _
                            And dtr.Cells("КодЛесничестваАук").Value = aukLes _
                            And dtr.Cells("Год").Value.ToString = codeYear _
                            And dtr.Cells("Аукцион_Дата").Value.ToString = aukDate _
                            And dtr.Cells("Аукцион_Номер").Value.ToString = aukNum _
                            And dtr.Cells("Лот_Номер").Value.ToString = lotNum _
                            And dtr.Cells("Договор_Организация").Value.ToString = lotOrg
            Select r.Index
            ' If no row matches, indx stays at 0 and the first row is selected, and the function
            ' still returns True.
            If indexes.Count > 0 Then indx = indexes(0)
            dtGrid.Rows(indx).Selected = True
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub frmЛоты_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Both closing this form and hiding it for the editor keep the calling form reachable,
        ' because it is shown again here.
        If Me.parent_ IsNot Nothing Then parent_.Show()
    End Sub

    ''' <summary>
    ''' Opens the same editor as the Правка button, but modally and without hiding this form. It
    ''' requires some row to be selected, yet it always edits the row that was double-clicked.
    ''' </summary>
    Private Sub dtGrid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        If dtGrid.Rows.Count > 0 Then
            If dtGrid.SelectedRows.Count > 0 Then
                Dim frmEditLot As New frmВводЛлот
                With frmEditLot
                    .mode_ = "edit"
                    .cdLes_ = dtGrid.Rows(e.RowIndex).Cells("КодЛесничества").Value.ToString
                    .nameLes_ = dtGrid.Rows(e.RowIndex).Cells("НаименованиеЛесничества").Value.ToString
                    .aukDate = Me.aukDate
                    .aukNum = Me.aukNum
                    .aukLes = Me.aukLes
                    .lotNum = dtGrid.Rows(e.RowIndex).Cells("Лот_Номер").Value.ToString
                    .lotOrg = dtGrid.Rows(e.RowIndex).Cells("Договор_Организация").Value.ToString
                    .Sqrl_ = dtGrid.Rows(e.RowIndex).Cells("Площадь_га").Value
                    .Price11_ = dtGrid.Rows(e.RowIndex).Cells("Цена_нач_ставка_лот").Value
                    .Price12_ = dtGrid.Rows(e.RowIndex).Cells("Цена_начальная_лот").Value
                    .Price13_ = dtGrid.Rows(e.RowIndex).Cells("Цена_аукциона_лот").Value
                    .Ed_ = dtGrid.Rows(e.RowIndex).Cells("ЕдЦены").Value
                    ' These later assignments replace the per-lot values set just above, so the
                    ' editor receives per-unit prices in Price11_–Price13_, as in the button path.
                    .Price11_ = dtGrid.Rows(e.RowIndex).Cells("Цена_нач_ставка_ед").Value
                    .Price12_ = dtGrid.Rows(e.RowIndex).Cells("Цена_начальная_ед").Value
                    .Price13_ = dtGrid.Rows(e.RowIndex).Cells("Цена_аукциона_ед").Value
                    .Price21_ = dtGrid.Rows(e.RowIndex).Cells("Цена_нач_ставка_лот").Value
                    .Price22_ = dtGrid.Rows(e.RowIndex).Cells("Цена_начальная_лот").Value
                    .Price23_ = dtGrid.Rows(e.RowIndex).Cells("Цена_аукциона_лот").Value
                    .cdlotOs = dtGrid.Rows(e.RowIndex).Cells("КодОсобенностей").Value
                    .parent_ = Me
                    .ShowDialog()
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the distinct lot numbers of this auction and stores them, joined by ListToString, in
    ''' Аукционы.ПереченьЛотов. It then refreshes the auctions form and reselects this auction
    ''' there. It runs on every close, even when nothing was changed.
    ''' </summary>
    Public Sub m_ОбновитьПереченьЛотов()
        Dim strSQL As String = "SELECT Лот_Номер FROM Лоты " &
                                "WHERE Год=? " &
                                "AND КодСубъектаРФ=? " &
                                "AND Аукцион_Дата={0} " &
                                "AND Аукцион_Номер=? " &
                                "AND КодЛесничестваАук=?;"
        Using cnBD As New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cnBD.Open()
                Dim dt As New DataTable("ПереченьЛотов")
                If ds.Tables.Contains("ПереченьЛотов") Then ds.Tables.Remove("ПереченьЛотов")
                Using da As OleDbDataAdapter = New OleDbDataAdapter(String.Format(strSQL, convertDate(aukDate)), cnBD)
                    da.SelectCommand.Parameters.AddWithValue("@Год", codeYear)
                    da.SelectCommand.Parameters.AddWithValue("@КодСубъектаРФ", codeSub)
                    da.SelectCommand.Parameters.AddWithValue("@Аукцион_Номер", aukNum)
                    da.SelectCommand.Parameters.AddWithValue("@КодЛесничестваАук", aukLes)
                    da.Fill(dt)
                End Using
                ' Lot_Номер must come back as a 16-bit integer. Any other type, or a null, throws
                ' into the Catch, and nothing is written. Distinct keeps the first occurrence of
                ' each number, so lots 1, 2, 2, 5 give 1, 2, 5, in the order the query returned
                ' them.
                Dim ln = dt.AsEnumerable().Select(Function(r) r.Field(Of Int16)("Лот_Номер")).Distinct().ToList()
                Dim lns As String = ListToString(ln)
                ' The first ? is the new list, so @ПереченьЛотов has to be added before the key
                ' parameters.
                strSQL = "UPDATE Аукционы SET ПереченьЛотов=? WHERE Год=? " &
                                "AND КодСубъектаРФ=? " &
                                "AND Аукцион_Дата={0} " &
                                "AND Аукцион_Номер=? " &
                                "AND КодЛесничества=?"
                Dim cmm As OleDbCommand = New OleDbCommand(String.Format(strSQL, convertDate(aukDate)), cnBD)
                cmm.Parameters.AddWithValue("@ПереченьЛотов", lns)
                cmm.Parameters.AddWithValue("@Год", codeYear)
                cmm.Parameters.AddWithValue("@КодСубъектаРФ", codeSub)
                cmm.Parameters.AddWithValue("@Аукцион_Номер", aukNum)
                cmm.Parameters.AddWithValue("@КодЛесничества", aukLes)
                cmm.ExecuteNonQuery()
                cnBD.Close()
                ' Both calls run only after a successful UPDATE, so the auctions form shows the
                ' new lot list and keeps this auction selected.
                parent_.m_ДаннВТаблицу()
                parent_.m_найтиИндекс(aukNum, aukDate, aukLes)
            Catch ex As Exception
                MsgBox("Ошибки в данных: " & ex.Message, MsgBoxStyle.Exclamation, "Ошибки в данных")
            Finally
                If ds.Tables.Contains("ПереченьЛотов") Then ds.Tables.Remove("ПереченьЛотов")
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the lot in row Indx after the user confirms. It then reloads the grid and selects
    ''' the row now at the same position, or the last row if that position is past the end.
    ''' </summary>
    Private Sub m_УдалитьЗапись(Indx As Integer)
        Dim rdx As Integer = 0
        Dim rdxCount As Integer = 0
        Try
            ' A selected row is required even though the values are taken from row Indx.
            If dtGrid.SelectedRows.Count = 0 Then
                MsgBox("Вы не выбрали строку для удаления!", MsgBoxStyle.Information, "Удаление")
            Else
                If dtGrid.SelectedRows.Count > 0 Then rdx = dtGrid.SelectedCells(0).RowIndex
                If (MsgBox("Вы уверены, что хотите удалить этот лот?", MsgBoxStyle.YesNo, "Удаление записи") = MsgBoxResult.No) Then Exit Sub
                Dim cdLes As String = dtGrid.Rows(Indx).Cells("КодЛесничества").Value.ToString
                Dim aukNum_ As String = dtGrid.Rows(Indx).Cells("Аукцион_Номер").Value.ToString
                Dim aukLes_ As String = dtGrid.Rows(Indx).Cells("КодЛесничестваАук").Value
                ' All key values are read before the delete, because the reload afterwards
                ' replaces the grid rows.
                Dim aukDate_ As String = convertDate(dtGrid.Rows(Indx).Cells("Аукцион_Дата").Value.ToString)
                Dim lotNum_ As String = dtGrid.Rows(Indx).Cells("Лот_Номер").Value.ToString
                Dim lotOrg_ As String = dtGrid.Rows(Indx).Cells("Договор_Организация").Value.ToString

                Using cnBD As New OleDbConnection(String.Format(strConnBD, strBD))
                    Try
                        cnBD.Open()
                        ' The date and the lot number are written into the SQL text. The six ?
                        ' marks take the parameters below, in exactly the order they are added.
                        Dim cm As New OleDbCommand(String.Format("DELETE FROM Лоты WHERE Год=? AND " &
                                                                 "КодСубъектаРФ=? AND " &
                                                                 "КодЛесничества=? AND " &
                                                                 "Аукцион_Дата={0} AND " &
                                                                 "Аукцион_Номер=? AND Лот_Номер={1} AND Договор_Организация=? AND " &
                                                                 "КодЛесничестваАук=?;",
                                                                 aukDate_,
                                                                 lotNum_), cnBD)
                        cm.Parameters.AddWithValue("@Год", codeYear)
                        cm.Parameters.AddWithValue("@КодСубъектаРФ", codeSub)
                        cm.Parameters.AddWithValue("@КодЛесничества", cdLes)
                        cm.Parameters.AddWithValue("@Аукцион_Номер", aukNum_)
                        cm.Parameters.AddWithValue("@Договор_Организация", lotOrg_)
                        cm.Parameters.AddWithValue("@КодЛесничестваАук", aukLes_)
                        cm.ExecuteNonQuery()
                    Catch ex As Exception
                        MsgBox(ex.Message,
                               MsgBoxStyle.Exclamation,
                               "Ошибки")
                    End Try
                End Using
                ' The reload happens even if the DELETE failed. In that case the error has already
                ' been shown and the grid just shows the unchanged data.
                Call m_ВзятьДанные()
                rdxCount = dtGrid.Rows.GetRowCount(DataGridViewElementStates.Visible)
                If rdxCount = 0 Then
                Else
                    ' Example: with five rows, deleting index 1 leaves four, and 2 < 4 selects
                    ' index 1, which is the lot that followed. Deleting index 4 leaves four, and 5
                    ' is not < 4, so the last row, index 3, is selected.
                    If (Indx + 1) < rdxCount Then
                        dtGrid.Rows(Indx).Selected = True
                    Else
                        dtGrid.Rows(rdxCount - 1).Selected = True
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox("Ошибка при удалении: " & ex.Message, MsgBoxStyle.Exclamation, "Errors")
        End Try
    End Sub


    Private Sub btn_Close_Click_1(sender As Object, e As EventArgs) Handles btn_Close.Click
        ' Closing raises FormClosing, which saves the lot list, and then FormClosed, which shows
        ' parent_.
        Me.Close()
    End Sub

    Private Sub frmЛоты_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Call Me.m_ОбновитьПереченьЛотов()
    End Sub

    Private Sub cmb_Лесничество_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb_Лесничество.SelectedIndexChanged
        Call m_Фильтры()
    End Sub

    ''' <summary>
    ''' An item whose second field is "00" clears the filter. Any other code limits the rows to that
    ''' forestry; for example, code 05 gives the filter КодЛесничества='05'. If the combo is empty,
    ''' the filter is cleared.
    ''' </summary>
    Public Sub m_Фильтры(Optional mode As Integer = 0)

        Try
            Dim strFilter As String = ""
            If cmb_Лесничество.ComboBox.Items.Count > 0 Then
                If Not cmb_Лесничество.ComboBox.SelectedItem(1).ToString = "00" Then
                    strFilter = "КодЛесничества='" & cmb_Лесничество.ComboBox.SelectedItem(1).ToString & "'"
                End If
            End If
            ' This throws if bsGrid has not been built yet, which is why Load calls m_ВзятьДанные
            ' first.
            bsGrid.Filter = strFilter
        Catch ex As Exception
            MsgBox("Ошибка при настройке фильтров: " & vbCrLf & ex.Message,
                   MsgBoxStyle.Exclamation,
                   "Ошибка")
        End Try

    End Sub

    ''' <summary>
    ''' Sets the hover tooltip of the Правка and X cells when the mouse enters them. This relies on
    ''' both button columns having been created by m_ВзятьДанные.
    ''' </summary>
    Private Sub dtGrid_CellMouseEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dtGrid.CellMouseEnter
        If Not e.RowIndex >= 0 Then Exit Sub
        If e.ColumnIndex = dtGrid.Columns("btnEdit").Index Then
            Me.dtGrid.ShowCellToolTips = True
            dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = "Редактирование"
        ElseIf e.ColumnIndex = dtGrid.Columns("btnDelete").Index Then
            Me.dtGrid.ShowCellToolTips = True
            dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).ToolTipText = "Удалить"
        End If
    End Sub

End Class
