' Fills two Excel forms from the OleDb database for the year, subject and forestry held in
' codeYear, codeSub and codeLes. L_Отчёт_Раздел_1 lists auction lots with their usage lines in
' table 1 of form 13-ОИП, and L_6_ОИП_Свод fills the Аренда, ПБП and БП sheets of the contract
' summary. Each report opens a template from the Шаблоны folder in a late-bound Excel instance,
' writes cells through myWB and myWS, and saves into the dated folder made by
' L_СозданиеПапки_ПодПапки. CFRXLOut writes query rows into the sheet, СтрокаЖирно bolds a row and
' Кавычки converts quotes. On an error, both reports end Excel processes through KillEXCEL.
Imports System.Data.OleDb

Module L_Аналитика
    ''' <summary>
    ''' mySQL holds the current query text of L_Отчёт_Раздел_1. Inside the lot loop it is reassigned
    ''' for the nested queries while rdr still reads the lot rows. That works because each
    ''' OleDbCommand has already taken its text when it was built.
    ''' </summary>
    Dim mySQL As String
    ''' <summary>
    ''' Used by L_Отчёт_Раздел_1 only. L_6_ОИП_Свод declares a local rdr that hides this field.
    ''' </summary>
    Dim rdr As OleDbDataReader
    ''' <summary>
    ''' Builds table 1 in order: checks the template, deletes an old output, counts the rows it will
    ''' write, inserts that many rows at row 15, writes each winning lot with its usage lines, then
    ''' saves the copy. codeLes "00" takes every forestry of the subject. Any other code limits
    ''' every query, including the maximum-price subqueries, to КодЛесничестваАук = codeLes.
    ''' </summary>
    Public Sub L_Отчёт_Раздел_1()
        ' Using disposes the connection on every way out, including the Exit Sub after a missing
        ' template and the end of the Catch.
        Using myConn = New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                myConn.Open()
                '-------------------------------------------------------------------------------------------------------
                Dim strCurPath As String = IO.Directory.GetCurrentDirectory
                Dim strDateFileName As String
                Dim strExcelFileSave As String = ""
                Dim strOrgName As String = ""
                Dim strExcelFileOpen As String
                Dim myXL As Object
                ' j counts the rows to insert, l1 is the sheet row being written, l3 numbers the
                ' auction dates and l4 counts the usage lines of one lot.
                Dim j, l1, l3, l4 As Integer
                ' Joins each lot to the highest Цена_аукциона_ед of its auction, as the lot query below
                ' does, so that the row count takes only the lots that are written.
                Dim strМахЦенаЛоты As String = " INNER JOIN (SELECT Год, КодСубъектаРФ, Аукцион_Номер, КодЛесничестваАук, MAX(Цена_аукциона_ед) AS Мах_Цена_аукциона_ед FROM Лоты GROUP BY Год, КодСубъектаРФ, Аукцион_Номер, КодЛесничестваАук) AS АУ " &
                    "ON (Лоты.Год = АУ.Год AND Лоты.КодСубъектаРФ = АУ.КодСубъектаРФ AND Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук = АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед = АУ.Мах_Цена_аукциона_ед) "
                ' The detail lines of those lots only, for the row count and the detail queries below.
                Dim strИтогЛотов As String = "((L_1_раздел_итог INNER JOIN Лоты ON (L_1_раздел_итог.Год = Лоты.Год AND L_1_раздел_итог.КодСубъектаРФ = Лоты.КодСубъектаРФ AND L_1_раздел_итог.КодЛесничестваАук = Лоты.КодЛесничестваАук AND L_1_раздел_итог.Аукцион_Дата = Лоты.Аукцион_Дата AND L_1_раздел_итог.Аукцион_Номер = Лоты.Аукцион_Номер AND L_1_раздел_итог.Лот_Номер = Лоты.Лот_Номер))" & strМахЦенаЛоты & ")"

                ' The path is relative to the current directory, not to the executable, so both
                ' the template and the output depend on where the program was started.
                strExcelFileOpen = strCurPath & "\Шаблоны\13-ОИП_таблица_1_шаблон.xlsx"
                ' Dir returns an empty string when no file matches, so a missing template ends the
                ' method before Excel is started.
                If Dir(strExcelFileOpen) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона 13-ОИП_таблица_1_шаблон.xlsx")
                    myConn.Close()
                    Exit Sub
                End If

                ' The output folder must exist before SaveAs. It is built here the same way as
                ' strDateFileName on the next line, so the two must stay in step.
                Call L_СозданиеПапки_ПодПапки()
                strDateFileName = strCurPath & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.Day(Now)
                ' The name carries the period, year, subject and forestry codes, so each selection
                ' gets its own file within one day's folder.
                strExcelFileSave = strDateFileName & "\13-ОИП_Таблица_1_" & codePeriod & "_" & codeYear & "_" & codeSub & "_" & codeLes & ".xlsx"
                ' An older file of this name is removed first, so SaveAs below does not meet an
                ' existing file.
                If Dir(strExcelFileSave) <> "" Then Kill(strExcelFileSave)
                '-----------------------------------
                L_Выполнение_ПБ.Show()
                L_Выполнение_ПБ.LabelFile.Text = "Заполнение отчёта... "
                L_Выполнение_ПБ.Refresh()

                ' Excel is late bound through CreateObject. myXL and the sheet objects are Object,
                ' so members such as cells, Range and Insert are resolved only at run time, and a
                ' misspelt member fails only then.
                myXL = CreateObject("Excel.Application")
                myXL.Workbooks.Open(filename:=strExcelFileOpen)

                ' myWB and myWS are set here and used by the rest of the method. The sheet name
                ' must match the template's sheet exactly.
                myWB = myXL.ActiveWorkbook
                ' Row 15 is the first data row of the template, and every write moves l1 down from
                ' here.
                l1 = 15
                myWS = myWB.Sheets("13-ОИП_таблица 1")
                myWS.select()
                '--------------------------------------------------------------------------------------------------------------
                mySQL = "SELECT Сп_ПериодОтчёта.Наименование " &
                 " FROM Сп_ПериодОтчёта " &
                 " WHERE (((Сп_ПериодОтчёта.КодПериодаОтчёта)='" & codePeriod & "'));"
                Dim cmd As OleDbCommand
                cmd = New OleDbCommand(mySQL, myConn)
                rdr = cmd.ExecuteReader
                While rdr.Read
                    myWS.cells(7, 6).value = "за " & rdr(0) & " " & codeYear & " года"
                End While
                rdr.Close()
                '--------------------------------------------------------------------------------------------------------------
                If codeLes = "00" Then
                    strOrgName = Кавычки(frmГлавная.cmbox_Субъект.Text)
                    myWS.cells(10, 1).value = frmГлавная.cmbox_Субъект.Text

                    ' The first count gives one row per lot that passes strМахЦенаЛоты. Every lot
                    ' whose Цена_аукциона_ед equals its auction's maximum passes, so two lots tied
                    ' at the top price in one auction are both counted and both written.
                    mySQL = "SELECT Лоты.Год, Лоты.КодСубъектаРФ, " &
                    "Лоты.Аукцион_Дата, Лоты.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер, Лоты.КодЛесничества " &
                    " FROM Лоты" & strМахЦенаЛоты &
                    " WHERE(((Лоты.Год) = '" & codeYear & "') " &
                    "And ((Лоты.КодСубъектаРФ) = '" & codeSub & "')) " &
                    " ORDER BY Лоты.Аукцион_Дата, Лоты.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер;"

                    cmd = New OleDbCommand(mySQL, myConn)
                    rdr = cmd.ExecuteReader
                    ' The reader is looped only to count, because OleDbDataReader gives no row
                    ' count before reading.
                    j = 0
                    While rdr.Read
                        j = j + 1
                    End While
                    rdr.Close()

                    ' The second count adds the usage lines with a nonzero УстЕжОбъём of those
                    ' same lots. The lines are written below with the same filter, so the inserted
                    ' rows match the rows that get filled.
                    mySQL = "SELECT Сп_ВидИспользования.Вид3, L_1_раздел_итог.Площадь_га, L_1_раздел_итог.УстЕжОбъём, Сп_ВидИспользования.ЕдИзм, L_1_раздел_итог.Цена_нач_ставка_ед, L_1_раздел_итог.Цена_начальная_ед, L_1_раздел_итог.Цена_аукциона_ед, L_1_раздел_итог.Цена_нач_ставка_лот, L_1_раздел_итог.Цена_начальная_лот, L_1_раздел_итог.Цена_аукциона_лот " &
                    " FROM " & strИтогЛотов &
                    " LEFT JOIN Сп_ВидИспользования ON L_1_раздел_итог.КодВидИсп = Сп_ВидИспользования.КодВидИсп" &
                    " WHERE (((L_1_раздел_итог.Год)='" & codeYear & "') AND " &
                    "((L_1_раздел_итог.КодСубъектаРФ)='" & codeSub & "')) and ((L_1_раздел_итог.УстЕжОбъём)<>0) ORDER BY L_1_раздел_итог.Аукцион_Дата, L_1_раздел_итог.Лот_Номер;"
                    cmd = New OleDbCommand(mySQL, myConn)
                    rdr = cmd.ExecuteReader
                    While rdr.Read
                        j = j + 1
                    End While
                    rdr.Close()

                    ' j now holds one row per written lot plus one per detail line of those lots
                    ' with a nonzero УстЕжОбъём. The template already has row 15, so j - 1 rows
                    ' are inserted. For 3 lots with 5 detail lines, j = 8 and 7 rows are added,
                    ' giving rows 15 to 22.
                    If j > 1 Then
                        ' Each insert at row 15 moves row 15 and everything under it down one row.
                        ' Shift and CopyOrigin are Excel enumeration values, passed as plain
                        ' numbers because the object is late bound.
                        For l3 = 1 To j - 1
                            myWS.Range("A15").EntireRow.Insert(Shift:=-4121, CopyOrigin:=1)
                        Next
                    End If

                    ' This is the lot list that is written. The derived table АУ picks the top
                    ' Цена_аукциона_ед per auction number and forestry for the year and subject.
                    ' The ORDER BY puts lots of one date next to each other, and the date test
                    ' below relies on that order.
                    mySQL = "SELECT Лоты.Аукцион_Дата, АУ.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер, Лоты.Договор_Организация, 'За лот' AS В1, Лоты.Площадь_га, '' AS В2, 'га' AS В3, Лоты.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед, Лоты.Цена_аукциона_ед " &
                    " FROM Лоты INNER JOIN (SELECT Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук, MAX(Лоты.Цена_аукциона_ед) AS Мах_Цена_аукциона_ед From Лоты Where (Лоты.Год=" & codeYear & ") AND (Лоты.КодСубъектаРФ='" & codeSub & "') GROUP BY Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук)  AS АУ " &
                    "ON(Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук=АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед=АУ.Мах_Цена_аукциона_ед) " &
                    " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "')) " &
                    " ORDER BY Лоты.Аукцион_Дата, АУ.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер;"

                    cmd = New OleDbCommand(mySQL, myConn)
                    rdr = cmd.ExecuteReader
                    l3 = 0
                    ' This start value differs from every real auction date, so the first lot
                    ' opens date group 1, unless its date equals this value.
                    Dim OldDate As Date = CDate("01.01.1900")
                    While rdr.Read
                        ' A new auction date starts a numbered group: l3 goes into column A, and
                        ' the lot row is written from column B, date included. Further lots of the
                        ' same date are written from column C, with no number and no date.
                        ' Example: lots dated d1, d1, d2 get the numbers 1, none, 2.
                        If OldDate <> rdr(0) Then
                            l3 = l3 + 1
                            myWS.cells(l1, 1).value = l3
                            OldDate = CDate(rdr(0))
                            ' The fields fill columns B to N: date, Rep, applicants, lot number,
                            ' organisation, feature name, 'За лот', area, an empty cell, 'га' and
                            ' the three unit prices. Rep is empty when Повторно joined with an
                            ' empty string equals 0, and "да" otherwise. The inner join means a
                            ' lot whose КодОсобенностей has no entry in Сп_Особенности returns no
                            ' row here.
                            mySQL = "SELECT Лоты.Аукцион_Дата, IIf([Лоты].[Повторно] & """"=0,"""",""да"") AS Rep, 
