Imports System.Data.OleDb

Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs every check in order and stops at the first failure, returning its message; an empty
    ''' string means the lot and its usage rows were saved, and "ПередумалПересохранять" means the
    ''' user declined the edit prompt.
    ''' </summary>
    Private Function m_Save() As String
        ' Placeholders {0}–{5} are filled by String.Format, while the lot number stays a
        ' positional OleDb "?" parameter; SQLUpdate appends this clause, so its own SET
        ' placeholders start at {6}.
        Dim SQLs As String = "WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND КодЛесничества='{2}' AND Аукцион_Дата={3} AND Аукцион_Номер='{4}' AND КодЛесничестваАук='{5}' AND Лот_Номер=?"
        ' The three "?" marks are bound by position, in the order lot number, organisation and
        ' applicant count, which is the order the parameters are added for a new lot.
        Dim SQLInsert As String = "INSERT INTO Лоты (Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, Договор_Организация, Площадь_га, Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот,  ЕдЦены, КодОсобенностей, КолЗаявителей, Повторно) VALUES('{0}', '{1}', '{2}', {3}, '{4}', '{5}', ?, ?, '{6}', '{7}', '{8}', '{9}', '{10}', '{11}', '{12}', '{13}', '{14}', ?, {15})"
        Dim SQLUpdate As String = "UPDATE Лоты SET КодЛесничества='{6}', Лот_Номер=?, Договор_Организация=?, Площадь_га='{7}', Цена_нач_ставка_ед='{8}', Цена_начальная_ед='{9}', Цена_аукциона_ед='{10}', Цена_нач_ставка_лот='{11}', Цена_начальная_лот='{12}', Цена_аукциона_лот='{13}',  ЕдЦены='{14}', КодОсобенностей='{15}', КолЗаявителей=?, Повторно={16} " & SQLs
        ' The forestry code is left out of this count, so a lot number already used in the same
        ' year, subject, auction date, auction number and auction forestry counts as taken under
        ' any forestry.
        Dim SQLCheckExists As String = "SELECT Count(*) FROM Лоты WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND Аукцион_Дата={2} AND Аукцион_Номер='{3}' AND КодЛесничестваАук='{4}' AND Лот_Номер=?"

        Dim SQLsVI As String = "WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND КодЛесничества='{2}' AND Аукцион_Дата={3} AND Аукцион_Номер='{4}' AND КодЛесничестваАук='{5}' AND Лот_Номер=?"
        Dim SQLVIDelete_ As String = "DELETE FROM ВидыИспользования " & SQLsVI
        ' Taken once before saving and used by the per-column price check; a row counts as filled
        ' when any of these eight columns is nonzero.
        Dim VIfull As DataRow() = ds.Tables("ВидыИспользования").Select("УстЕжОбъём<>0 OR Цена_нач_ставка_ед<>0 OR Площадь_га<>0 OR Цена_начальная_ед<>0 OR Цена_аукциона_ед<>0 Or Цена_нач_ставка_лот<>0 OR Цена_начальная_лот<>0 OR Цена_аукциона_лот<>0")
        Dim SQLVIInsert As String = "INSERT INTO ВидыИспользования(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, УстЕжОбъём, Площадь_га, Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот) VALUES(@Year, @codeSub, @codeLes, @aukDate, @aukNum, @aukLes, @lotNum, @CodeView, @Volume, @Sqrall, @Priece1, @Priece2, @Priece3, @Priece4, @Priece5, @Priece6);"
        Try
            ' These checks run before any connection is opened, so a failure here writes nothing.
            If IsNothing(cmbox_Лесничество.SelectedItem) Then
                Return "Не выбрано лесничество!"
            End If
            If txtbox_NumLot.Text = "" Then
                Return "Не введен номер лота!"
            End If
            If txtbox_NumLot.Text = "0" Then
                Return "Номер лота не может быть 0!"
            End If
            If txtbox_Z.Text = "" Then
                Return "Количество заявителей не может быть пустым!"
            End If
            If Val(txtbox_Z.Text) > 100 Then
                Return "Количество заявителей не может быть больше 100!"
            End If
            ' The first column of the selected mode is its code; for any code other than "01", an
            ' organisation that is blank, a single space, or contains "Без " or "б/п" is treated
            ' as having no winner.
            If cmbox_WinnerMode.SelectedItem(0).ToString <> "01" And (cmbox_Org.Text = " " Or cmbox_Org.Text = "" Or cmbox_Org.Text.Contains("Без ") Or cmbox_Org.Text.Contains("б/п")) Then
                Return "Не указан победитель аукциона!"
            End If
            If IsNothing(cmbox_Ed.SelectedItem) Then
                Return "Не выбрана единица ввода цены!"
            End If
            ' A nonempty area that is not a number makes CDbl throw; the outer Catch then returns
            ' that exception's message in place of a check's text.
            If txtbox_Sqrl.Text = "" Or (txtbox_Sqrl.Text <> "" AndAlso CDbl(txtbox_Sqrl.Text) = 0) Then
                Return "Не введена общая площадь по лоту!"
            End If

            ' With one applicant, only modes "04", "05" and "01" are accepted; for example, one
            ' applicant with mode "02" returns this message.
            If txtbox_Z.Text = "1" And cmbox_WinnerMode.SelectedValue.ToString <> "04" AndAlso txtbox_Z.Text = "1" And cmbox_WinnerMode.SelectedValue.ToString <> "05" AndAlso txtbox_Z.Text = "1" And cmbox_WinnerMode.SelectedValue.ToString <> "01" Then
                Return "Заявитель один, а особенность не 'заключён с единственным участником'!"
            End If
            ' Mode "04" in turn requires exactly the text "1" in the applicants box.
            If txtbox_Z.Text <> "1" And cmbox_WinnerMode.SelectedValue.ToString = "04" Then
                Return "Заявитель не один, а особенность 'заключён с единственным участником'!"
            End If
            ' Val reads both boxes, so with one applicant a Price22 of 100 and a Price23 of 120 is
            ' refused.
            If txtbox_Z.Text = "1" And Val(txtbox_Price22.Text) < Val(txtbox_Price23.Text) Then
                Return "Заявители один, а Итоговая цена больше Начальной!"
            End If
            ' With zero applicants the only accepted mode is "01".
            If txtbox_Z.Text = "0" And cmbox_WinnerMode.SelectedValue.ToString <> "01" Then
                Return "Количество заявителей 0, а особенность не 'не заключён'!"
            End If
            ' Only editing asks for confirmation, and only after every field check has passed.
            If mode_ = "edit" Then
                If MessageBox.Show("Вы уверены, что хотите внести изменения в данный лот?", "Изменения", MessageBoxButtons.YesNo) = DialogResult.No Then
                    Return "ПередумалПересохранять"
                End If
            End If

            If txtbox_Price11.Text <> "0" Or txtbox_Price11.Text <> "" Then Decimal.TryParse(txtbox_Price11.Text, Price11_)
            If txtbox_Price12.Text <> "0" Or txtbox_Price12.Text <> "" Then Decimal.TryParse(txtbox_Price12.Text, Price12_)
            If txtbox_Price13.Text <> "0" Or txtbox_Price13.Text <> "" Then Decimal.TryParse(txtbox_Price13.Text, Price13_)

            If txtbox_Price21.Text <> "0" Or txtbox_Price21.Text <> "" Then Decimal.TryParse(txtbox_Price21.Text, Price21_)
            If txtbox_Price22.Text <> "0" Or txtbox_Price22.Text <> "" Then Decimal.TryParse(txtbox_Price22.Text, Price22_)
            If txtbox_Price23.Text <> "0" Or txtbox_Price23.Text <> "" Then Decimal.TryParse(txtbox_Price23.Text, Price23_)

            Sqrl_ = IIf(txtbox_Sqrl.Text <> "", txtbox_Sqrl.Text, 0)

            ' One connection and one transaction hold the lot row and its usage rows, so a later
            ' failure undoes the lot insert or update too.
            Using dbconn As New OleDbConnection(String.Format(strConnBD, strBD))
                dbconn.Open()
                Dim dbtrans As OleDbTransaction
                dbtrans = dbconn.BeginTransaction(IsolationLevel.ReadCommitted)
                Dim cmd As New OleDbCommand
                cmd.Connection = dbconn
                cmd.Transaction = dbtrans
                Try
                    ' The count is scoped to the current auction, and the lot number from the text
                    ' box is bound to the "?".
                    cmd.CommandText = String.Format(SQLCheckExists, codeYear, codeSub, m_Functions.convertDate(aukDate), aukNum, aukLes)
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@lotNum", txtbox_NumLot.Text)
                    Dim check1 As Integer = cmd.ExecuteScalar()
                    cmd.Parameters.Clear()
                    ' A new lot may not reuse an existing number.
                    If check1 > 0 And mode_ = "new" Then Return "Такой лот уже существует!"
                    If mode_ = "new" Then
                        ' These fields keep the saved number, organisation and mode code; cdlotOs
                        ' is read again by the price check further down.
                        lotOrg = cmbox_Org.Text
                        lotNum = txtbox_NumLot.Text
                        cdlotOs = cmbox_WinnerMode.SelectedItem(0).ToString
                        ' Format indices map {6} area, {7}–{12} the six lot prices, {13} the price
                        ' unit text, {14} the mode code and {15} the unquoted repeat flag.
                        cmd.CommandText = String.Format(SQLInsert, codeYear, codeSub, cmbox_Лесничество.SelectedItem(1).ToString, m_Functions.convertDate(aukDate), aukNum, aukLes, Sqrl_, Price11_, Price12_, Price13_, Price21_, Price22_, Price23_, cmbox_Ed.SelectedItem.ToString, cmbox_WinnerMode.SelectedItem(0).ToString, Chbx_replay.Checked)
                        cmd.Parameters.AddWithValue("@lotNum", lotNum)
                        cmd.Parameters.AddWithValue("@org", lotOrg)
                        cmd.Parameters.AddWithValue("@z", txtbox_Z.Text)
                    ElseIf mode_ = "edit" Then
                        ' In edit mode lotNum still holds the number the lot was opened with, so a
                        ' duplicate only matters when the number was changed to one already
                        ' present.
                        If check1 > 0 And lotNum <> txtbox_NumLot.Text Then Return "Такой лот уже существует!"
                        ' The WHERE part is filled with cdLes_, while {6} in SET takes the
                        ' forestry now selected, so the row found under its previous forestry can
                        ' be moved to the new one.
                        cmd.CommandText = String.Format(SQLUpdate, codeYear, codeSub, cdLes_, m_Functions.convertDate(aukDate), aukNum, aukLes, cmbox_Лесничество.SelectedItem(1).ToString, Sqrl_, Price11_, Price12_, Price13_, Price21_, Price22_, Price23_, cmbox_Ed.SelectedItem.ToString, cmbox_WinnerMode.SelectedItem(0).ToString, Chbx_replay.Checked)
                        ' Positional order must match the SQL: new number, organisation and
                        ' applicants fill the SET "?" marks, and the old number fills the WHERE
                        ' "?".
                        cmd.Parameters.AddWithValue("@newLotNum", txtbox_NumLot.Text)
                        cmd.Parameters.AddWithValue("@org", cmbox_Org.Text)
                        cmd.Parameters.AddWithValue("@z", txtbox_Z.Text)
                        cmd.Parameters.AddWithValue("@lotNum", lotNum)
                    Else
                        Return "Ошибка!"
                    End If
                    ' The lot row is written before the usage rows are validated; if a validation
                    ' below throws, the Catch rolls this write back.
                    cmd.ExecuteNonQuery()


                    ' The price unit picks which three columns must be filled: "ед" for the
                    ' per-unit columns, "лот" otherwise.
                    Dim ed As String = IIf(cmbox_Ed.SelectedItem.ToString = "За единицу измерения", "ед", "лот")

                    ' Each key is a column name and each value is the wording used in the error
                    ' text for that column.
                    Dim ColumnsName As New Dictionary(Of String, String) From {{"Цена_нач_ставка_" & ed, "начальная цена предмета аукциона, исчисленная по ставкам платы"},
                                                                            {"Цена_начальная_" & ed, "начальная цена предмета аукциона"},
                                                                            {"Цена_аукциона_" & ed, "цена по итогам аукциона"}}


                    ' Finds rows with a volume or any price but no area; codes beginning "01" are
                    ' exempt except "01000000" itself, and only the first offending row code is
                    ' reported.
                    Dim VIEmpty = From r_ In ds.Tables("ВидыИспользования") Where ((r_.Field(Of Decimal?)("УстЕжОбъём") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_нач_ставка_ед") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_начальная_ед") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_аукциона_ед") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_нач_ставка_лот") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_начальная_лот") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_аукциона_лот") IsNot Nothing)) And r_.Field(Of Decimal?)("Площадь_га") Is Nothing And Not (r_.Field(Of String)("КодВидИсп") Like "01*" And r_.Field(Of String)("КодВидИсп") <> "01000000") Select r_.Field(Of String)("КодСтроки")
                    Dim StrError As List(Of String) = VIEmpty.ToList()
                    If StrError.Count > 0 Then
                        Throw New Pr_6OIP_tmp.MyException(String.Format("По одному из заполненных видов использования (в строке {0}) не введена площадь", StrError(0)))
                    End If

                    ' The same idea for volume: a row with area or any price but no volume stops
                    ' the save.
                    Dim VIEmptyV = From r_ In ds.Tables("ВидыИспользования") Where ((r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_нач_ставка_ед") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_начальная_ед") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_аукциона_ед") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_нач_ставка_лот") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_начальная_лот") IsNot Nothing) Or (r_.Field(Of Decimal?)("Цена_аукциона_лот") IsNot Nothing)) And r_.Field(Of Decimal?)("УстЕжОбъём") Is Nothing Select r_.Field(Of String)("КодСтроки")
                    StrError = VIEmptyV.ToList()
                    If StrError.Count > 0 Then
                        Throw New Pr_6OIP_tmp.MyException(String.Format("По одному из заполненных видов использования (в строке {0}) не введён объём", StrError(0)))
                    End If


                    ' For each required price column, a row filled per VIfull but empty in that
                    ' column is reported; the auction price is not required when the mode code is
                    ' "01".
                    For Each col In ColumnsName
                        Dim col_key_value = col
                        Dim VIEmptyPrice = From r_ In ds.Tables("ВидыИспользования") Where VIfull.Contains(r_) AndAlso r_.Field(Of Decimal?)(col_key_value.Key) Is Nothing And Not (cdlotOs = "01" And col_key_value.Value = "цена по итогам аукциона") Select r_.Field(Of String)("КодСтроки")
                        StrError = VIEmptyPrice.ToList()
                        If StrError.Count > 0 Then
                            Throw New Pr_6OIP_tmp.MyException(String.Format("По одному из заполненных видов использования (в строке {1}) не введена {0}", col_key_value.Value, StrError(0)))
                        End If
                    Next


                    ' Only rows whose usage code ends in six zeros take part in the lot-area
                    ' checks.
                    Dim VIEmptySqrl = From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing Select r_.Field(Of String)("КодСтроки")
                    StrError = VIEmptySqrl.ToList()
                    If StrError.Count > 0 Then
                        ' Any single such row larger than the lot area fails; for example a lot
                        ' area of 10 and a row area of 12.
                        Dim VeqSqr = From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га") > Sqrl_ Select r_.Field(Of String)("КодСтроки")
                        StrError = VeqSqr.ToList()
                        If StrError.Count > 0 Then Throw New Pr_6OIP_tmp.MyException(String.Format("Общая площадь по лоту меньше, чем площадь одного из видов использования (в строке {0})", StrError(0)))
                    End If

                    'Проверка 'площадь лота >= всех площадей по видам исп.'!!!
                    Dim VIEmptySqrlL = From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing Select r_.Field(Of String)("КодСтроки")
                    StrError = VIEmptySqrlL.ToList()
                    If StrError.Count > 0 Then
                        ' Then their total must not exceed the lot area: rows of 6 and 5 on a lot
                        ' of 10 sum to 11 and fail.
                        Dim Sqrall_Vl As List(Of Decimal?) = (From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп") Like "*000000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        If Sqrall_Vl.Count > 0 AndAlso Sqrall_Vl.Sum() > Sqrl_ Then Throw New Pr_6OIP_tmp.MyException(String.Format("Общая площадь по лоту меньше, чем сумма площадей видов использования"))
                    End If

                    Dim SumSqrl_ As Decimal = 0
                    Dim clfr As String = ""
                    Dim SqrlS As List(Of Decimal?)
                    ' For the groups "14", "23" and "33", found at the third and fourth characters
                    ' of an 8-character code, a code ending in "0000" is the group row and any
                    ' other ending is a subtype row.
                    For Each clf In {"14", "23", "33"}
                        clfr = clf
                        SqrlS = (From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп").Length = 8 AndAlso r_.Field(Of String)("КодВидИсп").Substring(2, 2) = clfr AndAlso r_.Field(Of String)("КодВидИсп").Substring(4) <> "0000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        SumSqrl_ = 0
                        ' SumSqrl_ takes the area of the first subtype row found, or 0 if there is
                        ' none, and the group rows' total area must not be below it.
                        If SqrlS.Count > 0 Then SumSqrl_ = SqrlS(0)
                        Dim SqrlV = (From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп").Length = 8 AndAlso r_.Field(Of String)("КодВидИсп").Substring(2, 2) = clfr AndAlso r_.Field(Of String)("КодВидИсп").Substring(4) = "0000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        ' The row number in the text is built from the group's first digit plus
                        ' one: "14" gives "020", "23" gives "030", "33" gives "040".
                        If SqrlV.Sum() < SumSqrl_ Then Throw New Pr_6OIP_tmp.MyException(String.Format("Сумма площадей по подвидам использования меньше площади по виду использования (в строке 0{0}0) меньше, чем площадь одного из входящих в него подвидов использования", (Integer.Parse(clfr.Substring(0, 1)) + 1).ToString))
                    Next

                    'Проверка площадь подвида использования >= всех площадей по подвидам исп.
                    Dim SumL As Decimal = 0
                    ' This loop compares every subtype area of a group against the area of that
                    ' group's first row ending in "0000".
                    Dim cr As String = ""
                    Dim SumA As List(Of Decimal?)
                    For Each c In {"14", "23", "33"}
                        cr = c
                        SumA = (From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп").Length = 8 AndAlso r_.Field(Of String)("КодВидИсп").Substring(2, 2) = cr AndAlso r_.Field(Of String)("КодВидИсп").Substring(4) = "0000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        SumL = 0
                        ' With no group row the limit stays 0, so any subtype with a positive area
                        ' then fails.
                        If SumA.Count > 0 Then SumL = SumA(0)
                        Dim SumSub = (From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of String)("КодВидИсп").Length = 8 AndAlso r_.Field(Of String)("КодВидИсп").Substring(2, 2) = cr AndAlso r_.Field(Of String)("КодВидИсп").Substring(4) <> "0000" AndAlso r_.Field(Of Decimal?)("Площадь_га") IsNot Nothing AndAlso r_.Field(Of Decimal?)("Площадь_га") > SumL Select r_.Field(Of Decimal?)("Площадь_га")).ToList
                        If SumSub.Count > 0 Then Throw New Pr_6OIP_tmp.MyException(String.Format("Площадь по одному из видов использования (в строке 0{0}0) меньше, чем площадь одного из входящих в него подвидов использования", (Integer.Parse(cr.Substring(0, 1)) + 1).ToString))
                    Next


                    Dim ColumnNames As List(Of String)
                    ' Both unit suffixes are checked, the current unit first, so errors in the
                    ' unit in use are reported before the other one.
                    If ed = "ед" Then ColumnNames = New List(Of String) From {"_ед", "_лот"} Else : ColumnNames = New List(Of String) From {"_лот", "_ед"}
                    For Each col In ColumnNames
                        Dim col_VI = col
                        ' A row where either price is empty yields no result from the comparison
                        ' and is not reported; only a real auction price below the starting price
                        ' is.
                        Dim VIprice = From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of Decimal?)("Цена_аукциона" + col_VI) < r_.Field(Of Decimal?)("Цена_начальная" + col_VI) Select r_.Field(Of String)("КодСтроки")
                        StrError = VIprice.ToList()

                        If StrError.Count > 0 Then Throw New MyException(String.Format("Цена по итогам аукциона меньше начальной цены предмета аукциона (в строке {0}, {1})", StrError(0), IIf(ed = "ед", "ЗА ЕДИНИЦУ", "ПО ЛОТУ")))

                        ' Likewise, the starting price may not fall below the price computed from
                        ' the rate.
                        Dim VIprice_Начальная = From r_ In ds.Tables("ВидыИспользования") Where r_.Field(Of Decimal?)("Цена_начальная" + col_VI) < r_.Field(Of Decimal?)("Цена_нач_ставка" + col_VI) Select r_.Field(Of String)("КодСтроки")
                        StrError = VIprice_Начальная.ToList()

                        If StrError.Count > 0 Then Throw New Pr_6OIP_tmp.MyException(String.Format("Начальная цена предмета аукциона меньше начальной цены предмета аукциона, исчисленной по ставкам платы (в строке {0}, {1})", StrError(0), IIf(ed = "ед", "ЗА ЕДИНИЦУ", "ПО ЛОТУ")))

                        ' Recomputed here so the insert loop below writes rows as they stand after
                        ' all checks; with no filled row at all nothing can be saved.
                        VIfull = ds.Tables("ВидыИспользования").Select("УстЕжОбъём<>0 OR Цена_нач_ставка_ед<>0 OR Площадь_га<>0 OR Цена_начальная_ед<>0 OR Цена_аукциона_ед<>0 Or Цена_нач_ставка_лот<>0 OR Цена_начальная_лот<>0 OR Цена_аукциона_лот<>0")
                        If VIfull.Count = 0 Then Throw New Pr_6OIP_tmp.MyException("Нет ни одного заполненного вида использования!")
                    Next

                    '  Начало добавление видов использования!!!
                    Dim Цена_нач_ставка_ед As Decimal = Decimal.Zero
                    Dim Цена_начальная_ед As Decimal = Decimal.Zero
                    Dim Цена_аукциона_ед As Decimal = Decimal.Zero
                    Dim Цена_нач_ставка_лот As Decimal = Decimal.Zero
                    Dim Цена_начальная_лот As Decimal = Decimal.Zero
                    Dim Цена_аукциона_лот As Decimal = Decimal.Zero

                    ' All usage rows of this lot number under the selected forestry are removed
                    ' first, so the loop below writes a full fresh set.
                    cmd.Parameters.Clear()
                    cmd.CommandText = String.Format(SQLVIDelete_, codeYear, codeSub, cmbox_Лесничество.SelectedItem(1).ToString, m_Functions.convertDate(aukDate), aukNum, aukLes)
                    cmd.Parameters.AddWithValue("@lotNum", txtbox_NumLot.Text)
                    cmd.ExecuteNonQuery()
                    cmd.Parameters.Clear()

                    cmd.CommandText = String.Format(SQLVIInsert, codeYear, codeSub, cmbox_Лесничество.SelectedItem(1).ToString, m_Functions.convertDate(aukDate), aukNum, aukLes, txtbox_NumLot.Text)

                    ' Each filled row gets its own INSERT with a fresh parameter list holding only
                    ' the lot number.
                    For Each row In VIfull
                        cmd.Parameters.Clear()
                        Цена_нач_ставка_ед = IIf(row("Цена_нач_ставка_ед") Is DBNull.Value, 0, row("Цена_нач_ставка_ед"))
                        Цена_начальная_ед = IIf(row("Цена_начальная_ед") Is DBNull.Value, 0, row("Цена_начальная_ед"))
                        Цена_аукциона_ед = IIf(row("Цена_аукциона_ед") Is DBNull.Value, 0, row("Цена_аукциона_ед"))

                        Цена_нач_ставка_лот = IIf(row("Цена_нач_ставка_лот") Is DBNull.Value, 0, row("Цена_нач_ставка_лот"))
                        Цена_начальная_лот = IIf(row("Цена_начальная_лот") Is DBNull.Value, 0, row("Цена_начальная_лот"))
                        Цена_аукциона_лот = IIf(row("Цена_аукциона_лот") Is DBNull.Value, 0, row("Цена_аукциона_лот"))

                        cmd.Parameters.AddWithValue("@lotNum", txtbox_NumLot.Text)
                        ' Every filled value is written as quoted text from ToString, and an empty
                        ' value is written as an unquoted 0.
                        cmd.CommandText = String.Format("INSERT INTO ВидыИспользования(Год, КодСубъектаРФ, КодЛесничества, Аукцион_Дата, Аукцион_Номер, КодЛесничестваАук, Лот_Номер, КодВидИсп, УстЕжОбъём, Площадь_га, Цена_нач_ставка_ед, Цена_начальная_ед, Цена_аукциона_ед, Цена_нач_ставка_лот, Цена_начальная_лот, Цена_аукциона_лот) VALUES('{0}', '{1}', '{2}', {3}, '{4}', '{5}', ?, '{6}', {7}, {8}, {9}, {10}, {11}, {12}, {13}, {14});",
                                                        codeYear, codeSub, cmbox_Лесничество.SelectedItem(1).ToString, m_Functions.convertDate(aukDate), aukNum, aukLes, row("КодВидИсп").ToString, IIf(row("УстЕжОбъём") Is DBNull.Value, "0", "'" & row("УстЕжОбъём").ToString & "'"), IIf(row("Площадь_га") Is DBNull.Value, "0", "'" & row("Площадь_га").ToString & "'"), IIf(row("Цена_нач_ставка_ед") Is DBNull.Value, "0", "'" & row("Цена_нач_ставка_ед").ToString & "'"), IIf(row("Цена_начальная_ед") Is DBNull.Value, "0", "'" & row("Цена_начальная_ед").ToString & "'"), IIf(row("Цена_аукциона_ед") Is DBNull.Value, "0", "'" & row("Цена_аукциона_ед").ToString & "'"), IIf(row("Цена_нач_ставка_лот") Is DBNull.Value, "0", "'" & row("Цена_нач_ставка_лот").ToString & "'"), IIf(row("Цена_начальная_лот") Is DBNull.Value, "0", "'" & row("Цена_начальная_лот").ToString & "'"), IIf(row("Цена_аукциона_лот") Is DBNull.Value, "0", "'" & row("Цена_аукциона_лот").ToString & "'"))
                        cmd.ExecuteNonQuery()
                    Next

                    ' The commit comes only after the lot row and every usage row have been
                    ' written.
                    dbtrans.Commit()

                    ' The list form reloads its data and then moves to the saved lot, found by
                    ' forestry, auction, lot number and organisation.
                    parent_.m_ВзятьДанные()
                    parent_.m_НайтиИндекс(cmbox_Лесничество.SelectedItem(1).ToString, aukNum, aukDate, aukLes, txtbox_NumLot.Text, cmbox_Org.Text)
                Catch ex As Exception
                    ' Any failure after BeginTransaction, including the MyException checks above,
                    ' undoes every write made in this transaction.
                    dbtrans.Rollback()
                    ' The message is prefixed by two line breaks, which sets it apart from the
                    ' plain text of the field checks.
                    Return vbCrLf & vbCrLf & ex.Message
                Finally

                End Try
            End Using
            Return ""
        Catch ex As Exception
            ' Reached for failures outside the transaction block, such as a failed connection or a
            ' conversion in the field checks.
            Return ex.Message
        End Try
    End Function

End Class
