''' <summary>
''' Holds one shared frmАукционы reference, initially Nothing, reachable without creating an
''' instance.
''' </summary>
Public Class GlobalVariables
    Public Shared frmAuk_ As frmАукционы = Nothing
End Class