Лоты.КолЗаявителей, Лоты.Лот_Номер, Лоты.Договор_Организация, Сп_Особенности.НаименованиеОсобенностей, 'За лот' AS В1, Лоты.Площадь_га, '' AS В2, 'га' AS В3, Лоты.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед, Лоты.Цена_аукциона_ед " &
                             " FROM (Лоты INNER JOIN Сп_Особенности ON Сп_Особенности.КодОсобенностей = Лоты.КодОсобенностей) INNER JOIN (SELECT Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук, MAX(Лоты.Цена_аукциона_ед) AS Мах_Цена_аукциона_ед From Лоты Where (Лоты.Год=" & codeYear & ") AND (Лоты.КодСубъектаРФ='" & codeSub & "') GROUP BY Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук)  AS АУ 
ON(Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук=АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед=АУ.Мах_Цена_аукциона_ед) " &
                             " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "') And ((Лоты.КодЛесничестваАук) = '" & rdr(1) & "') And ((Лоты.Аукцион_Номер) = '" & rdr(2) & "') And ((Лоты.Лот_Номер) = " & rdr(3) & ") And ((Лоты.Аукцион_Дата) = #" & Month(CDate(rdr(0))) & "/" & Microsoft.VisualBasic.Day(CDate(rdr(0))) & "/" & Year(CDate(rdr(0))) & "#)) "

                            ' CFRXLOut runs this on its own connection and writes the single lot
                            ' row starting at column B.
                            CFRXLOut(myWS, mySQL, l1, 2)
                        Else
                            ' This is the same lot query without Аукцион_Дата. It is written from
                            ' column C, so its fields land in the same columns as the first lot of
                            ' the date.
                            mySQL = "SELECT IIf([Лоты].[Повторно] & """"=0,"""",""да"") AS Rep, 
