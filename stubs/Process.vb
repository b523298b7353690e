' Stand-in for opening a document with the desktop's program (Process.Start of a file name, which
' Windows hands to the program registered for the file). Mono 6.8 never reaches xdg-open there for a
' file that is not executable, and throws "Access denied"; this hands the file to xdg-open itself.
' Declared in the program's root namespace, so that Process.Start in the program's code finds it.
Namespace Global.Lorvera
    Public Class Process
        Public Shared Function Start(ByVal strFileName As String) As System.Diagnostics.Process
            Return System.Diagnostics.Process.Start(New System.Diagnostics.ProcessStartInfo("xdg-open", """" & strFileName.Replace("\", "/") & """") With {.UseShellExecute = False})
        End Function
    End Class
End Namespace
