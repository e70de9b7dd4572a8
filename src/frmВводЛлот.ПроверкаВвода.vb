' Input checks for the lot entry form. It zeroes the price columns that do not match the unit
' chosen in cmbox_Ed, limits the lot number, rejects negative or non-numeric values in grid
' columns from index 8 on, recolours selection highlights, and shows parent_ again on close.
' CellValidating sets a row's error text and CellEndEdit clears it.
Option Explicit On
Imports System.Data.OleDb
Imports System.Windows.Forms
Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    Private Sub m_ПочиститьСтолбцыНеИспольз()
        Try
            If IsNothing(Me.cmbox_Ed.SelectedItem) Then Return

            ' "За единицу" gives the suffix "лот", so the per-lot columns are zeroed; any other
            ' choice zeroes the "ед" columns.
            Dim sufEd As String = IIf(Me.cmbox_Ed.SelectedItem.ToString = "За единицу", "лот", "ед")

            With Me.dtGrid

                For i As Integer = 0 To .Rows.Count - 1

                    For Each cln As String In {"Цена_нач_ставка_" & sufEd, "Цена_начальная_" & sufEd, _
                                               "Цена_аукциона_" & sufEd}

                        ' Every row gets 0.0 in all three columns; a missing column name throws
                        ' and is reported in the message box below.
                        .Rows(i).Cells(cln).Value = 0.0

                    Next

                Next
            End With

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
        End Try
    End Sub

    Private Sub txtbox_NumLot_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbox_NumLot.Leave

        If Trim(sender.Text) <> String.Empty Then

            ' Val reads only a leading number, so text such as "abc" gives 0 and passes, while
            ' 32767 is rejected.
            If Val(sender.Text) > 32766 Then
                MsgBox("Номер лота не должен превышать 32766", MsgBoxStyle.Exclamation, "Ошибка ввода")
                sender.Focus()

            End If

        End If

    End Sub

    Private Sub dtGrid_CellValidating(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtGrid.CellValidating

        ' Only columns from index 8 onward are checked; the first eight are accepted as typed.
        If e.ColumnIndex > 7 Then
            Me.dtGrid.Rows(e.RowIndex).ErrorText = ""
            Dim newValue As Decimal = 0
            If e.FormattedValue.ToString = "" Then Return
            'строка нов
            If Me.dtGrid.Rows(e.RowIndex).IsNewRow Then Return
            '  знач-е для сравнения  ' проверяем на отриц-ое
            If Not Decimal.TryParse(e.FormattedValue.ToString(), newValue) Or newValue < 0 Then

                ' Cancel keeps the editor in the cell until a valid value is entered.
                e.Cancel = True

                Me.dtGrid.Rows(e.RowIndex).ErrorText = "Значение должно быть неотрицательным числом"

                MsgBox("Значение должно быть неотрицательным числом", MsgBoxStyle.Exclamation, "Ошибка ввода")

            End If
        End If
    End Sub

    Private Sub dtGrid_CellEndEdit(ByVal sender As System.Object, _
                               ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtGrid.CellEndEdit

        Me.dtGrid.Rows(e.RowIndex).ErrorText = String.Empty
    End Sub

    Private Sub dtGrid_RowPostPaint(ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles dtGrid.RowPostPaint

        ' Painting a selected row rewrites SelectionBackColor for every cell in the grid. The
        ' first eight columns and silver cells highlight in SlateGray, and the others in white.
        If Me.dtGrid.Rows(e.RowIndex).Selected Then
            For Each row As DataGridViewRow In Me.dtGrid.Rows
                For i As Integer = 0 To Me.dtGrid.Columns.Count - 1
                    If row.Cells(i).Style.BackColor = Color.Silver Or i < 8 Then
                        row.Cells(i).Style.SelectionBackColor = Color.SlateGray
                    Else
                        row.Cells(i).Style.SelectionBackColor = Color.White
                    End If
                Next

            Next
        End If
    End Sub

    Private Sub frmВводЛлот_FormClosed(ByVal sender As Object, _
                                       ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        Me.parent_.Show()
    End Sub
End Class
