' Holds the state and SQL text behind a form for entering one auction lot's data. Callers set the
' public fields (forest district codes and names, auction number, date and district, lot number
' and organization, area, unit label, nine price values, modes) before the form is used. Two query
' templates build a grid of forest use types. Column-name and caption lists shape how that grid is
' shown. Disposal releases designer components before the base form.
Imports System.Collections.Generic


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmВводЛлот
  Inherits System.Windows.Forms.Form

  'Является обязательной для конструктора форм Windows Forms
  Private components As System.ComponentModel.IContainer

  Public cdLes_ As String
  Public nameLes_ As String
  Public nameOs_ As String

  Public aukNum As String = ""
  Public aukDate As String = ""
  Public aukLes As String = ""

  Public lotNum As String = ""
  Public lotOrg As String = ""

  Public Sqrl_ As Decimal = 0.0
  Public Ed_ As String = "За единицу измерения"
  Public Price01_ As Decimal = 0.0
  Public Price02_ As Decimal = 0.0
  Public Price03_ As Decimal = 0.0
  Public Price11_ As Decimal = 0.0
  Public Price12_ As Decimal = 0.0
  Public Price13_ As Decimal = 0.0
  Public Price21_ As Decimal = 0.0
  Public Price22_ As Decimal = 0.0
  Public Price23_ As Decimal = 0.0

  Public lotOrgMode As Boolean = False
  Public cdlotOs As String = ""
  Public modelotOs As Boolean = True

  ''' <summary>
  ''' A new frmЛоты instance is created with every instance of this form unless a caller assigns
  ''' another one.
  ''' </summary>
  Public parent_ As New frmЛоты
  Public mode_ As String = ""
  Private modeLoading As Boolean = True

  Private bsGrid As BindingSource

  ''' <summary>
  ''' Returns one row per use type whose КодСтроки is not null, sorted by КодСтроки, with every
  ''' area, volume and price column fixed at 0.0 for entering a new lot.
  ''' </summary>
  Private strQueryViewNew As String = "SELECT SpV.Вид2, SpV.КодВидИсп, SpV.ДоступОбъем, SpV.ДоступЦена, SpV.СуммаОбъем, SpV.СуммаЦена, SpV.КодСтроки, SpV.ЕдИзм, 0.0 As Площадь_га,  0.0 As УстЕжОбъём, 0.0 As Цена_нач_ставка_лот, 0.0 As Цена_начальная_лот,  0.0 As Цена_аукциона_лот, 0.0 As Цена_нач_ставка_ед,  0.0 As Цена_начальная_ед,  0.0 As Цена_аукциона_ед  FROM Сп_ВидИспользования AS SpV WHERE Not SpV.КодСтроки Is Null ORDER BY SpV.КодСтроки"
  ''' <summary>
  ''' Placeholders {0} to {6} are positional and reused in both halves. The first half gives use
  ''' types not yet recorded for this lot, with zeros, and the UNION adds the recorded ones with
  ''' their stored values. {4} and {6} are not quoted, so they must already be valid SQL literals.
  ''' </summary>
  Private strQueryViewEdit As String = "SELECT * FROM (SELECT SpV.Вид2, SpV.КодВидИсп, SpV.ДоступОбъем, SpV.ДоступЦена, SpV.СуммаОбъем, SpV.СуммаЦена, SpV.КодСтроки, SpV.ЕдИзм, 0.0 As Площадь_га, 0.0 As УстЕжОбъём, 0.0 As Цена_нач_ставка_лот, 0.0 As Цена_начальная_лот,  0.0 As Цена_аукциона_лот, 0.0 As Цена_нач_ставка_ед, 0.0 As Цена_начальная_ед, 0.0 As Цена_аукциона_ед FROM Сп_ВидИспользования AS SpV WHERE SpV.КодВидИсп Not In (SELECT КодВидИсп FROM ВидыИспользования WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND КодЛесничестваАук='{2}' AND КодЛесничества='{3}' AND Аукцион_Дата={4} AND Аукцион_Номер='{5}' AND Лот_Номер={6}) UNION SELECT SpV.Вид2, Vs.КодВидИсп, SpV.ДоступОбъем, SpV.ДоступЦена, SpV.СуммаОбъем, SpV.СуммаЦена, SpV.КодСтроки, SpV.ЕдИзм, Vs.Площадь_га, Vs.УстЕжОбъём, Vs.Цена_нач_ставка_лот, Vs.Цена_начальная_лот,  Vs.Цена_аукциона_лот, Vs.Цена_нач_ставка_ед, Vs.Цена_начальная_ед, Vs.Цена_аукциона_ед FROM ВидыИспользования AS Vs RIGHT JOIN Сп_ВидИспользования AS SpV ON Vs.КодВидИсп = SpV.КодВидИсп WHERE (Vs.Год='{0}' AND Vs.КодСубъектаРФ='{1}' AND Vs.КодЛесничестваАук='{2}' AND Vs.КодЛесничества='{3}' AND Vs.Аукцион_Дата={4} AND Vs.Аукцион_Номер='{5}' AND Vs.Лот_Номер={6} ))  AS Лт WHERE Not Лт.КодСтроки Is Null ORDER BY Лт.КодСтроки ;"

  Private strQueryView As String = ""

  ''' <summary>
  ''' These names match column aliases in both queries, so renaming a query column means updating
  ''' this list too.
  ''' </summary>
  Private listHiddenColumns As New List(Of String) From {"ДоступОбъем", "ДоступЦена", "СуммаОбъем", "СуммаЦена", "КодВидИсп"}
  ''' <summary>
  ''' The sixteen captions line up by position with the sixteen columns both queries select, so
  ''' their order must follow the SELECT lists.
  ''' </summary>
  Private listShownCaption As New List(Of String) From {"Вид использования лесов", "КодВидИсп", "ДоступОбъем", "ДоступЦена", "СуммаОбъем", "СуммаЦена", "Код cтр.", "Ед. изм.", "Площадь, га", "Установленный ежегодный объём", "ПО ЛОТУ: Начальная цена пр-та аукциона, исч. по ставкам платы, руб.", "ПО ЛОТУ: Начальная цена пр-та аукциона, руб.", "ПО ЛОТУ: Цена по итогам аукциона, руб.", "ЗА ЕДИНИЦУ: Начальная цена пр-та аукциона, исч. по ставкам платы, руб.", "ЗА ЕДИНИЦУ: Начальная цена пр-та аукциона, руб.", "ЗА ЕДИНИЦУ: Цена по итогам аукциона, руб."}

  Public Sub New()
    InitializeComponent()
  End Sub

  'Форма переопределяет dispose для очистки списка компонентов.
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' Try/Finally makes MyBase.Dispose run even if releasing the components throws.
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

End Class
