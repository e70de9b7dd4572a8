Imports System.Data.OleDb
Partial Public Class frmВводЛлот
    Inherits System.Windows.Forms.Form

#Region "Form"
    Private Sub frmВводЛлот_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' All lists are filled first, so that the edit-mode values below can be selected in them.
        ' Clearing modeLoading last lets the grid and combo handlers start recalculating only once
        ' every field is set. An exception anywhere before the end skips that reset.
        Try
            Me.WindowState = FormWindowState.Maximized
            ' The first ten characters of aukDate are its date part.
            lbl_Аукцион.Text = String.Format("Аукцион: {0} ({1})", aukNum, Mid(aukDate, 1, 10))
            txtbox_ДатаАукциона.Text = Mid(aukDate, 1, 10)
            txtbox_НомерАукциона.Text = aukNum

            lblCaption.Text = IIf(mode_ = "edit", "Редактирование лота", "Ввод лота")

            m_ОбновлениеСписковСубЛесн(cmbox_Лесничество)
            m_ВзятьОрганизации()
            m_ВзятьДанныеВиды()
            m_ВзятьВидыПользования()
            m_ВзятьОсобенности()

            Text = Параметры.appProject + Параметры.Version + " - " & IIf(mode_ = "edit", "Редактирование лота", "Ввод лота")

            If mode_ = "edit" Then
                'ЗАПОЛНИТЬ ФОРМУ ДАННЫМИ
                txtbox_NumLot.Text = lotNum
                cmbox_Ed.SelectedIndex = cmbox_Ed.FindString(Ed_)
                ' This is the list of forestry names for the subject. The position of nameLes_ in
                ' it is used directly as the combo index, with 0 when the name is absent or the
                ' combo has one item. It therefore relies on the combo showing the same names in
                ' the same order.
                Dim codeLes = (From r_ In Параметры.ds.Tables("Словарь_Лесничеств_БезВсе") Where r_.Field(Of String)("КодСубъектаРФ") = Параметры.codeSub Select r_.Field(Of String)("НаименованиеЛесничества")).ToList
                Dim indexLes As Integer = 0
                If cmbox_Лесничество.Items.Count > 1 Then
                    indexLes = IIf(codeLes.Contains(nameLes_), codeLes.FindIndex(Function(value) value = nameLes_), 0)
                End If
                ' This is the tail of a query that identifies one lot. ВзятьПолеЛота reads a
                ' single named field through it.
                Dim strSelecteded = " FROM Лоты as Lt WHERE Год='{0}' AND КодСубъектаРФ='{1}' AND КодЛесничестваАук='{2}' AND КодЛесничества='{3}' AND Аукцион_Дата={4} AND Аукцион_Номер='{5}' AND Лот_Номер={6}"
                strQueryView = String.Format(strSelecteded, Параметры.codeYear, Параметры.codeSub, aukLes, cdLes_, m_Functions.dateConvert(aukDate), aukNum, lotNum)
                cdlotOs = m_Functions.ВзятьПолеЛота(strQueryView, "КодОсобенностей")
                ' Val turns an empty or non-numeric result into 0.
                txtbox_Z.Text = Val(m_Functions.ВзятьПолеЛота(strQueryView, "КолЗаявителей"))
                Chbx_replay.Checked = m_Functions.ВзятьПолеЛота(strQueryView, "Повторно")
                cmbox_Лесничество.SelectedIndex = indexLes
                cmbox_Org.SelectedIndex = cmbox_Org.FindString(lotOrg)
                txtbox_Sqrl.Text = Sqrl_
                txtbox_Price11.Text = Price11_
                txtbox_Price12.Text = Price12_
                txtbox_Price13.Text = Price13_
                txtbox_Price21.Text = Price21_
                txtbox_Price22.Text = Price22_
                txtbox_Price23.Text = Price23_
                ' Codes "01" to "04" map to indices 0 to 3, and any other code maps to 4,
                ' following the row order of Сп_Особенности. Setting the index raises
                ' SelectedIndexChanged, which applies the organization and editability rules.
                cmbox_WinnerMode.SelectedIndex = IIf(cdlotOs = "01", 0,
                                                 IIf(cdlotOs = "02", 1,
                                                 IIf(cdlotOs = "03", 2,
                                                 IIf(cdlotOs = "04", 3, 4))))
                ' Checking the box raises CheckedChanged, which calls m_Фильтры with 1.
                checkbox_Empty.Checked = True
            Else
                cmbox_Ed.SelectedIndex = 0
                cmbox_WinnerMode.SelectedIndex = 0
                cmbox_Org.Enabled = False
                txtbox_Sqrl.Text = ""
                txtbox_Z.Text = "0"
                ' An auction held under forestry "00" starts with no forestry selected. Otherwise
                ' the first one is selected.
                If aukLes = "00" Then
                    cmbox_Лесничество.SelectedIndex = -1
                Else
                    cmbox_Лесничество.SelectedIndex = 0
                End If
            End If
            modeLoading = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки при открытии и заполнении формы")
        End Try
    End Sub
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub

#End Region
    Private Sub m_ВзятьОрганизации()
        ' Fill appends to an existing "Организации" table, so repeated loads repeat rows. Distinct
        ' removes those duplicates before the combo is refilled.
        Using con As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                con.Open()
                Using ad As New OleDbDataAdapter("SELECT DISTINCT Договор_Организация FROM Лоты;", con)
                    ad.Fill(Параметры.ds, "Организации")
                End Using
                Dim sp_org = (From r_ In Параметры.ds.Tables("Организации") Select r_.Field(Of String)("Договор_Организация")).Distinct.ToArray
                cmbox_Org.Items.Clear()
                cmbox_Org.Items.AddRange(sp_org)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
            Finally
                con.Close()
            End Try
        End Using
    End Sub 'm_ВзятьОрганизации
    Private Sub m_ВзятьОсобенности()

        ' The connection is opened but not used for the binding. The combo is bound to
        ' Сп_Особенности, which is already held in ds, and its first entry is selected.
        Using con As New OleDbConnection(String.Format(Параметры.strConnBD, Параметры.strBD))
            Try
                con.Open()
                modelotOs = False
                cmbox_WinnerMode.Items.Clear()
                With cmbox_WinnerMode
                    .DataSource = Параметры.ds.Tables("Сп_Особенности")
                    .DisplayMember = "НаименованиеОсобенностей"
                    .ValueMember = "КодОсобенностей"
                    .SelectedIndex = 0
                End With
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Ошибки")
            Finally
                con.Close()
            End Try
        End Using
    End Sub 'm_ВзятьОсобенности

    Private Sub cmbox_Org_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmbox_Org.Validating
        ' A typed organization that is not yet in the list is added as an item. This lets it be
        ' chosen again. Empty text is ignored.
        If sender.Text.ToString <> "" Then
            Dim uniq_Org = cmbox_Org.Items.Cast(Of Object).Select(Function(it) it).Distinct.ToList
            If uniq_Org.Contains(sender.Text.ToString) = False Then
                cmbox_Org.Items.Add(sender.Text.ToString)
            End If
        End If
    End Sub
End Class
