<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmИмпорт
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbl_Файлы = New System.Windows.Forms.Label()
        Me.lstbox_Files = New System.Windows.Forms.ListBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.btn_Импорт = New System.Windows.Forms.Button()
        Me.btn_Close = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lbl_Файлы
        '
        Me.lbl_Файлы.AutoSize = True
        Me.lbl_Файлы.Location = New System.Drawing.Point(12, 9)
        Me.lbl_Файлы.Name = "lbl_Файлы"
        Me.lbl_Файлы.Text = "Файлы в папке Загрузка:"
        '
        'lstbox_Files
        '
        Me.lstbox_Files.Location = New System.Drawing.Point(12, 28)
        Me.lstbox_Files.Name = "lstbox_Files"
        Me.lstbox_Files.Size = New System.Drawing.Size(560, 212)
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(12, 250)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(560, 20)
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(12, 276)
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(560, 20)
        '
        'btn_Импорт
        '
        Me.btn_Импорт.Location = New System.Drawing.Point(356, 306)
        Me.btn_Импорт.Name = "btn_Импорт"
        Me.btn_Импорт.Size = New System.Drawing.Size(105, 28)
        Me.btn_Импорт.Text = "Импорт"
        '
        'btn_Close
        '
        Me.btn_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Close.Location = New System.Drawing.Point(467, 306)
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.Size = New System.Drawing.Size(105, 28)
        Me.btn_Close.Text = "Закрыть"
        '
        'frmИмпорт
        '
        Me.CancelButton = Me.btn_Close
        Me.ClientSize = New System.Drawing.Size(584, 346)
        Me.Controls.Add(Me.lbl_Файлы)
        Me.Controls.Add(Me.lstbox_Files)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.ProgressBar2)
        Me.Controls.Add(Me.btn_Импорт)
        Me.Controls.Add(Me.btn_Close)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmИмпорт"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Импорт"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_Файлы As System.Windows.Forms.Label
    Friend WithEvents lstbox_Files As System.Windows.Forms.ListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents btn_Импорт As System.Windows.Forms.Button
    Friend WithEvents btn_Close As System.Windows.Forms.Button
End Class
