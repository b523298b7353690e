' Stand-in for the WebBrowser control of the certificate window: Mono's WebBrowser throws
' NotImplementedException in ShowPrintDialog, and there is no printer here. It keeps the address it
' is given and its print step does nothing, so that the certificate window goes on to close.
Namespace Global.System.Windows.Forms
    Public Class WebBrowser
        Inherits Control

        Public Property Url As Uri

        Public Sub ShowPrintDialog()
        End Sub
    End Class
End Namespace
