' Keeps the use-type grid dtGrid and the dataset table ВидыИспользования in step while the user
' edits volumes, areas and prices. Edits are rounded into the table first, then converted between
' per-unit (ед) and per-lot (лот) prices using the row's УстЕжОбъём, with cmbox_Ed choosing which
' of the two is typed in. The results are rolled up either into a total row named by СуммаОбъем or
' СуммаЦена, or across rows whose code ends in 000000, into the form-level Price fields and their
' text boxes. The sums read the table, so the rounded write must come before them.
Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#Region "Variables"

#End Region ' Variables

#Region "Controls"

#End Region ' Controls

#End Region ' Declarations


#Region "Events"

#Region "Form"


#Region "DataGrid"


  Private Sub dtGrid_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellValueChanged

    ' The header row raises the event with RowIndex -1, so nothing is recalculated for it.
    If e.RowIndex >= 0 Then

      Try

        ' While modeLoading is set, filling the grid does not trigger any recalculation.
        If modeLoading Then Exit Sub

        ' edIzmCaption is the suffix of the price columns the user types into, and edIzmCaption_01
        ' is the suffix of the columns computed from them.
        Dim edIzmCaption As String = IIf(cmbox_Ed.SelectedItem = "За единицу измерения", "ед", "лот")
        Dim edIzmCaption_01 As String = IIf(cmbox_Ed.SelectedItem = "За единицу измерения", "лот", "ед")

        Dim colName As String = dtGrid.Columns(e.ColumnIndex).Name
        Dim colCode As String = dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString

        If {"УстЕжОбъём", _
            "Площадь_га", _
            "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед", _
            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}.Contains(dtGrid.Columns(e.ColumnIndex).Name) _
                      Then

          '#Area ---------------------------------------------

          If colName.Contains("Площадь_га") Then
            ' Writes the rounded area into the table. Assigning УстЕжОбъём below raises this event
            ' again for that column, so a hectare row also gets the volume and price
            ' recalculation.
            m_setValue(e.RowIndex, e.ColumnIndex)

            If dtGrid.Rows(e.RowIndex).Cells("ЕдИзм").Value.ToString = "га" Then
              dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value = dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            End If

          End If

          If colName.Contains("УстЕжОбъём") Then

            ' The table must hold the new volume before the rollup sum below reads it.
            m_setValue(e.RowIndex, e.ColumnIndex)

            If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "" _
               Or dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "0" Then

              Dim _empty As Boolean = True

              For Each clmnName As String In New String() {"Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед", _
            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"}
                If clmnName.Contains(edIzmCaption) Then Continue For

                If dtGrid.Rows(e.RowIndex).Cells(clmnName).Value.ToString <> "" Then
                  dtGrid.Rows(e.RowIndex).Cells(clmnName).Value = DBNull.Value
                  _empty = False
                End If

              Next

            Else

              ' Finds the table row with the same КодВидИсп. If there is none, indexing (0)
              ' throws, and the outer Catch reports it.
              Dim _indexVI As Integer = ds.Tables("ВидыИспользования").Rows.IndexOf(
                  ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString))(0))

              Dim _value As Decimal = 0
              ' Text that does not parse leaves _value at 0.
              Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString, _value)

              ' "кг" is rounded to 2 places and "пчелосемья" or "шт" to whole numbers, so 12.3456 кг
              ' gives 12.35 and 3.6 шт gives 4. Other units keep the 4 places set by m_setValue.
              If dtGrid.Rows(e.RowIndex).Cells("ЕдИзм").Value.ToString = "кг" Then
                ds.Tables("ВидыИспользования").Rows(_indexVI).Item(dtGrid.Columns(e.ColumnIndex).Name) = Math.Round(_value, 2)
              ElseIf {"пчелосемья", "шт"}.Contains(dtGrid.Rows(e.RowIndex).Cells("ЕдИзм").Value.ToString) Then
                ds.Tables("ВидыИспользования").Rows(_indexVI).Item(dtGrid.Columns(e.ColumnIndex).Name) = Math.Round(_value, 0)
              End If

            End If

            '- 'СуммаОбъем' -

            '*Пересчита*, по одинаковым и неодинаковым лотам, соответственно
            Dim v As String = ""
            ' A non-empty СуммаОбъем names the total row into which the row's volume is summed
            ' with the others whose Scode(...,1) matches.
            v = dtGrid.Rows(e.RowIndex).Cells("СуммаОбъем").Value.ToString


            If v <> "" Then
              Dim m As Decimal = 0


              ' Sums УстЕжОбъём over every table row with the same СуммаОбъем key, skipping nulls.
              ' For example, rows holding 2.5 and 1.25 put 3.75 into the total row.
              m = (From row In ds.Tables("ВидыИспользования") Where Scode(row, 1) = Scode(dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString, 1) _
                   Select row.Field(Of Decimal?)("УстЕжОбъём")).ToList.Sum.Value

              ' A null code is read as "1" so it never matches. First throws if no row has the
              ' code of the total row.
              Dim strCodeSum = (From r As DataGridViewRow In dtGrid.Rows _
                    Where If(r.Cells("КодВидИсп").Value = Nothing, "1", CStr(r.Cells("КодВидИсп").Value)) = v _
                    Select r.Index).First

              ' Writing the total re-enters this handler for the total row, whose own СуммаОбъем
              ' is empty, so the rollup stops there.
              dtGrid.Rows(strCodeSum).Cells(e.ColumnIndex).Value = Math.Round(m, 4)
            End If

            '- 'Цена' -

            ' An empty or zero volume gives nothing to convert with, as above.
            If dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value.ToString = "" OrElse CDec(dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value) = 0 Then Exit Sub
            Dim edObjem As Decimal = 0
            ' The check just above guarantees that edObjem is nonzero, so the division in the лот
            ' branch cannot fail.
            edObjem = CType(dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value, Decimal)


            For Each column As String In {"Цена_нач_ставка_", _
                                          "Цена_начальная_", _
                                          "Цена_аукциона_"}

              ' An empty input-unit price has nothing to convert, so the derived column keeps its
              ' value.
              If dtGrid.Rows(e.RowIndex).Cells(column + edIzmCaption).Value Is DBNull.Value Then Continue For

              ' In per-unit mode the lot price is the unit price times the volume, for example
              ' 120.5 × 4 = 482.00.
              If edIzmCaption = "ед" Then
                dtGrid.Rows(e.RowIndex).Cells(column + edIzmCaption_01).Value _
                                                                   = Math.Round( _
                                                  dtGrid.Rows(e.RowIndex).Cells(column + edIzmCaption).Value * dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value, 2)

              Else

                ' In per-lot mode the unit price is the lot price divided by the volume, for
                ' example 482 / 4 = 120.50.
                Dim edPrice As Decimal = 0
                Dim edVolume As Decimal = 0

                Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells(column + edIzmCaption).Value, edPrice)
                Decimal.TryParse(dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value, edVolume)


                dtGrid.Rows(e.RowIndex).Cells(column + edIzmCaption_01).Value _
                                                                  = Math.Round(edPrice / edVolume, 2)

              End If

              ' Rows with 000000 in their code feed the form-wide price totals.
              If dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString.Contains("000000") Then

                Dim m As Decimal = 0

                ' Like uses the Visual Basic pattern, so this matches codes ending in 000000. Null
                ' prices are skipped, and if every price is null the sum is 0.
                m = (From x In ds.Tables("ВидыИспользования") Where x.Field(Of String)("КодВидИсп") Like ("*000000") Select x.Field(Of Decimal?)(column + edIzmCaption)).Sum.Value

                ' The input unit decides the target: the ед mode fills Price11_–Price13_, and the
                ' лот mode fills Price21_–Price23_.
                If column.Contains("Цена_нач_ставка") Then
                  If edIzmCaption = "ед" Then
                    Price11_ = m : txtbox_Price11.Text = CStr(Math.Round(Price11_, 2))
                  Else
                    Price21_ = m : txtbox_Price21.Text = CStr(Math.Round(Price21_, 2))
                  End If
                ElseIf column.Contains("Цена_начальная") Then
                  If edIzmCaption = "ед" Then
                    Price12_ = m : txtbox_Price12.Text = CStr(Math.Round(Price12_, 2))
                  Else
                    Price22_ = m : txtbox_Price22.Text = CStr(Math.Round(Price22_, 2))
                  End If
                ElseIf column.Contains("Цена_аукциона") Then
                  If edIzmCaption = "ед" Then
                    Price13_ = m : txtbox_Price13.Text = CStr(Math.Round(Price13_, 2))
                  Else
                    Price23_ = m : txtbox_Price23.Text = CStr(Math.Round(Price23_, 2))
                  End If
                End If

              End If

            Next column


          End If

          '#Price---------------------------------------------

          If colName.Contains("Цена") Then

            ' The cell is rounded to 2 places in the table before any sum reads it.
            m_setValue(e.RowIndex, e.ColumnIndex)

            Dim vidIsp As String = dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString
            If {"14", "33"}.Contains(Mid(vidIsp, 1, 2)) And _
               Not {"14000000", "33000000"}.Contains(vidIsp) Then

              Dim parentCode As String = IIf(Mid(vidIsp, 1, 2) = "14", "14000000", "33000000")

              Dim rowIndex As Integer = (From r As DataGridViewRow In dtGrid.Rows _
                    Where If(r.Cells("КодВидИсп").Value = Nothing, "1", CStr(r.Cells("КодВидИсп").Value)) = parentCode _
                    Select r.Index).First

            End If

            ' Swaps the unit suffix, so Цена_начальная_лот becomes Цена_начальная_ед and the
            ' reverse.
            Dim fromColName As String = dtGrid.Columns(e.ColumnIndex).Name.Replace(IIf(dtGrid.Columns(e.ColumnIndex).Name.Contains("лот"), "лот", "ед"), IIf(dtGrid.Columns(e.ColumnIndex).Name.Contains("лот"), "ед", "лот"))

            ' Only an edit in the input unit is converted. An edit typed into the derived column
            ' is not converted back.
            If colName.Contains(edIzmCaption) Then

              Dim edVolume As Decimal = 0
              If Not dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value Is DBNull.Value Then
                edVolume = CType(dtGrid.Rows(e.RowIndex).Cells("УстЕжОбъём").Value, Decimal)

                ' An empty price counts as 0. In the лот case a zero volume makes the division
                ' throw, and the outer Catch shows the error.
                Dim edPrice As Decimal = CType(IIf(dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value, 0, dtGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value), Decimal)
                dtGrid.Rows(e.RowIndex).Cells(fromColName).Value = _
                                                     Math.Round(If(dtGrid.Columns(e.ColumnIndex).Name.Contains("ед"), edPrice * edVolume, edPrice / edVolume), _
                                                                2)

                ' Price01_–Price03_ keep the derived value for the kind of price that was edited.
                If fromColName.StartsWith("Цена_нач_ставка_") Then
                  Price01_ = CType(dtGrid.Rows(e.RowIndex).Cells(fromColName).Value, Decimal)
                ElseIf fromColName.StartsWith("Цена_начальная_") Then
                  Price02_ = CType(dtGrid.Rows(e.RowIndex).Cells(fromColName).Value, Decimal)
                Else
                  Price03_ = CType(dtGrid.Rows(e.RowIndex).Cells(fromColName).Value, Decimal)
                End If
              End If
            End If


            ''  'Пересчита*, по одинаковым и неодинаковым лотам, соответственно
            Dim v As String = ""
            v = dtGrid.Rows(e.RowIndex).Cells("СуммаЦена").Value.ToString

            If v <> "" Then
              Dim m As Decimal = 0

              ' Rows are grouped by their СуммаОбъем key through Scode, but the target row is
              ' found by the СуммаЦена value.
              m = (From row In ds.Tables("ВидыИспользования") Where Scode(row, 1) = Scode(dtGrid.Rows(e.RowIndex).Cells("КодВидИсп").Value.ToString, 1) _
                   Select row.Field(Of Decimal?)(colName)).ToList.Sum.Value

              Dim strCodeSum = (From r As DataGridViewRow In dtGrid.Rows _
                    Where If(r.Cells("КодВидИсп").Value = Nothing, "1", CStr(r.Cells("КодВидИсп").Value)) = v _
                    Select r.Index).First

              ' A zero total is stored as DBNull, so the total row shows a blank instead of 0.
              dtGrid.Rows(strCodeSum).Cells(e.ColumnIndex).Value = IIf(m = 0, DBNull.Value, m)

            Else

              Dim m As Decimal = 0

              ' Without a total-row reference, the edited column is summed over all rows whose
              ' code ends in 000000.
              m = (From x In ds.Tables("ВидыИспользования") Where x.Field(Of String)("КодВидИсп") Like ("*000000") Select x.Field(Of Decimal?)(colName)).Sum.Value

              Dim p As Decimal = 0

              ' Only lot-price columns update the form totals here. Edits to ед columns change
              ' only the grid.
              If dtGrid.Columns(e.ColumnIndex).Name.Contains("Цена_нач_ставка") Then

                If dtGrid.Columns(e.ColumnIndex).Name.Contains("лот") Then
                  Price21_ = m : txtbox_Price21.Text = CStr(Math.Round(Price21_, 2))

                  ' The unit text box is the lot total divided by txtbox_Sqrl when that parses to
                  ' a positive number, for example 1500 / 3 = 500.00. Otherwise the unit box is
                  ' left as it was.
                  If Decimal.TryParse(txtbox_Sqrl.Text, p) Then
                    If p > 0 Then
                      txtbox_Price11.Text = CStr(Math.Round(Price21_ / p, 2))
                    End If
                  End If

                End If

              ElseIf dtGrid.Columns(e.ColumnIndex).Name.Contains("Цена_начальная") Then

                If dtGrid.Columns(e.ColumnIndex).Name.Contains("лот") Then
                  Price22_ = m : txtbox_Price22.Text = CStr(Math.Round(Price22_, 2))

                  If Decimal.TryParse(txtbox_Sqrl.Text, p) Then
                    If p > 0 Then
                      txtbox_Price12.Text = CStr(Math.Round(Price22_ / p, 2))
                    End If
                  End If

                End If

              ElseIf dtGrid.Columns(e.ColumnIndex).Name.Contains("Цена_аукциона") Then
                If dtGrid.Columns(e.ColumnIndex).Name.Contains("лот") Then
                  Price23_ = m : txtbox_Price23.Text = CStr(Math.Round(Price23_, 2))

                  If Decimal.TryParse(txtbox_Sqrl.Text, p) Then
                    If p > 0 Then
                      txtbox_Price13.Text = CStr(Math.Round(Price23_ / p, 2))
                    End If
                  End If

                End If
              End If

            End If
            '#End--------------------------------------------
          End If

        End If

      Catch ex As Exception
        ' Any failure shows a message box. Values already written to the grid or the table before
        ' the failure stay in place.
        MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
      End Try
    End If


  End Sub


