<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmЛоты
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmЛоты))
        Me.TableLayoutPanel_0_Главная = New System.Windows.Forms.TableLayoutPanel()
        Me.dtGrid = New System.Windows.Forms.DataGridView()
        Me.Panel_0 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel_0 = New System.Windows.Forms.TableLayoutPanel()
        Me.lbl_Лесничество = New System.Windows.Forms.Label()
        Me.txtbox_ДатаАукциона = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtbox_НомерАукциона = New System.Windows.Forms.TextBox()
        Me.Panel_2_ИнфоОСтроках = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bdNavigator = New System.Windows.Forms.BindingNavigator(Me.components)
        Me.BindingNavigatorCountItem = New System.Windows.Forms.ToolStripLabel()
        Me.lblЛесничество = New System.Windows.Forms.ToolStripLabel()
        Me.cmb_Лесничество = New System.Windows.Forms.ToolStripComboBox()
        Me.BindingNavigatorSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.BindingNavigatorPositionItem = New System.Windows.Forms.ToolStripTextBox()
        Me.BindingNavigatorSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_AddLot = New System.Windows.Forms.ToolStripButton()
        Me.BindingNavigatorSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btn_СброситьФильтры = New System.Windows.Forms.ToolStripButton()
        Me.lbl_Explation = New System.Windows.Forms.ToolStripLabel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.lbl_Аукцион = New System.Windows.Forms.Label()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TableLayoutPanel_0_Главная.SuspendLayout()
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_0.SuspendLayout()
        Me.TableLayoutPanel_0.SuspendLayout()
        Me.Panel_2_ИнфоОСтроках.SuspendLayout()
        CType(Me.bdNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.bdNavigator.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel_0_Главная
        '
        Me.TableLayoutPanel_0_Главная.ColumnCount = 3
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.dtGrid, 1, 4)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Panel_0, 1, 2)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Panel_2_ИнфоОСтроках, 1, 3)
        Me.TableLayoutPanel_0_Главная.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel_0_Главная.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_0_Главная.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_0_Главная.Name = "TableLayoutPanel_0_Главная"
        Me.TableLayoutPanel_0_Главная.RowCount = 6
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 1.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.TableLayoutPanel_0_Главная.Size = New System.Drawing.Size(1204, 673)
        Me.TableLayoutPanel_0_Главная.TabIndex = 1
        '
        'dtGrid
        '
        Me.dtGrid.AllowUserToAddRows = False
        Me.dtGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.dtGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders
        Me.dtGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.dtGrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.dtGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.Transparent
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Maroon
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtGrid.DefaultCellStyle = DataGridViewCellStyle7
        Me.dtGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtGrid.EnableHeadersVisualStyles = False
        Me.dtGrid.Location = New System.Drawing.Point(26, 107)
        Me.dtGrid.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.dtGrid.MultiSelect = False
        Me.dtGrid.Name = "dtGrid"
        Me.dtGrid.ReadOnly = True
        Me.dtGrid.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.PowderBlue
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.Desktop
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dtGrid.RowHeadersWidth = 22
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.SlateGray
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtGrid.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.dtGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtGrid.Size = New System.Drawing.Size(1152, 518)
        Me.dtGrid.TabIndex = 2
        '
        'Panel_0
        '
        Me.Panel_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_0.Controls.Add(Me.TableLayoutPanel_0)
        Me.Panel_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_0.Location = New System.Drawing.Point(26, 71)
        Me.Panel_0.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.Panel_0.Name = "Panel_0"
        Me.Panel_0.Size = New System.Drawing.Size(1152, 1)
        Me.Panel_0.TabIndex = 0
        '
        'TableLayoutPanel_0
        '
        Me.TableLayoutPanel_0.ColumnCount = 7
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 138.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 235.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 121.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 133.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 185.0!))
        Me.TableLayoutPanel_0.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_0.Controls.Add(Me.lbl_Лесничество, 2, 0)
        Me.TableLayoutPanel_0.Controls.Add(Me.txtbox_ДатаАукциона, 3, 0)
        Me.TableLayoutPanel_0.Controls.Add(Me.Label3, 4, 0)
        Me.TableLayoutPanel_0.Controls.Add(Me.txtbox_НомерАукциона, 5, 0)
        Me.TableLayoutPanel_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_0.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_0.Name = "TableLayoutPanel_0"
        Me.TableLayoutPanel_0.RowCount = 1
        Me.TableLayoutPanel_0.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_0.Size = New System.Drawing.Size(1150, 0)
        Me.TableLayoutPanel_0.TabIndex = 0
        Me.TableLayoutPanel_0.Visible = False
        '
        'lbl_Лесничество
        '
        Me.lbl_Лесничество.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Лесничество.AutoSize = True
        Me.lbl_Лесничество.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Лесничество.ForeColor = System.Drawing.Color.Black
        Me.lbl_Лесничество.Location = New System.Drawing.Point(389, 3)
        Me.lbl_Лесничество.Margin = New System.Windows.Forms.Padding(3)
        Me.lbl_Лесничество.Name = "lbl_Лесничество"
        Me.lbl_Лесничество.Size = New System.Drawing.Size(102, 1)
        Me.lbl_Лесничество.TabIndex = 5
        Me.lbl_Лесничество.Text = "Дата аукциона"
        Me.lbl_Лесничество.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_ДатаАукциона
        '
        Me.txtbox_ДатаАукциона.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_ДатаАукциона.Enabled = False
        Me.txtbox_ДатаАукциона.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtbox_ДатаАукциона.Location = New System.Drawing.Point(497, 3)
        Me.txtbox_ДатаАукциона.Name = "txtbox_ДатаАукциона"
        Me.txtbox_ДатаАукциона.ReadOnly = True
        Me.txtbox_ДатаАукциона.Size = New System.Drawing.Size(82, 22)
        Me.txtbox_ДатаАукциона.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(600, 3)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 1)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Номер аукциона"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtbox_НомерАукциона
        '
        Me.txtbox_НомерАукциона.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbox_НомерАукциона.Enabled = False
        Me.txtbox_НомерАукциона.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.txtbox_НомерАукциона.Location = New System.Drawing.Point(718, 3)
        Me.txtbox_НомерАукциона.Name = "txtbox_НомерАукциона"
        Me.txtbox_НомерАукциона.ReadOnly = True
        Me.txtbox_НомерАукциона.Size = New System.Drawing.Size(179, 22)
        Me.txtbox_НомерАукциона.TabIndex = 6
        '
        'Panel_2_ИнфоОСтроках
        '
        Me.Panel_2_ИнфоОСтроках.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel_2_ИнфоОСтроках.Controls.Add(Me.Label1)
        Me.Panel_2_ИнфоОСтроках.Controls.Add(Me.bdNavigator)
        Me.Panel_2_ИнфоОСтроках.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_2_ИнфоОСтроках.Location = New System.Drawing.Point(26, 75)
        Me.Panel_2_ИнфоОСтроках.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel_2_ИнфоОСтроках.Name = "Panel_2_ИнфоОСтроках"
        Me.Panel_2_ИнфоОСтроках.Size = New System.Drawing.Size(1152, 32)
        Me.Panel_2_ИнфоОСтроках.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(559, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(330, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Чтобы редактировать лот, просто дважды щелкните по записи"
        '
        'bdNavigator
        '
        Me.bdNavigator.AddNewItem = Nothing
        Me.bdNavigator.CountItem = Me.BindingNavigatorCountItem
        Me.bdNavigator.DeleteItem = Nothing
        Me.bdNavigator.Dock = System.Windows.Forms.DockStyle.None
        Me.bdNavigator.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblЛесничество, Me.cmb_Лесничество, Me.BindingNavigatorSeparator, Me.BindingNavigatorPositionItem, Me.BindingNavigatorCountItem, Me.BindingNavigatorSeparator1, Me.btn_AddLot, Me.BindingNavigatorSeparator2, Me.btn_СброситьФильтры, Me.lbl_Explation})
        Me.bdNavigator.Location = New System.Drawing.Point(6, 2)
        Me.bdNavigator.MoveFirstItem = Nothing
        Me.bdNavigator.MoveLastItem = Nothing
        Me.bdNavigator.MoveNextItem = Nothing
        Me.bdNavigator.MovePreviousItem = Nothing
        Me.bdNavigator.Name = "bdNavigator"
        Me.bdNavigator.PositionItem = Me.BindingNavigatorPositionItem
        Me.bdNavigator.Size = New System.Drawing.Size(550, 25)
        Me.bdNavigator.TabIndex = 9
        Me.bdNavigator.Text = "BindingNavigator1"
        '
        'BindingNavigatorCountItem
        '
        Me.BindingNavigatorCountItem.Name = "BindingNavigatorCountItem"
        Me.BindingNavigatorCountItem.Size = New System.Drawing.Size(43, 22)
        Me.BindingNavigatorCountItem.Text = "для {0}"
        Me.BindingNavigatorCountItem.ToolTipText = "Общее число элементов"
        '
        'lblЛесничество
        '
        Me.lblЛесничество.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblЛесничество.Name = "lblЛесничество"
        Me.lblЛесничество.Size = New System.Drawing.Size(90, 22)
        Me.lblЛесничество.Text = "Лесничество:"
        '
        'cmb_Лесничество
        '
        Me.cmb_Лесничество.AutoSize = False
        Me.cmb_Лесничество.Name = "cmb_Лесничество"
        Me.cmb_Лесничество.Size = New System.Drawing.Size(230, 23)
        '
        'BindingNavigatorSeparator
        '
        Me.BindingNavigatorSeparator.Name = "BindingNavigatorSeparator"
        Me.BindingNavigatorSeparator.Size = New System.Drawing.Size(6, 25)
        '
        'BindingNavigatorPositionItem
        '
        Me.BindingNavigatorPositionItem.AccessibleName = "Положение"
        Me.BindingNavigatorPositionItem.AutoSize = False
        Me.BindingNavigatorPositionItem.Name = "BindingNavigatorPositionItem"
        Me.BindingNavigatorPositionItem.Size = New System.Drawing.Size(50, 23)
        Me.BindingNavigatorPositionItem.Text = "0"
        Me.BindingNavigatorPositionItem.ToolTipText = "Текущее положение"
        '
        'BindingNavigatorSeparator1
        '
        Me.BindingNavigatorSeparator1.Name = "BindingNavigatorSeparator1"
        Me.BindingNavigatorSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btn_AddLot
        '
        Me.btn_AddLot.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btn_AddLot.ForeColor = System.Drawing.Color.Maroon
        Me.btn_AddLot.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btn_AddLot.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.btn_AddLot.Name = "btn_AddLot"
        Me.btn_AddLot.Size = New System.Drawing.Size(103, 22)
        Me.btn_AddLot.Text = "Добавить лот"
        Me.btn_AddLot.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.btn_AddLot.ToolTipText = "Нажмить на ""Добавить лот"", чтобы добавить лот"
        '
        'BindingNavigatorSeparator2
        '
        Me.BindingNavigatorSeparator2.Name = "BindingNavigatorSeparator2"
        Me.BindingNavigatorSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btn_СброситьФильтры
        '
        Me.btn_СброситьФильтры.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btn_СброситьФильтры.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btn_СброситьФильтры.ForeColor = System.Drawing.Color.DarkBlue
        Me.btn_СброситьФильтры.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btn_СброситьФильтры.Name = "btn_СброситьФильтры"
        Me.btn_СброситьФильтры.Size = New System.Drawing.Size(121, 22)
        Me.btn_СброситьФильтры.Text = "Сбросить фильтры"
        Me.btn_СброситьФильтры.Visible = False
        '
        'lbl_Explation
        '
        Me.lbl_Explation.ActiveLinkColor = System.Drawing.Color.Brown
        Me.lbl_Explation.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Explation.ForeColor = System.Drawing.Color.DarkBlue
        Me.lbl_Explation.Name = "lbl_Explation"
        Me.lbl_Explation.Size = New System.Drawing.Size(0, 22)
        Me.lbl_Explation.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel4.ColumnCount = 5
        Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.TableLayoutPanel4, 3)
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 119.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.btn_Close, 3, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.lbl_Аукцион, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.lblCaption, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel4.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 2
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(1204, 60)
        Me.TableLayoutPanel4.TabIndex = 5
        '
        'btn_Close
        '
        Me.btn_Close.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btn_Close.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Bold)
        Me.btn_Close.ForeColor = System.Drawing.Color.Black
        Me.btn_Close.Location = New System.Drawing.Point(1068, 15)
        Me.btn_Close.Name = "btn_Close"
        Me.TableLayoutPanel4.SetRowSpan(Me.btn_Close, 2)
        Me.btn_Close.Size = New System.Drawing.Size(108, 29)
        Me.btn_Close.TabIndex = 4
        Me.btn_Close.Text = "Закрыть"
        Me.btn_Close.UseVisualStyleBackColor = True
        '
        'lbl_Аукцион
        '
        Me.lbl_Аукцион.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_Аукцион.AutoSize = True
        Me.lbl_Аукцион.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel4.SetColumnSpan(Me.lbl_Аукцион, 2)
        Me.lbl_Аукцион.Font = New System.Drawing.Font("Tahoma", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbl_Аукцион.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lbl_Аукцион.Location = New System.Drawing.Point(129, 30)
        Me.lbl_Аукцион.Margin = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.lbl_Аукцион.Name = "lbl_Аукцион"
        Me.lbl_Аукцион.Size = New System.Drawing.Size(931, 30)
        Me.lbl_Аукцион.TabIndex = 6
        Me.lbl_Аукцион.Text = "Аукцион: 12 (18.09.2018)"
        Me.lbl_Аукцион.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCaption
        '
        Me.lblCaption.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCaption.AutoSize = True
        Me.lblCaption.BackColor = System.Drawing.Color.Gray
        Me.TableLayoutPanel4.SetColumnSpan(Me.lblCaption, 2)
        Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblCaption.ForeColor = System.Drawing.SystemColors.ControlLightLight
        Me.lblCaption.Location = New System.Drawing.Point(129, 0)
        Me.lblCaption.Margin = New System.Windows.Forms.Padding(7, 0, 0, 0)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(931, 30)
        Me.lblCaption.TabIndex = 5
        Me.lblCaption.Text = "Лоты"
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmЛоты
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1204, 673)
        Me.Controls.Add(Me.TableLayoutPanel_0_Главная)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmЛоты"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmЛоты"
        Me.TableLayoutPanel_0_Главная.ResumeLayout(False)
        CType(Me.dtGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_0.ResumeLayout(False)
        Me.TableLayoutPanel_0.ResumeLayout(False)
        Me.TableLayoutPanel_0.PerformLayout()
        Me.Panel_2_ИнфоОСтроках.ResumeLayout(False)
        Me.Panel_2_ИнфоОСтроках.PerformLayout()
        CType(Me.bdNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.bdNavigator.ResumeLayout(False)
        Me.bdNavigator.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel_0_Главная As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents dtGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Panel_0 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel_0 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_2_ИнфоОСтроках As System.Windows.Forms.Panel
    Friend WithEvents bdNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btn_СброситьФильтры As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbl_Explation As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.Label
    Friend WithEvents txtbox_ДатаАукциона As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents btn_AddLot As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtbox_НомерАукциона As System.Windows.Forms.TextBox
    Friend WithEvents lblЛесничество As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmb_Лесничество As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lbl_Аукцион As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
