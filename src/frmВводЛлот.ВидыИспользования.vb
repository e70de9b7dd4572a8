Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    '________________________________________________________________
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sMsg As String
        ' m_Save reports its outcome as a string. The marker "ПередумалПересохранять" means saving
        ' was called off, so the form stays open with no message. An empty string means the save
        ' went through and the form closes. Any other text is shown to the user as the reason the
        ' lot could not be saved.
        sMsg = m_Save()
        If sMsg = "ПередумалПересохранять" Then
            Exit Sub
        ElseIf sMsg = "" Then
            Me.Close()
        Else : MsgBox("В введенных данных ошибка: " & sMsg & vbNewLine & "Невозможно сохранить лот.", MsgBoxStyle.Exclamation, "Ошибка")
        End If
    End Sub
    '________________________________________________________________
    '   процедуры проверки ввода для цен 
    '________________________________________________________________
    Private Sub txtbox_Sqrl_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbox_Sqrl.KeyPress

        ' Only comma (code 44), Enter (13), Backspace (8) and digits get through; every other key
        ' is swallowed by setting Handled. A period is therefore refused, so the comma is the only
        ' decimal separator that can be typed.
        If Asc(e.KeyChar) <> 44 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtbox_Z_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbox_Z.KeyPress

        ' Same key filter as for the area box.
        If Asc(e.KeyChar) <> 44 AndAlso Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    '   процедура проверки ввода для номера лота
    '________________________________________________________________
    Private Sub txtbox_NumLot_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbox_NumLot.KeyPress
        ' The comma is not allowed here, so a lot number can contain only whole digits.
        If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub
    '________________________________________________________________
    Private Sub txtbox_Sqrl_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbox_Sqrl.Validated
        Dim dValue As Decimal = 0
        ' If the box is empty or its text does not parse, dValue stays 0 and the box is rewritten
        ' as "0".
        If sender.Text <> "" Then Decimal.TryParse(sender.Text.ToString, dValue)
        If {"txtbox_Price1", "txtbox_Price2", "txtbox_Price3"}.Contains(CStr(sender.Name)) Then
            sender.Text = Math.Round(dValue, 2)
        ElseIf sender.Name = "txtbox_Sqrl" Then
            ' Area keeps 4 decimal places, so 2,345678 becomes 2,3457.
            sender.Text = Math.Round(dValue, 4)
            ' The zero check prevents division by zero. With a nonzero area, each filled per-lot
            ' header price is divided by the area to give the per-unit header price: 90000 / 3
            ' gives 30000.00.
            If Math.Round(dValue, 4) <> 0 Then
                If Not String.IsNullOrEmpty(txtbox_Price21.Text) Then txtbox_Price11.Text = Math.Round(txtbox_Price21.Text / sender.Text, 2)
                If Not String.IsNullOrEmpty(txtbox_Price22.Text) Then txtbox_Price12.Text = Math.Round(txtbox_Price22.Text / sender.Text, 2)
                If Not String.IsNullOrEmpty(txtbox_Price23.Text) Then txtbox_Price13.Text = Math.Round(txtbox_Price23.Text / sender.Text, 2)
            End If
        End If
    End Sub
    '________________________________________________________________
    Private Sub cmbox_WinnerMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbox_WinnerMode.SelectedIndexChanged
        ' SelectedItem(0) is the first field of the bound row in Сп_Особенности. While the form is
        ' loading, cdlotOs keeps its loaded value here. However, m_ИзменитьВидИсп also reads
        ' cdlotOs from the same item whenever cmbox_Ed has a selection.
        If Not modeLoading Then cdlotOs = cmbox_WinnerMode.SelectedItem(0).ToString
        m_ИзменитьВидИсп()
        ' Code "01" blanks the organization with a single space and disables the box. Any other
        ' code enables it. m_НетПобедЧистимЦену then clears auction prices, but only when the code
        ' is "01".
        If cdlotOs <> "01" Then
            cmbox_Org.Enabled = True
        Else
            cmbox_Org.Text = " "
            cmbox_Org.Enabled = False
        End If
        m_НетПобедЧистимЦену()
    End Sub
    '________________________________________________________________
    Private Sub m_НетПобедЧистимЦену()
        Dim listCols As New List(Of String) From {"Цена_аукциона_лот", "Цена_аукциона_ед"}
        ' With code "01", the auction-price columns are set to DBNull in every ВидыИспользования
        ' row, and both header auction prices are zeroed. Any other code leaves them untouched.
        Try
            If cdlotOs = "01" Then
                For Each row As DataRow In ds.Tables("ВидыИспользования").Rows
                    For Each colName As String In listCols
                        row(colName) = DBNull.Value
                    Next
                Next
                Price13_ = 0
                Price23_ = 0
                txtbox_Price13.Text = CStr(Price13_)
                txtbox_Price23.Text = CStr(Price23_)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub
    '________________________________________________________________
    '   процедура заполнения спика Лесничество
    Public Sub m_ОбновлениеСписковСубЛесн(ByRef cmbox_Лесничество As ComboBox)
        Try
            Dim dw As DataView
            Dim str As String
            dw = ds.Tables("Словарь_Лесничеств_БезВсе").DefaultView
            With cmbox_Лесничество
                ' The filter always restricts to codeSub. It is narrowed to aukLes when that is a
                ' specific code. When aukLes is empty or "00", rows with subject code '00' are
                ' added instead. For example, subject "50" with aukLes "03" gives
                ' КодСубъектаРФ='50' AND КодЛесничества='03'. The AND and OR parts are never
                ' combined in the same filter.
                str = "КодСубъектаРФ='" & codeSub & "'"
                If aukLes <> "" And aukLes <> "00" Then
                    str = str & " AND КодЛесничества='" & aukLes & "'"
                End If
                If aukLes = "00" Or aukLes = "" Then
                    str = str & " OR КодСубъектаРФ='00'"
                End If
                dw.RowFilter = str
                .DataSource = dw
                .DisplayMember = "НаименованиеЛесничества"
                .ValueMember = "КодЛесничества"
                ' If the filter leaves no rows, selecting index 0 throws, and the Catch below
                ' shows the message.
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            MsgBox("Ошибка при заполнении списков Словарь_СубъектовРФ.mdb - ОбновлениеСписковСубЛесн", MsgBoxStyle.Exclamation, "Oшибка")
        End Try

    End Sub
    '________________________________________________________________
    Public Sub m_ВзятьДанныеВиды()
        Dim cn As OleDb.OleDbConnection
        Try
            ' This method loads ВидыИспользования into ds, binds it to the grid and navigator
            ' through a new bsGrid, and then styles the grid columns. An error in the query or
            ' binding is shown in a message, and column styling is still attempted afterwards.
            cn = New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Using cn
                Try
                    cn.Open()

                    ' The table is dropped before Fill so that Fill builds it anew. Otherwise the
                    ' rows of a previous load would be merged in.
                    If ds.Tables.Contains("ВидыИспользования") Then ds.Tables.Remove("ВидыИспользования")
                    If mode_ = "new" Then

                        strQueryView = strQueryViewNew
                    Else
                        ' The placeholders, in order, are: year, subject, auction forestry,
                        ' forestry, converted auction date, auction number, lot number.
                        strQueryView = String.Format(strQueryViewEdit, codeYear, codeSub, aukLes, cdLes_, dateConvert(aukDate), aukNum, lotNum)
                    End If

                    'здесь уже как грид
                    Using da As New OleDb.OleDbDataAdapter(strQueryView, cn)
                        If ds.Tables.Contains("ВидыИспользования") Then ds.Tables.Remove("ВидыИспользования")
                        da.Fill(ds, "ВидыИспользования")
                    End Using

                    If mode_ = "new" Then
                        ' For a new lot, these columns are replaced by Decimal columns with a
                        ' default of 0. Any values Fill put in them are dropped. Columns.Add also
                        ' moves them to the end of the table's column order. Remove throws if the
                        ' query did not return one of these names.
                        Dim strArr = {"Площадь_га", "УстЕжОбъём", "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот", _
                                      "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед"}
                        For Each str As String In strArr
                            Dim col As New DataColumn
                            With col
                                .ColumnName = str
                                .DataType = System.Type.GetType("System.Decimal")
                                .DefaultValue = 0.00
                                .Unique = False
                            End With
                            ds.Tables("ВидыИспользования").Columns.Remove(str)
                            ds.Tables("ВидыИспользования").Columns.Add(col)
                        Next
                    End If
                    With dtGrid
                        ' The grid and the navigator share this BindingSource, so navigation and
                        ' editing act on the same ds table.
                        bsGrid = New BindingSource(ds, "ВидыИспользования")

                        bdNavigator.BindingSource = bsGrid

                        .DataSource = bsGrid
                    End With
                    cn.Close()

                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
                End Try

                ' Each key is a column name and each value is its width. These three descriptive
                ' columns are locked, grey and frozen. If the load above failed, a missing column
                ' throws here, and the outer Catch reports it.
                For Each item In New Dictionary(Of String, Integer) From {{"ЕдИзм", 52},
                                                                            {"Вид2", 450},
                                                                            {"КодСтроки", 40}}
                    dtGrid.Columns(item.Key).ReadOnly = True
                    dtGrid.Columns(item.Key).DefaultCellStyle.BackColor = Color.Silver
                    dtGrid.Columns(item.Key).Frozen = True
                    dtGrid.Columns(item.Key).Width = item.Value
                    If {"ЕдИзм", "КодСтроки"}.Contains(item.Key) Then
                        dtGrid.Columns(item.Key).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                    End If
                Next

                For i As Integer = 0 To (dtGrid.ColumnCount - 1)
                    ' listShownCaption is indexed by grid column position. It must therefore have
                    ' at least ColumnCount entries, in the final column order.
                    If listHiddenColumns.Contains(dtGrid.Columns(i).Name) Then dtGrid.Columns(i).Visible = False
                    dtGrid.Columns(i).HeaderText = listShownCaption(i)
                Next

                For Each item In {"УстЕжОбъём", "Площадь_га", "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот", _
                                      "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед"}
                    ' Volume and area are shown with 4 decimals and prices with 2. This matches
                    ' the rounding m_setValue stores.
                    dtGrid.Columns(item).DefaultCellStyle.Format = IIf({"УстЕжОбъём", "Площадь_га"}.Contains(item), "N4", "N2")
                Next
                ' Making the selection colour equal to the background stops selected cells from
                ' being highlighted.
                dtGrid.DefaultCellStyle.SelectionBackColor = dtGrid.DefaultCellStyle.BackColor
                dtGrid.PerformLayout()
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub
    Private Sub m_ИзменитьВидИсп()

        ' This sets per-row editability of the grid cells. Nothing is done until a unit mode is
        ' chosen. In "За единицу измерения" mode, prices are typed on the "ед" columns; in any
        ' other mode, on the "лот" columns.
        If IsNothing(cmbox_Ed.SelectedItem) Then Exit Sub
        Dim strEd As String = IIf(cmbox_Ed.SelectedItem.ToString = "За единицу измерения", "ед", "лот")
        Dim sAf As Boolean = True
        Dim strZ As String = cmbox_WinnerMode.SelectedItem(0).ToString
        cdlotOs = cmbox_WinnerMode.SelectedItem(0).ToString
        ' Under code "01", auction prices stay locked.
        If cdlotOs = "01" Then
            sAf = False
        End If
        For i As Integer = 0 To dtGrid.Rows.Count - 1
            ' Rows whose code starts with "01" have their area locked, except the category row
            ' itself. For example, "01020000" is locked and "01000000" stays editable. This method
            ' only ever locks area and volume cells and never unlocks them.
            If dtGrid.Rows(i).Cells("КодВидИсп").Value.ToString <> "01000000" And Mid(dtGrid.Rows(i).Cells("КодВидИсп").Value.ToString, 1, 2) = "01" Then
                dtGrid.Rows(i).Cells("Площадь_га").ReadOnly = True
                dtGrid.Rows(i).Cells("Площадь_га").Style.BackColor = Color.Silver
            End If
            ' A false ДоступОбъем locks the volume cell.
            If Not dtGrid.Rows(i).Cells("ДоступОбъем").Value Then
                dtGrid.Rows(i).Cells("УстЕжОбъём").ReadOnly = True
                dtGrid.Rows(i).Cells("УстЕжОбъём").Style.BackColor = Color.Silver

            End If
            Dim bD As Boolean = CType(dtGrid.Rows(i).Cells("ДоступЦена").Value, Boolean)
            ' цены ставок
            For Each str As String In {"Цена_нач_ставка_", "Цена_начальная_"}
                For Each str1 As String In {"ед", "лот"}
                    ' A price cell is editable only when ДоступЦена is true and the column suffix
                    ' matches the unit mode. For example, in per-unit mode "Цена_начальная_ед" is
                    ' white and editable, while "Цена_начальная_лот" is grey and locked.
                    dtGrid.Rows(i).Cells(str + str1).ReadOnly = IIf(Not bD, True, IIf(strEd = str1, False, True))
                    dtGrid.Rows(i).Cells(str + str1).Style.BackColor = IIf(Not bD, Color.Silver, IIf(strEd = str1, SystemColors.Window, Color.Silver))
                Next
            Next
            ' цена аукциона с условием
            For Each str As String In {"Цена_аукциона_"}
                For Each str1 As String In {"ед", "лот"}
                    ' The auction price follows the same rule, and additionally needs sAf, which
                    ' is false under code "01".
                    dtGrid.Rows(i).Cells(str + str1).ReadOnly = IIf(Not bD, True, IIf(strEd = str1, Not sAf, True))
                    dtGrid.Rows(i).Cells(str + str1).Style.BackColor = IIf(Not bD, Color.Silver, IIf(strEd = str1, IIf(sAf, SystemColors.Window, Color.Silver), Color.Silver))
                Next
            Next

        Next


    End Sub
    Private Sub m_ВзятьВидыПользования()

        Using cn As New OleDb.OleDbConnection(String.Format(strConnBD, strBD))
            Try
                cn.Open()
                Dim View As DataView
                ' This lists each two-character category code with its name. UNION adds a "(Все)"
                ' entry with code '00' and removes duplicate rows.
                Using da As New OleDb.OleDbDataAdapter("SELECT DISTINCT Mid([КодВидИсп],1,2) AS КодВид, Вид1 FROM Сп_ВидИспользования UNION SELECT '00', '(Все)' FROM Сп_ВидИспользования;", cn)
                    If ds.Tables.Contains("Сп_ВидИспользования") Then ds.Tables.Remove("Сп_ВидИспользования")
                    da.Fill(ds, "Сп_ВидИспользования")
                End Using
                View = ds.Tables("Сп_ВидИспользования").DefaultView
                With cmbox_ВидПользования.ComboBox
                    View.RowFilter = ""
                    .DisplayMember = "Вид1"
                    .ValueMember = "КодВид"
                    ' DataSource is set after DisplayMember and ValueMember, and the first entry
                    ' is then selected.
                    .DataSource = View
                    .SelectedIndex = 0
                End With

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
            Finally
                cn.Close()
            End Try
        End Using

    End Sub


End Class
