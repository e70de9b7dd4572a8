<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmВводАукцион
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

  ' Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
  ' Для ее изменения используйте конструктор форм Windows Form.  
  ' Не изменяйте ее в редакторе исходного кода.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmВводАукцион))
    Me.TableLayoutPanel_0_Главная = New System.Windows.Forms.TableLayoutPanel()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.txtbox_Auk = New System.Windows.Forms.TextBox()
    Me.datepicker_Auk = New System.Windows.Forms.DateTimePicker()
    Me.btn_Save = New System.Windows.Forms.Button()
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
    Me.lblCaption = New System.Windows.Forms.Label()
    Me.btnClose = New System.Windows.Forms.Button()
    Me.TableLayoutPanel_0_Главная.SuspendLayout()
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel_0_Главная
    '
    Me.TableLayoutPanel_0_Главная.ColumnCount = 5
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 132.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel_0_Главная.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 122.0!))
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label1, 1, 2)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.Label2, 1, 4)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.txtbox_Auk, 3, 2)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.datepicker_Auk, 3, 4)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.btn_Save, 4, 4)
    Me.TableLayoutPanel_0_Главная.Controls.Add(Me.TableLayoutPanel1, 0, 0)
    Me.TableLayoutPanel_0_Главная.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel_0_Главная.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel_0_Главная.Name = "TableLayoutPanel_0_Главная"
    Me.TableLayoutPanel_0_Главная.RowCount = 6
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 15.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 7.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
    Me.TableLayoutPanel_0_Главная.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
    Me.TableLayoutPanel_0_Главная.Size = New System.Drawing.Size(560, 195)
    Me.TableLayoutPanel_0_Главная.TabIndex = 1
    '
    'Label1
    '
    Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.Label1.AutoSize = True
    Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label1.Location = New System.Drawing.Point(26, 60)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(126, 40)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Номер аукциона"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label2
    '
    Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.Label2.AutoSize = True
    Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.Label2.Location = New System.Drawing.Point(26, 107)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(126, 40)
    Me.Label2.TabIndex = 0
    Me.Label2.Text = "Дата аукциона"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'txtbox_Auk
    '
    Me.txtbox_Auk.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtbox_Auk.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.txtbox_Auk.Location = New System.Drawing.Point(166, 68)
    Me.txtbox_Auk.Name = "txtbox_Auk"
    Me.txtbox_Auk.Size = New System.Drawing.Size(269, 23)
    Me.txtbox_Auk.TabIndex = 1
    '
    'datepicker_Auk
    '
    Me.datepicker_Auk.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.datepicker_Auk.CalendarFont = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.datepicker_Auk.Font = New System.Drawing.Font("Trebuchet MS", 9.75!)
    Me.datepicker_Auk.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.datepicker_Auk.Location = New System.Drawing.Point(166, 115)
    Me.datepicker_Auk.MaxDate = New Date(2030, 12, 31, 0, 0, 0, 0)
    Me.datepicker_Auk.MinDate = New Date(1990, 1, 1, 0, 0, 0, 0)
    Me.datepicker_Auk.Name = "datepicker_Auk"
    Me.datepicker_Auk.Size = New System.Drawing.Size(269, 23)
    Me.datepicker_Auk.TabIndex = 2
    '
    'btn_Save
    '
    Me.btn_Save.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.btn_Save.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
    Me.btn_Save.ForeColor = System.Drawing.Color.Maroon
    Me.btn_Save.Location = New System.Drawing.Point(443, 112)
    Me.btn_Save.Margin = New System.Windows.Forms.Padding(5)
    Me.btn_Save.Name = "btn_Save"
    Me.btn_Save.Size = New System.Drawing.Size(112, 30)
    Me.btn_Save.TabIndex = 3
    Me.btn_Save.Text = "Сохранить"
    Me.btn_Save.UseVisualStyleBackColor = True
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Gray
    Me.TableLayoutPanel1.ColumnCount = 3
    Me.TableLayoutPanel_0_Главная.SetColumnSpan(Me.TableLayoutPanel1, 5)
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.lblCaption, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 0)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 1
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(560, 45)
    Me.TableLayoutPanel1.TabIndex = 5
    '
    'lblCaption
    '
    Me.lblCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.lblCaption.AutoSize = True
    Me.lblCaption.BackColor = System.Drawing.Color.Gray
    Me.TableLayoutPanel1.SetColumnSpan(Me.lblCaption, 2)
    Me.lblCaption.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.lblCaption.ForeColor = System.Drawing.SystemColors.ControlLightLight
    Me.lblCaption.Location = New System.Drawing.Point(7, 0)
    Me.lblCaption.Margin = New System.Windows.Forms.Padding(7, 0, 0, 0)
    Me.lblCaption.Name = "lblCaption"
    Me.lblCaption.Size = New System.Drawing.Size(429, 45)
    Me.lblCaption.TabIndex = 4
    Me.lblCaption.Text = "13 ОИП: Редактирование аукциона"
    Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btnClose
    '
    Me.btnClose.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
    Me.btnClose.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Bold)
    Me.btnClose.ForeColor = System.Drawing.Color.Black
    Me.btnClose.Location = New System.Drawing.Point(441, 5)
    Me.btnClose.Margin = New System.Windows.Forms.Padding(5)
    Me.btnClose.Name = "btnClose"
    Me.btnClose.Size = New System.Drawing.Size(114, 35)
    Me.btnClose.TabIndex = 3
    Me.btnClose.Text = "Закрыть"
    Me.btnClose.UseVisualStyleBackColor = True
    '
    'frmВводАукцион
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(560, 195)
    Me.Controls.Add(Me.TableLayoutPanel_0_Главная)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmВводАукцион"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "13 ОИП: Ввод и редактирование аукционов"
    Me.TableLayoutPanel_0_Главная.ResumeLayout(False)
    Me.TableLayoutPanel_0_Главная.PerformLayout()
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.TableLayoutPanel1.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents TableLayoutPanel_0_Главная As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents txtbox_Auk As System.Windows.Forms.TextBox
  Friend WithEvents datepicker_Auk As System.Windows.Forms.DateTimePicker
  Friend WithEvents btn_Save As System.Windows.Forms.Button
  Friend WithEvents btnClose As System.Windows.Forms.Button
  Friend WithEvents lblCaption As Label
  Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
