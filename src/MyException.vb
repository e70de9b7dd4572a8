''' <summary>
''' Exception type built with no message, or passing one to Exception.
''' </summary>
Public Class MyException
    Inherits Exception
    Public Sub New()
    End Sub
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class