Лоты.КолЗаявителей, Лоты.Лот_Номер, Лоты.Договор_Организация, Сп_Особенности.НаименованиеОсобенностей, 'За лот' AS В1, Лоты.Площадь_га, '' AS В2, 'га' AS В3, Лоты.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед, Лоты.Цена_аукциона_ед " &
                              " FROM (Лоты INNER JOIN Сп_Особенности ON Сп_Особенности.КодОсобенностей = Лоты.КодОсобенностей) INNER JOIN (SELECT Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук, MAX(Лоты.Цена_аукциона_ед) AS Мах_Цена_аукциона_ед From Лоты Where (Лоты.Год=" & codeYear & ") AND (Лоты.КодСубъектаРФ='" & codeSub & "') GROUP BY Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук)  AS АУ 
ON(Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук=АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед=АУ.Мах_Цена_аукциона_ед) " &
                              " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "') And ((Лоты.КодЛесничестваАук) = '" & rdr(1) & "') And ((Лоты.Аукцион_Номер) = '" & rdr(2) & "') And ((Лоты.Лот_Номер) = " & rdr(3) & ") And ((Лоты.Аукцион_Дата) = #" & Month(CDate(rdr(0))) & "/" & Microsoft.VisualBasic.Day(CDate(rdr(0))) & "/" & Year(CDate(rdr(0))) & "#)) "
                            Call CFRXLOut(myWS, mySQL, l1, 3)
                        End If
                        ' Columns A to N are bolded: the number column plus the 13 fields written
                        ' from B.
                        Call СтрокаЖирно(myWS, l1, 1, 14)

                        ' The usage lines start on the row under the lot.
                        l1 = l1 + 1
                        ' These are the usage lines of the current lot, matched on forestry,
                        ' auction number, lot number and date from the lot row. Access SQL reads a
                        ' #…# literal month first whatever the locale, hence Month before Day. The
                        ' seven fields land in columns H to N, under the lot's 'За лот', area,
                        ' unit and price columns.
                        mySQL = "SELECT Сп_ВидИспользования.Вид3, L_1_раздел_итог.Площадь_га, L_1_раздел_итог.УстЕжОбъём, Сп_ВидИспользования.ЕдИзм, L_1_раздел_итог.Цена_нач_ставка_ед, L_1_раздел_итог.Цена_начальная_ед, L_1_раздел_итог.Цена_аукциона_ед " &
                        " FROM L_1_раздел_итог LEFT JOIN Сп_ВидИспользования ON L_1_раздел_итог.КодВидИсп = Сп_ВидИспользования.КодВидИсп" &
                        " WHERE (((L_1_раздел_итог.Год)='" & codeYear & "') AND " &
                        "((L_1_раздел_итог.КодСубъектаРФ)='" & codeSub & "') " &
                         " And ((L_1_раздел_итог.КодЛесничестваАук) = '" & rdr(1) & "') And ((L_1_раздел_итог.Аукцион_Номер) = '" & rdr(2) & "') And ((L_1_раздел_итог.Лот_Номер) = " & rdr(3) & ") And ((L_1_раздел_итог.Аукцион_Дата) = #" & Month(CDate(rdr(0))) & "/" & Microsoft.VisualBasic.Day(CDate(rdr(0))) & "/" & Year(CDate(rdr(0))) & "#))" _
                         & " and ((L_1_раздел_итог.УстЕжОбъём)<>0)" _
                        & " ORDER BY L_1_раздел_итог.Аукцион_Дата, L_1_раздел_итог.Лот_Номер, L_1_раздел_итог.КодВидИсп;"
                        Dim cmd1 As OleDbCommand
                        Dim rdr1 As OleDbDataReader
                        cmd1 = New OleDbCommand(mySQL, myConn)
                        rdr1 = cmd1.ExecuteReader
                        ' The lines are counted first, so l1 can step past them after CFRXLOut
                        ' writes them. A lot with no nonzero lines adds nothing, and the next lot
                        ' goes on the very next row.
                        l4 = 0
                        While rdr1.Read
                            l4 = l4 + 1
                        End While
                        rdr1.Close()
                        If l4 <> 0 Then
                            Call CFRXLOut(myWS, mySQL, l1, 8)
                        End If
                        ' l1 now points at the next empty row, just after the lot row and its l4
                        ' lines.
                        l1 = l1 + l4
                    End While
                    rdr.Close()

                Else
                    ' For one forestry, A10 gets the subject, the forestry name and the word
                    ' лесничество, with any straight quotes turned into guillemets by Кавычки.
                    strOrgName = Кавычки(frmГлавная.cmbox_Субъект.Text & " " & frmГлавная.cmbox_Лесничество.Text & " лесничество")
                    myWS.cells(10, 1).value = strOrgName
                    '-----------------------
                    mySQL = "SELECT Лоты.Год, Лоты.КодСубъектаРФ, " &
                            "Лоты.Аукцион_Дата, Лоты.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер, Лоты.КодЛесничества " &
                            " FROM Лоты" & strМахЦенаЛоты &
                            " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "') And ((Лоты.КодЛесничестваАук) = '" & codeLes & "')) " &
                            " ORDER BY Лоты.Аукцион_Дата, Лоты.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер;"
                    cmd = New OleDbCommand(mySQL, myConn)
                    rdr = cmd.ExecuteReader
                    j = 0
                    While rdr.Read
                        j = j + 1
                    End While
                    rdr.Close()

                    mySQL = "SELECT Сп_ВидИспользования.Вид3, L_1_раздел_итог.Площадь_га, L_1_раздел_итог.УстЕжОбъём, Сп_ВидИспользования.ЕдИзм, L_1_раздел_итог.Цена_нач_ставка_ед, L_1_раздел_итог.Цена_начальная_ед, L_1_раздел_итог.Цена_аукциона_ед, L_1_раздел_итог.Цена_нач_ставка_лот, L_1_раздел_итог.Цена_начальная_лот, L_1_раздел_итог.Цена_аукциона_лот " &
                    " FROM " & strИтогЛотов &
                    " LEFT JOIN Сп_ВидИспользования ON L_1_раздел_итог.КодВидИсп = Сп_ВидИспользования.КодВидИсп" &
                    " WHERE (((L_1_раздел_итог.Год)='" & codeYear & "') AND " &
                    "((L_1_раздел_итог.КодСубъектаРФ)='" & codeSub & "')) and ((L_1_раздел_итог.УстЕжОбъём)<>0) " &
                     " And ((L_1_раздел_итог.КодЛесничестваАук) = '" & codeLes & "') " &
                    " ORDER BY L_1_раздел_итог.Аукцион_Дата, L_1_раздел_итог.Лот_Номер;"
                    cmd = New OleDbCommand(mySQL, myConn)
                    rdr = cmd.ExecuteReader
                    While rdr.Read
                        j = j + 1
                    End While
                    rdr.Close()

                    ' The same insertion as in the whole-subject branch. With j of 0 or 1 no row
                    ' is inserted, and only the template's row 15 is available.
                    If j > 1 Then
                        For l3 = 1 To j - 1
                            myWS.Range("A15").EntireRow.Insert(Shift:=-4121, CopyOrigin:=1)
                        Next
                    End If

                    mySQL = "SELECT Лоты.Аукцион_Дата, АУ.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер, Лоты.Договор_Организация, 'За лот' AS В1, Лоты.Площадь_га, '' AS В2, 'га' AS В3, Лоты.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед, Лоты.Цена_аукциона_ед " &
                    " FROM Лоты INNER JOIN (SELECT Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук, MAX(Лоты.Цена_аукциона_ед) AS Мах_Цена_аукциона_ед From Лоты Where (Лоты.Год=" & codeYear & ") AND (Лоты.КодСубъектаРФ='" & codeSub & "') AND (Лоты.КодЛесничестваАук='" & codeLes & "') GROUP BY Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук)  AS АУ " &
                    "ON(Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук=АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед=АУ.Мах_Цена_аукциона_ед) " &
                    " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "') And ((Лоты.КодЛесничестваАук) = '" & codeLes & "')) " &
                    " ORDER BY Лоты.Аукцион_Дата, Лоты.КодЛесничестваАук, Лоты.Аукцион_Номер, Лоты.Лот_Номер;"

                    cmd = New OleDbCommand(mySQL, myConn)
                    rdr = cmd.ExecuteReader
                    l3 = 0
                    Dim OldDate As Date = CDate("01.01.1900")
                    While rdr.Read
                        ' The date grouping works as in the other branch. Here the per-lot queries
                        ' match the forestry on codeLes instead of on the lot's own
                        ' КодЛесничестваАук, and the lot list's filter makes the two equal.
                        If OldDate <> rdr(0) Then
                            l3 = l3 + 1
                            myWS.cells(l1, 1).value = l3
                            OldDate = rdr(0)
                            mySQL = "SELECT Лоты.Аукцион_Дата, IIf([Лоты].[Повторно] & """"=0,"""",""да"") AS Rep, 
