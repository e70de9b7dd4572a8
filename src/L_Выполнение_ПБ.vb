''' <summary>
''' Declares a class with no members, fields or behaviour here.
''' </summary>
Class L_Выполнение_ПБ
End Class