#Region ""

  ''' <summary>
  ''' Parses the grid cell, rounds it, and stores it in the matching ВидыИспользования row under the
  ''' same column name. The grid cell itself is not changed here.
  ''' </summary>
  Private Sub m_setValue(ByVal rInd As Integer, ByVal cInd As Integer)

    Dim _value As Decimal = 0.0

    Dim points As Integer = 0 : Try

      If ds.Tables.Contains("ВидыИспользования") Then
        ' An empty cell leaves the table value untouched.
        If dtGrid.Rows(rInd).Cells(cInd).Value.ToString = "" Then Exit Sub

        ' Volume and area keep 4 decimal places, and prices keep 2, so 1.23456 becomes 1.2346 as a
        ' volume and 1.23 as a price.
        If {"УстЕжОбъём", "Площадь_га"}.Contains(dtGrid.Columns(cInd).Name) Then
          points = 4
        Else
          points = 2
        End If

        ' A code with no table row throws here. The empty Catch swallows that, so nothing is
        ' stored and no message appears.
        Dim _indexVI As Integer = ds.Tables("ВидыИспользования").Rows.IndexOf(
                      ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", dtGrid.Rows(rInd).Cells("КодВидИсп").Value.ToString))(0))

        Decimal.TryParse(dtGrid.Rows(rInd).Cells(cInd).Value.ToString, _value)

        ds.Tables("ВидыИспользования").Rows(_indexVI).Item(dtGrid.Columns(cInd).Name) = Math.Round(_value, points)

      End If

    Catch ex As Exception

    End Try



  End Sub

  ''' <summary>
  ''' The key of the total row that a use type's figures roll up into: its СуммаОбъем reference,
  ''' which names that total row and is empty for a total row itself. x is a row of
  ''' ВидыИспользования or a КодВидИсп; level 1 is the category total, the only level there is.
  ''' </summary>
  Private Function Scode(ByVal x As Object, ByVal level As Integer) As String
    ' A string argument is looked up by КодВидИсп. If no row has it, indexing (0) throws to the
    ' caller.
    If TypeOf x Is String Then x = ds.Tables("ВидыИспользования").Select(String.Format("КодВидИсп='{0}'", x))(0)
    Return CType(x, DataRow)("СуммаОбъем").ToString
  End Function

#End Region ' ""

  Private Sub dtGrid_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellValidated

  End Sub

  ''' <summary>
  ''' Zeros in the numeric columns are shown as blanks; the cell's value stays 0.
  ''' </summary>
  Private Sub dtGrid_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtGrid.CellFormatting

    Try
      If e.RowIndex >= 0 Then
        If {"УстЕжОбъём", _
            "Площадь_га", _
            "Цена_нач_ставка_ед", "Цена_начальная_ед", "Цена_аукциона_ед", _
            "Цена_нач_ставка_лот", "Цена_начальная_лот", "Цена_аукциона_лот"} _
         .Contains(dtGrid.Columns(e.ColumnIndex).Name) Then

          ' DBNull cells keep the grid's default null display.
          If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then Exit Sub
          ' Late-bound comparison, so a numeric 0 matches "0" too. Only the shown text is
          ' blanked, so the bound table and CellValueChanged are left alone.
          If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0" Then
            e.Value = ""
            e.FormattingApplied = True
          End If

        End If

      End If

    Catch ex As Exception
      MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Errors")
    End Try

  End Sub


#End Region ' DataGrid


#Region "CheckBox"

  Private Sub checkbox_Empty_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkbox_Empty.CheckedChanged
    ' Passes 1 to m_Фильтры when the box is checked and 0 when it is cleared.
    m_Фильтры(IIf(sender.Checked, 1, 0))
  End Sub


#End Region ' CheckBox

#Region "ComboBox"

  Private Sub cmbox_Ed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbox_Ed.SelectedIndexChanged
    ' The selection here also decides edIzmCaption in dtGrid_CellValueChanged, that is, which
    ' price columns count as input from now on.
    m_ИзменитьВидИсп()
  End Sub


#End Region ' ComboBox


#End Region ' Form

#End Region ' Events

End Class
