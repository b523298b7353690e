' Stand-in for Dotnetrix.Controls.TabControl (a third-party tab control that is not to be had here):
' a plain Windows Forms TabControl under the same name.
Namespace Global.Dotnetrix.Controls
    Public Class TabControl
        Inherits System.Windows.Forms.TabControl
    End Class
End Namespace
