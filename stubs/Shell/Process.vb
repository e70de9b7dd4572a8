' STAND-IN: not the desktop shell's Process.Start. Mono's shell-execute does not hand a folder or a
' text file on to an opener here, so off Windows the program's Process.Start(path) runs the opener
' named xdg-open on the PATH (stubs/Shell/xdg-open, which records what it was asked to open).

''' <summary>Hands a file or folder to the opener, as Windows hands it to the shell.</summary>
Public Class Process
    Public Shared Function Start(fileName As String) As Diagnostics.Process
        Dim opener As Diagnostics.Process = Diagnostics.Process.Start(New ProcessStartInfo("xdg-open", """" & fileName.Replace("\", "/") & """") With {.UseShellExecute = False})
        opener.WaitForExit()
        Return opener
    End Function
End Class
