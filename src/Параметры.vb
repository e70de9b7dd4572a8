' Shared settings and state for the whole program: the database file name and path, a Jet
' connection string template, the shared connection and DataSet cache, the current selection codes
' and names, and paths of text files beside the executable. Each field initializer runs once, when
' the module is first used.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb 'Провайдер для связи с БД
Imports System.Windows.Forms
Module Параметры

    Public appProject As String = "АРМ 13-ОИП таблица 1 v."
    Public Version As String = "4.0"
    Public appCodeBD As String = "66"

    ''' <summary>
    ''' With Version "4.0" this yields "БД_13_ОИП_1_4.0.mdb", so changing Version changes which
    ''' database file is opened.
    ''' </summary>
    Public nameBD As String = String.Format("БД_13_ОИП_1_{0}.mdb", Version)
    Public strBD As String = Application.StartupPath & "\" & nameBD

    ''' <summary>
    ''' {0} is a String.Format placeholder for the database path, such as strBD.
    ''' </summary>
    Public strConnBD As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source='{0}';Jet OLEDB:Database Password=<DB_PASSWORD>;Persist Security Info=False;"

    Public ratio1 As Decimal = 0
    Public ratio2 As Decimal = 0

    Public cn As New OleDbConnection   'соединение

    Public ds As New DataSet           'кэш

    Public codeSub As String = ""
    Public codeLes As String = ""
    Public codeYear As String = ""
    Public codePeriod As String = ""
    Public numPeriod As String = ""

    Public nameSub As String = ""
    Public nameLes As String = ""
    Public codeOsb As String = ""

    Public listTables As String() = {"с_Вход"}
    Public file_ОшибокКонтроля As String = Application.StartupPath & "\Ошибки.txt"
    Public fileProtocol As String = Application.StartupPath & "\ПротоколЗагрузки.txt"
    Public fileEmptyData As String = Application.StartupPath & "\АрхивыДляПересылки\Пояснительная записка.txt"
    ''' <summary>
    ''' Both placeholders are filled with String.Format where the message is used.
    ''' </summary>
    Public txtMsgEmptyData As String = "{0} сообщает, что {1} аукционы по продаже права на заключение договоров аренды лесного участка не проводились."

    Public nameColumnCheck As String = "Объединить"

    'EXCELL
    Public cnn As New OleDb.OleDbConnection
    Public myWB As Object = New Object
    Public myWS As Object = New Object

    ''' <summary>
    ''' Version is joined into this caption once, at module initialization.
    ''' </summary>
    Public strНадписьОбОрганизации As String = "© ФГБУ «Brinevik», 2024 (версия " & _
        Version & ") " & vbNewLine & "Информационная поддержка (000) 000 00 00 доб. 00 000"

    Public tmp_Год As String = "2017"

End Module