Лоты.КолЗаявителей, Лоты.Лот_Номер, Лоты.Договор_Организация, Сп_Особенности.НаименованиеОсобенностей, 'За лот' AS В1, Лоты.Площадь_га, '' AS В2, 'га' AS В3, Лоты.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед, Лоты.Цена_аукциона_ед " &
                            " FROM (Лоты INNER JOIN Сп_Особенности ON Сп_Особенности.КодОсобенностей = Лоты.КодОсобенностей) INNER JOIN (SELECT Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук, MAX(Лоты.Цена_аукциона_ед) AS Мах_Цена_аукциона_ед From Лоты Where (Лоты.Год=" & codeYear & ") AND (Лоты.КодСубъектаРФ='" & codeSub & "') AND (Лоты.КодЛесничестваАук='" & codeLes & "') GROUP BY Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук)  AS АУ 
ON(Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук=АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед=АУ.Мах_Цена_аукциона_ед) " &
                            " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "') And ((Лоты.КодЛесничестваАук) = '" & codeLes & "') And ((Лоты.Аукцион_Номер) = '" & rdr(2) & "') And ((Лоты.Лот_Номер) = " & rdr(3) & ") And ((Лоты.Аукцион_Дата) = #" & Month(CDate(rdr(0))) & "/" & Microsoft.VisualBasic.Day(CDate(rdr(0))) & "/" & Year(CDate(rdr(0))) & "#)) "

                            CFRXLOut(myWS, mySQL, l1, 2)
                        Else
                            mySQL = "SELECT IIf([Лоты].[Повторно] & """"=0,"""",""да"") AS Rep, 
