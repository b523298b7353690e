' Stand-in for the WebBrowser control of the certificate window: Mono's WebBrowser throws
' NotImplementedException in ShowPrintDialog, and there is no printer here. It keeps the address it
' is given and, as it shows nothing, reports the document loaded at once; its print step does
' nothing, so that the certificate window goes on to close.
Namespace Global.System.Windows.Forms
    Public Class WebBrowser
        Inherits Control

        Public Event DocumentCompleted As WebBrowserDocumentCompletedEventHandler

        Private uriUrl As Uri

        Public Property Url As Uri
            Get
                Return uriUrl
            End Get
            Set(value As Uri)
                uriUrl = value
                RaiseEvent DocumentCompleted(Me, New WebBrowserDocumentCompletedEventArgs(value))
            End Set
        End Property

        Public Sub ShowPrintDialog()
        End Sub
    End Class
End Namespace
