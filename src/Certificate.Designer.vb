Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Certificate
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.brwsr = New System.Windows.Forms.WebBrowser()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'brwsr
        '
        Me.brwsr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.brwsr.Location = New System.Drawing.Point(0, 0)
        Me.brwsr.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.brwsr.MinimumSize = New System.Drawing.Size(26, 25)
        Me.brwsr.Name = "brwsr"
        Me.brwsr.Size = New System.Drawing.Size(780, 1162)
        Me.brwsr.TabIndex = 0
        '
        'Certificate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(780, 1162)
        Me.Controls.Add(Me.brwsr)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "Certificate"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Certificate"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents brwsr As WebBrowser
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
End Class
