Partial Class frmВводЛлот
    Inherits System.Windows.Forms.Form

    Friend WithEvents TableLayoutPanel_0_Главная As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel_0 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel_0 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_Close As System.Windows.Forms.Button
    Friend WithEvents lbl_Лесничество As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtbox_NumLot As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents txtbox_Sqrl As System.Windows.Forms.TextBox
    Friend WithEvents cmbox_Org As System.Windows.Forms.ComboBox
    Friend WithEvents txtbox_Price11 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtbox_ДатаАукциона As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtbox_НомерАукциона As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Price12 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price13 As System.Windows.Forms.TextBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cmbox_WinnerMode As System.Windows.Forms.ComboBox
    Friend WithEvents Panel_2_ИнфоОСтроках As System.Windows.Forms.Panel
    Friend WithEvents bdNavigator As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cmbox_ВидПользования As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents lbl_Explation As System.Windows.Forms.ToolStripLabel
    Friend WithEvents dtGrid As System.Windows.Forms.DataGridView
    Friend WithEvents checkbox_Empty As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbox_Ed As System.Windows.Forms.ComboBox
    Friend WithEvents cmbox_Лесничество As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Аукцион As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Price21 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price22 As System.Windows.Forms.TextBox
    Friend WithEvents txtbox_Price23 As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtbox_Z As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Chbx_replay As System.Windows.Forms.CheckBox

End Class
