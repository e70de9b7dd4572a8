''' <summary>
''' Lists the .mdb and .dat files of Загрузка in the order Импорт enumerates them, so that Импорт
''' can mark each item by its index, and starts the import.
''' </summary>
Public Class frmИмпорт
    Private Sub frmИмпорт_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim folder As String = Application.StartupPath + "\Загрузка"
        If Not IO.Directory.Exists(folder) Then Exit Sub
        For Each file As String In IO.Directory.EnumerateFiles(folder)
            If file.EndsWith(".mdb") Or file.EndsWith(".dat") Then lstbox_Files.Items.Add(file)
        Next
    End Sub

    Private Sub btn_Импорт_Click(sender As Object, e As EventArgs) Handles btn_Импорт.Click
        Импорт(Me, Параметры.codeSub, Параметры.codeLes, lstbox_Files)
    End Sub
End Class
