' Filters the grid of usage kinds through its binding source and limits typing in the numeric grid
' columns. m_Фильтры builds a single filter string from the combo box selection and the "empty"
' checkbox, applies it to bsGrid, and then calls m_ИзменитьВидИсп. Choosing an item in the combo
' box re-runs the filter. While a numeric cell is being edited, a key handler is attached to the
' grid's editing TextBox so that only digits, comma, Enter and Backspace get through.
Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    Public Sub m_Фильтры(Optional mode As Integer = 0)
        Try
            Dim sFilter As String = ""

            '[01] Фильтр По ВидПользования
            If mode = 1 Then cmbox_ВидПользования.SelectedIndex = 0 '<-- обнуление

            ' The value "00" in the first column of the selected item means no kind filter, so
            ' sFilter stays empty. Any other code becomes a prefix match, e.g. "03" gives
            ' "КодВидИсп Like ('03*')".
            If cmbox_ВидПользования.ComboBox.Items.Count > 0 Then
                If cmbox_ВидПользования.ComboBox.SelectedItem(0).ToString <> "00" Then
                    sFilter = "КодВидИсп Like ('" & cmbox_ВидПользования.ComboBox.SelectedItem(0).ToString & "*') "
                End If
            End If

            '[02] Фильтр по отсутствию данных
            If checkbox_Empty.CheckState = CheckState.Checked Then
                ' Collects the distinct first two characters of КодВидИсп from rows where any of
                ' the eight amount fields is nonzero. These are the same columns that get
                ' digit-only input in the grid.
                Dim sId As List(Of String) = (From row_ In Параметры.ds.Tables("ВидыИспользования").AsEnumerable
                                              Where row_.Field(Of Decimal?)("Площадь_га") <> 0 Or
                                                    row_.Field(Of Decimal?)("УстЕжОбъём") <> 0 Or
                                                    row_.Field(Of Decimal?)("Цена_нач_ставка_ед") <> 0 Or
                                                    row_.Field(Of Decimal?)("Цена_начальная_ед") <> 0 Or
                                                    row_.Field(Of Decimal?)("Цена_аукциона_ед") <> 0 Or
                                                    row_.Field(Of Decimal?)("Цена_нач_ставка_лот") <> 0 Or
                                                    row_.Field(Of Decimal?)("Цена_начальная_лот") <> 0 Or
                                                    row_.Field(Of Decimal?)("Цена_аукциона_лот") <> 0
                                              Select Mid(row_.Field(Of String)("КодВидИсп"), 1, 2)).Distinct.ToList

                ' For prefixes {"01","02"} this appends "КодВидИсп LIKE '01*' OR КодВидИсп LIKE
                ' '02*'". If no prefixes are found, String.Join returns "" and the clause becomes
                ' "КодВидИсп LIKE '*'".
                sFilter = sFilter & IIf(sFilter <> "", " AND", "") & _
                    "КодВидИсп LIKE '" & String.Join("*' OR КодВидИсп LIKE '", sId) & "*'"

            End If

            ' An empty string removes filtering, so every row is shown.
            bsGrid.Filter = sFilter

            m_ИзменитьВидИсп()

        Catch ex As Exception
            MsgBox("Ошибка при настройке фильтров: " & vbNewLine & ex.Message, MsgBoxStyle.Exclamation, "Ошибка")
        End Try


    End Sub

    Private Sub cmbox_ВидПользования_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbox_ВидПользования.SelectedIndexChanged
        ' Picking a specific kind clears the "empty" checkbox, so the kind filter is not combined
        ' with the data filter.
        If cmbox_ВидПользования.SelectedItem(0) <> "00" Then checkbox_Empty.Checked = False
        m_Фильтры()
    End Sub

    Private Sub dtGrid_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dtGrid.DataBindingComplete
        'отключаем сортировку (чтобы не уходить в EditMode)
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        For Each col As DataGridViewColumn In dtGrid.Columns
            ' With Programmatic mode, clicking a column header no longer sorts the grid on its
            ' own.
            col.SortMode = DataGridViewColumnSortMode.Programmatic
        Next
    End Sub

    Private Sub dtGrid_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtGrid.EditingControlShowing
        If dtGrid.CurrentCell.ColumnIndex = -1 Then Exit Sub  '<< Ибо e.Control возвращает null //e.control is Nothing

        Dim tbEdit As TextBox = TryCast(e.Control, TextBox)
        ' The grid reuses its editing TextBox across cells, so the handler is removed first. This
        ' stops it from stacking up and from carrying over into non-numeric columns.
        If tbEdit IsNot Nothing Then RemoveHandler tbEdit.KeyPress, AddressOf TextBox_keyPress

        If New String() {"УстЕжОбъём", "Площадь_га", "Цена_нач_ставка_ед", "Цена_начальная_ед",
                          "Цена_аукциона_ед", "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}.Contains(dtGrid.Columns(dtGrid.CurrentCell.ColumnIndex).Name) Then
            AddHandler CType(e.Control, TextBox).KeyPress, New KeyPressEventHandler(AddressOf TextBox_keyPress)
        End If
    End Sub

    Private Sub TextBox_keyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only comma (44), Enter (13), Backspace (8) and digits pass. Setting Handled suppresses
        ' every other key.
        If Not (Asc(e.KeyChar) = 44 OrElse Asc(e.KeyChar) = 13 OrElse Asc(e.KeyChar) = 8 OrElse IsNumeric(e.KeyChar)) Then
            e.Handled = True
        End If
    End Sub

End Class