Лоты.КолЗаявителей, Лоты.Лот_Номер, Лоты.Договор_Организация, Сп_Особенности.НаименованиеОсобенностей, 'За лот' AS В1, Лоты.Площадь_га, '' AS В2, 'га' AS В3, Лоты.Цена_нач_ставка_ед, Лоты.Цена_начальная_ед, Лоты.Цена_аукциона_ед " &
                             " FROM (Лоты INNER JOIN Сп_Особенности ON Сп_Особенности.КодОсобенностей = Лоты.КодОсобенностей) INNER JOIN (SELECT Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук, MAX(Лоты.Цена_аукциона_ед) AS Мах_Цена_аукциона_ед From Лоты Where (Лоты.Год=" & codeYear & ") AND (Лоты.КодСубъектаРФ='" & codeSub & "') AND (Лоты.КодЛесничестваАук='" & codeLes & "') GROUP BY Лоты.Аукцион_Номер, Лоты.КодЛесничестваАук)  AS АУ 
ON(Лоты.Аукцион_Номер = АУ.Аукцион_Номер AND Лоты.КодЛесничестваАук=АУ.КодЛесничестваАук AND Лоты.Цена_аукциона_ед=АУ.Мах_Цена_аукциона_ед) " &
                             " WHERE(((Лоты.Год) = '" & codeYear & "') And ((Лоты.КодСубъектаРФ) = '" & codeSub & "') And ((Лоты.КодЛесничестваАук) = '" & codeLes & "') And ((Лоты.Аукцион_Номер) = '" & rdr(2) & "') And ((Лоты.Лот_Номер) = " & rdr(3) & ") And ((Лоты.Аукцион_Дата) = #" & Month(CDate(rdr(0))) & "/" & Microsoft.VisualBasic.Day(CDate(rdr(0))) & "/" & Year(CDate(rdr(0))) & "#)) "
                            Call CFRXLOut(myWS, mySQL, l1, 3)
                        End If

                        ' Columns A to N of the lot row are bolded, as in the whole-subject
                        ' branch.
                        Call СтрокаЖирно(myWS, l1, 1, 14)

                        l1 = l1 + 1
                        mySQL = "SELECT Сп_ВидИспользования.Вид3, L_1_раздел_итог.Площадь_га, L_1_раздел_итог.УстЕжОбъём, Сп_ВидИспользования.ЕдИзм, L_1_раздел_итог.Цена_нач_ставка_ед, L_1_раздел_итог.Цена_начальная_ед, L_1_раздел_итог.Цена_аукциона_ед " &
                        " FROM L_1_раздел_итог LEFT JOIN Сп_ВидИспользования ON L_1_раздел_итог.КодВидИсп = Сп_ВидИспользования.КодВидИсп" &
                        " WHERE (((L_1_раздел_итог.Год)='" & codeYear & "') AND " &
                        "((L_1_раздел_итог.КодСубъектаРФ)='" & codeSub & "') " &
                         " And ((L_1_раздел_итог.КодЛесничестваАук) = '" & codeLes & "') And ((L_1_раздел_итог.Аукцион_Номер) = '" & rdr(2) & "') And ((L_1_раздел_итог.Лот_Номер) = " & rdr(3) & ") And ((L_1_раздел_итог.Аукцион_Дата) = #" & Month(CDate(rdr(0))) & "/" & Microsoft.VisualBasic.Day(CDate(rdr(0))) & "/" & Year(CDate(rdr(0))) & "#))" _
                         & " and ((L_1_раздел_итог.УстЕжОбъём)<>0)" _
                        & " ORDER BY L_1_раздел_итог.Аукцион_Дата, L_1_раздел_итог.Лот_Номер, L_1_раздел_итог.КодВидИсп;"
                        Dim cmd1 As OleDbCommand
                        Dim rdr1 As OleDbDataReader
                        ' The lines are counted before writing, so that l1 can skip past them
                        ' below.
                        cmd1 = New OleDbCommand(mySQL, myConn)
                        rdr1 = cmd1.ExecuteReader
                        l4 = 0
                        While rdr1.Read
                            l4 = l4 + 1
                        End While
                        rdr1.Close()
                        If l4 <> 0 Then
                            Call CFRXLOut(myWS, mySQL, l1, 8)
                        End If
                        ' The next lot starts right after this lot's usage lines.
                        l1 = l1 + l4
                    End While
                    rdr.Close()
                End If
                '--------------------------------------------------------------------------------------------------------------------------------
                myWS.cells(1, 1).select()
                ' SaveAs writes the filled copy under the new name, so the template file on disk
                ' is not written to. Close with SaveChanges False then drops the workbook without
                ' a second save.
                myXL.ActiveWorkbook.SaveAs(filename:=strExcelFileSave)
                myXL.ActiveWorkbook.Close(SaveChanges:=False)
                myWS = Nothing : myWB = Nothing
                myXL.Quit()
                myXL = Nothing

                ' The connection is closed before the success message, and Using would also
                ' dispose it afterwards.
                myConn.Close()
                L_Выполнение_ПБ.Close()
                MsgBox("Файл сохранён " & strExcelFileSave)

            Catch ex As Exception
                ' Err reflects the caught exception. Number 55 gets the message that the report
                ' file is already open, and Excel is left running in that case. Any other error
                ' shows its number and text and ends the Excel processes.
                If Err.Number = 55 Then
                    MsgBox("Файл отчёта был открыт ранее. Закройте файл и повторите операцию.")
                Else
                    MsgBox(Err.Number & ": " & ex.Message)
                    ' KillEXCEL ends every process named EXCEL, not only the instance started
                    ' above.
                    KillEXCEL()
                End If
                myConn.Close()
                L_Выполнение_ПБ.Close()
            End Try
        End Using
    End Sub
    '------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub L_6_ОИП_Свод()
        Using myConn = New OleDbConnection(String.Format(strConnBD, strBD))
            Try
                myConn.Open()
                Dim strSubCode As String = codeSub
                ' The subject level ("00" in the settings) takes every forestry of the subject, "*".
                Dim strLesCode As String = IIf(codeLes = "00", "*", codeLes)
                Dim mySQL0 As String = ""
                Dim cmd As OleDbCommand
                Dim fname As String
                Dim rowCur As Integer = 0
                Dim rowNum, colCur As Integer
                Dim strCurPath As String = IO.Directory.GetCurrentDirectory
                Dim myXL As Object
                Dim strSubName As String = ""
                Dim strLesName1 As String = ""
                ' This must match the folder that L_СозданиеПапки_ПодПапки creates, or SaveAs will
                ' not find it.
                Dim strDateFileName As String = strCurPath & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.Day(Now)
                Dim rdr As OleDbDataReader
                Dim fileOpen As String = strCurPath & "\Шаблоны\" & "Сведения о договорах_субъект.xlsx"

                If Dir(fileOpen) = "" Then
                    MsgBox("В текущей директории не найден файл шаблона Сведения о договорах_субъект.xlsx")
                    myConn.Close()
                    Exit Sub
                End If

                ' fileArray, fileSheet1 and rowArray run in step. Sheet j has its first data row
                ' at rowArray(j), so Аренда starts at row 13 and ПБП and БП at row 5. Sheet j is
                ' filled for right-of-use code j + 1.
                Dim fileArray As New List(Of String) From {"Сведения о договорах_субъект"}
                Dim fileSheet1 As New List(Of String) From {"Аренда", "ПБП", "БП"}
                Dim rowArray As New List(Of Integer) From {13, 5, 5}
                Dim mySQL1, mySQL2, mySQL3 As String
                ' The queries below take the contracts of the subject and of the forestry, or of every
                ' forestry ("%") for the whole subject.
                Dim strЛесничества As String = IIf(strLesCode = "*", "%", strLesCode)
                Dim cmd1 As OleDbCommand
                Dim rdr1 As OleDbDataReader
                ' Every workbook in fileArray is checked before Excel starts. An Exit Sub here
                ' still disposes the connection through Using.
                For i As Integer = 0 To fileArray.Count - 1
                    fileOpen = strCurPath & "\Шаблоны\" & fileArray(i) & ".xlsx"
                    If Dir(fileOpen) = "" Then
                        MsgBox("В текущей директории не найден файл шаблона " & fileArray(i) & ".xlsx")
                        Exit Sub
                    End If
                Next

                ' Row data for one right-of-use code. The first SELECT gives code 10 from the wood
                ' volumes of usage code '01000', with 0 in the last column. The UNION adds one row
                ' per group of non-wood usage codes sharing their first three characters, coded by
                ' Val, so a code beginning "021" gives 21. The outer WHERE keeps the right-of-use
                ' code that String.Format puts in {0}.
                mySQL1 =
                 "SELECT L_6_ОИП_Свод.КодСтроки, L_6_ОИП_Свод.КолДоговоров, L_6_ОИП_Свод.[Sum-SqrAll], L_6_ОИП_Свод.[Sum-ПлощадьФакИспольз], L_6_ОИП_Свод.[Sum-ВсегоУстВсего], L_6_ОИП_Свод.[Sum-ВсегоФактВсего], L_6_ОИП_Свод.ВсегоФактВсегоНедрев " &
                 " FROM (SELECT 10 AS КодСтроки, Count(Договоры.НомерДоговора) AS [КолДоговоров], Sum(Договоры.SqrAll) AS [Sum-SqrAll], Sum(ОбъемыЗаготовкиДревесины.ПлощадьФакИспольз) AS [Sum-ПлощадьФакИспольз], Sum(ОбъемыЗаготовкиДревесины.ВсегоУстВсего) AS [Sum-ВсегоУстВсего], Sum(ОбъемыЗаготовкиДревесины.ВсегоФактВсего) AS [Sum-ВсегоФактВсего], 0 AS ВсегоФактВсегоНедрев, Договоры.КодВидПраваПользования " &
                 " FROM Договоры INNER JOIN ОбъемыЗаготовкиДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиДревесины.КодСубъектаРФ) " &
                 "WHERE Договоры.КодСубъектаРФ=? AND Договоры.КодЛесничества Like ? " &
                 "GROUP BY ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов, 10, 0, Договоры.КодВидПраваПользования" &
                 " HAVING(((ОбъемыЗаготовкиДревесины.КодВидИcпользованияЛесов) = '01000')) " &
                 "UNION SELECT Val(Left([КодВидИcпользованияЛесов],3)) AS КодСтроки, Count(ОбъемыЗаготовкиНеДревесины.НомерДоговора) AS [Count-НомерДоговора], Sum(ОбъемыЗаготовкиНеДревесины.ПлощадьУстан) AS [Sum-SqrAll], Sum(ОбъемыЗаготовкиНеДревесины.ПлощадьФакИспольз) AS [Sum-ПлощадьФакИспольз], Sum(ОбъемыЗаготовкиНеДревесины.ОбъёмУстанЕжегод) AS [Sum-ОбъёмУстанЕжегод], Sum(ОбъемыЗаготовкиНеДревесины.ФактЗаготовлено) AS [Sum-ФактЗаготовлено], Sum(ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины) AS [Sum-ФактЗаготовленоДревесины], Договоры.КодВидПраваПользования" &
                 " FROM Договоры INNER JOIN ОбъемыЗаготовкиНеДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ)" &
                 " WHERE Договоры.КодСубъектаРФ=? AND Договоры.КодЛесничества Like ?" &
                 " GROUP BY Val(Left([КодВидИcпользованияЛесов],3)), Договоры.КодВидПраваПользования) as L_6_ОИП_Свод WHERE (((L_6_ОИП_Свод.КодВидПраваПользования)='{0}'));"
                ' Gives the total wood harvested under non-wood use for this right-of-use code,
                ' written to the totals line.
                mySQL2 = "SELECT Sum(ОбъемыЗаготовкиНеДревесины.ФактЗаготовленоДревесины) AS [Sum-ФактЗаготовленоДревесины] " &
                " FROM Договоры INNER JOIN ОбъемыЗаготовкиНеДревесины ON (Договоры.ДатаДоговора = ОбъемыЗаготовкиНеДревесины.ДатаДоговора) AND (Договоры.НомерДоговора = ОбъемыЗаготовкиНеДревесины.НомерДоговора) AND (Договоры.КодЛесничества = ОбъемыЗаготовкиНеДревесины.КодЛесничества) AND (Договоры.КодСубъектаРФ = ОбъемыЗаготовкиНеДревесины.КодСубъектаРФ)" &
                " WHERE (((Договоры.КодВидПраваПользования)='{0}')) AND Договоры.КодСубъектаРФ=? AND Договоры.КодЛесничества Like ?;"
                ' Gives the contract count and total area of this right-of-use code for the totals
                ' line. Unlike mySQL1, it reads Договоры alone, with no join to the volume tables.
                mySQL3 = "SELECT Count(Договоры.НомерДоговора) AS [Count-НомерДоговора], Sum(Договоры.SqrAll) AS [Sum-SqrAll] " &
                " FROM Договоры " &
                " WHERE (((Договоры.КодВидПраваПользования)='{0}')) AND Договоры.КодСубъектаРФ=? AND Договоры.КодЛесничества Like ?;"

                ' The forestry label for A5 is built from every row of с_Вход joined to the
                ' forestry dictionary. Each name is added after a space, followed by the word
                ' лесничество. For the whole subject the label stays empty.
                If strLesCode <> "*" Then
                    mySQL0 = "SELECT Словарь_Лесничеств.НаименованиеЛесничества " &
                            " FROM Словарь_Лесничеств INNER JOIN с_Вход ON (Словарь_Лесничеств.КодЛесничества = с_Вход.КодЛесничества) AND (Словарь_Лесничеств.КодСубъектаРФ = с_Вход.КодСубъектаРФ);"
                    cmd = New OleDbCommand(mySQL0, myConn)
                    rdr = cmd.ExecuteReader
                    While rdr.Read
                        strLesName1 &= " " & rdr(0) & " лесничество"
                    End While
                    rdr.Close()
                End If

                ' These rows are used only to count the contracts and to take the subject name.
                ' The name of the last row read is kept, and every row carries the same subject
                ' code.
                If strLesCode = "*" Then
                    mySQL0 = "SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Словарь_СубъектовРФ.НаименованиеСубъектаРФ " &
                            " FROM Договоры INNER JOIN Словарь_СубъектовРФ ON Договоры.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ " &
                            " WHERE (((Договоры.КодСубъектаРФ)='" & codeSub & "'));"
                Else
                    mySQL0 = "SELECT Договоры.КодСубъектаРФ, Договоры.КодЛесничества, Договоры.НомерДоговора, Договоры.ДатаДоговора, Словарь_СубъектовРФ.НаименованиеСубъектаРФ " &
                            " FROM Договоры INNER JOIN Словарь_СубъектовРФ ON Договоры.КодСубъектаРФ = Словарь_СубъектовРФ.КодСубъектаРФ " &
                            " WHERE (((Договоры.КодСубъектаРФ)='" & codeSub & "') and ((Договоры.КодЛесничества)='" & strLesCode & "'));"
                End If

                ' rowCur ends as the number of matching contracts, and zero stops the report
                ' below.
                cmd1 = New OleDbCommand(mySQL0, myConn)
                rdr1 = cmd1.ExecuteReader
                rowCur = 0
                While rdr1.Read
                    rowCur += 1
                    strSubName = rdr1(4).ToString
                End While
                rdr1.Close()

                ' The forestry code is added to the file name only when a single forestry is
                ' reported.
                If strLesCode = "*" Then
                    fname = strDateFileName & "\Форма 6-ОИП_Свод_" & strSubName & "_" & codeSub & ".xlsx"
                Else
                    fname = strDateFileName & "\Форма 6-ОИП_Свод_" & strSubName & "_" & codeSub & "_" & strLesCode & ".xlsx"
                End If

                If Dir(fname) <> "" Then Kill(fname)

                ' With no contracts, Excel is never started and the output folder is not created.
                If rowCur = 0 Then
                    MsgBox("Нет данных!!!")
                    Exit Sub
                End If
                Call L_СозданиеПапки_ПодПапки()

                myXL = CreateObject("Excel.Application")
                For i As Integer = 0 To fileArray.Count - 1
                    fileOpen = strCurPath & "\Шаблоны\" & fileArray(i) & ".xlsx"

                    ' myWB takes the opened workbook. The sheets below are reached through
                    ' ActiveWorkbook, which is this same workbook.
                    myWB = myXL.Workbooks.Open(filename:=fileOpen)

                    For j As Integer = 0 To fileSheet1.Count - 1
                        myWS = myXL.ActiveWorkbook.Sheets(fileSheet1(j))
                        myWS.select()
                        L_Выполнение_ПБ.Show()
                        L_Выполнение_ПБ.LabelFile.Text = "Заполнение файла " & fileArray(i)
                        ' The subject name (C9) and the forestry label (A5) are written only on
                        ' the first sheet, Аренда.
                        If j = 0 Then
                            myWS.cells(9, 3).value = strSubName
                            myWS.cells(5, 1).value = strLesName1
                        End If

                        ' {0} becomes j + 1, this sheet's right-of-use code. OleDb passes
                        ' parameters by position to the ? marks, so the four values must follow
                        ' the order subject, forestry, subject, forestry of the two UNION halves.
                        ' The parameter names play no part.
                        mySQL0 = String.Format(mySQL1, j + 1)
                        cmd = New OleDbCommand(mySQL0, myConn)
                        cmd.Parameters.AddWithValue("@КодСубъектаРФ", codeSub) : cmd.Parameters.AddWithValue("@КодЛесничества", strЛесничества)
                        cmd.Parameters.AddWithValue("@КодСубъектаРФ2", codeSub) : cmd.Parameters.AddWithValue("@КодЛесничества2", strЛесничества)
                        rdr = cmd.ExecuteReader
                        While rdr.Read
                            ' Each result row is compared with column C of rows rowArray(j) to
                            ' rowArray(j) + 42, 43 rows in all. On a match, its six values go to
                            ' columns D to I, except cells holding "х", which keep the template
                            ' text. A row code not found in column C writes nothing.
                            For rowNum = 0 To 42
                                If rdr(0) = myWS.cells(rowArray(j) + rowNum, 3).value Then
                                    For colCur = 0 To 5
                                        If myWS.cells(rowArray(j) + rowNum, 4 + colCur).value <> "х" Then
                                            myWS.cells(rowArray(j) + rowNum, 4 + colCur).value = rdr(colCur + 1)
                                        End If
                                    Next
                                End If
                            Next
                        End While
                        rdr.Close()

                        mySQL0 = String.Format(mySQL2, j + 1)
                        cmd = New OleDbCommand(mySQL0, myConn)
                        cmd.Parameters.AddWithValue("@КодСубъектаРФ", codeSub) : cmd.Parameters.AddWithValue("@КодЛесничества", strЛесничества)
                        rdr = cmd.ExecuteReader
                        While rdr.Read
                            myWS.cells(rowArray(j) + 42, 9).value = rdr(0)
                        End While
                        rdr.Close()

                        mySQL0 = String.Format(mySQL3, j + 1)
                        cmd = New OleDbCommand(mySQL0, myConn)
                        cmd.Parameters.AddWithValue("@КодСубъектаРФ", codeSub) : cmd.Parameters.AddWithValue("@КодЛесничества", strЛесничества)
                        rdr = cmd.ExecuteReader
                        While rdr.Read
                            ' These are written after the matching loop, so they replace any value
                            ' it put in columns D and E of the totals line.
                            myWS.cells(rowArray(j) + 42, 4).value = rdr(0)
                            myWS.cells(rowArray(j) + 42, 5).value = rdr(1)
                        End While
                        rdr.Close()

                        myWS.cells(1, 1).select()
                        myWS = Nothing
                    Next

                    ' The first sheet is selected before saving so that the file opens on it.
                    myXL.ActiveWorkbook.Sheets(fileSheet1(0)).select()
                    L_Выполнение_ПБ.LabelFile.Text = "Сохранение файла Форма 6-ОИП_Свод_" & strSubName & "_" & codeSub & ".xlsx"
                    ' Every sheet is saved into the one file fname, after any file of that name is
                    ' removed again.
                    If Dir(fname) <> "" Then Kill(fname)
                    myXL.ActiveWorkbook.SaveAs(fname)
                    myXL.ActiveWorkbook.close(False)
                    myWB = Nothing
                Next
                ' Excel is quit once, after every workbook in fileArray has been saved and closed.
                myXL.quit()
                myXL = Nothing
                myConn.Close()
                L_Выполнение_ПБ.Close()
                MsgBox("Отчёт по договору сохранён в папку " & strDateFileName)
            Catch ex As Exception
                ' Error 55 gets the open-file message and Excel is left running. Any other error
                ' shows its number and text and ends every EXCEL process.
                If Err.Number = 55 Then
                    MsgBox("Файл с именем Отчёт_по_договору.xlsx открыт. Закройте файл и повторите операцию.")
                Else
                    MsgBox(Err.Number & ": " & ex.Message)
                    KillEXCEL()
                End If
                myConn.Close()
                L_Выполнение_ПБ.Close()
            End Try
        End Using
    End Sub
    ''' <summary>
    ''' Runs sql on the program's database and writes each record's fields into the sheet, one record a
    ''' row, from (row, col) to the right.
    ''' </summary>
    Public Sub CFRXLOut(ws As Object, sql As String, row As Integer, col As Integer)
        ' Each call opens a connection of its own, so its reader is separate from the readers the
        ' callers still hold open on myConn.
        Using cnBD_ As New OleDbConnection(String.Format(strConnBD, strBD))
            cnBD_.Open()
            Dim rd As OleDbDataReader = New OleDbCommand(sql, cnBD_).ExecuteReader
            While rd.Read
                ' Fields go in query order to consecutive columns, so the SELECT list decides the
                ' column layout. A query with no rows leaves the sheet unchanged.
                For i As Integer = 0 To rd.FieldCount - 1
                    ws.cells(row, col + i).value = rd(i)
                Next
                ' Each further record goes one row lower. The caller's row is passed by value, so
                ' callers move l1 themselves.
                row += 1
            End While
            rd.Close()
        End Using
    End Sub
    ''' <summary>
    ''' Bolds columns col1 to col2 inclusive on one row. If col1 is greater than col2, the loop does
    ''' nothing.
    ''' </summary>
    Public Sub СтрокаЖирно(ws As Object, row As Integer, col1 As Integer, col2 As Integer)
        For i As Integer = col1 To col2
            ws.cells(row, i).Font.Bold = True
        Next
    End Sub
    ''' <summary>
    ''' Straight double quotes become guillemets, opening and closing in turn: "Лес" gives «Лес».
    ''' </summary>
    Public Function Кавычки(text As String) As String
        ' Splitting on the quote makes every odd part a quoted piece. 'ООО "А" и "Б"' gives the
        ' parts ООО, А, и, Б and an empty tail, and these are joined back as ООО «А» и «Б». An odd
        ' number of quotes leaves the last « unclosed.
        Dim parts() As String = text.Split(""""c)
        Кавычки = parts(0)
        For i As Integer = 1 To parts.Length - 1
            Кавычки &= IIf(i Mod 2 = 1, "«", "»") & parts(i)
        Next
    End Function
    ''' <summary>
    ''' Creates Выходные_документы and the day's folder under the current directory. CreateDirectory
    ''' makes any missing parents and leaves an existing folder alone. Month and day are not padded,
    ''' so the ninth month gives _9_, matching the names built in both reports.
    ''' </summary>
    Public Sub L_СозданиеПапки_ПодПапки()
        IO.Directory.CreateDirectory(IO.Directory.GetCurrentDirectory & "\Выходные_документы\" & Year(Now) & "_" & Month(Now) & "_" & Microsoft.VisualBasic.Day(Now))
    End Sub
    ''' <summary>
    ''' Ends every process that GetProcessesByName returns for EXCEL, including workbooks the user
    ''' opened separately.
    ''' </summary>
    Public Sub KillEXCEL()
        For Each p As Diagnostics.Process In Diagnostics.Process.GetProcessesByName("EXCEL")
            p.Kill()
        Next
    End Sub
End Module
