<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Admin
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
        Me.grpLicense = New System.Windows.Forms.GroupBox()
        Me.lblLicense = New System.Windows.Forms.Label()
        Me.btnCreateLicense = New System.Windows.Forms.Button()
        Me.grpInstallation = New System.Windows.Forms.GroupBox()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.lblOrganization = New System.Windows.Forms.Label()
        Me.txtOrganization = New System.Windows.Forms.TextBox()
        Me.btnSaveInstallation = New System.Windows.Forms.Button()
        Me.grpOrder = New System.Windows.Forms.GroupBox()
        Me.lblQuantity = New System.Windows.Forms.Label()
        Me.numQuantity = New System.Windows.Forms.NumericUpDown()
        Me.btnOrder = New System.Windows.Forms.Button()
        Me.lblOrderFile = New System.Windows.Forms.Label()
        Me.grpRedeem = New System.Windows.Forms.GroupBox()
        Me.txtKeysFile = New System.Windows.Forms.TextBox()
        Me.btnBrowseKeys = New System.Windows.Forms.Button()
        Me.btnRedeem = New System.Windows.Forms.Button()
        Me.grpCertificates = New System.Windows.Forms.GroupBox()
        Me.lstApplicants = New System.Windows.Forms.ListBox()
        Me.btnCertificate = New System.Windows.Forms.Button()
        Me.dlgOpenKeys = New System.Windows.Forms.OpenFileDialog()
        Me.grpLicense.SuspendLayout()
        Me.grpInstallation.SuspendLayout()
        Me.grpOrder.SuspendLayout()
        CType(Me.numQuantity, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRedeem.SuspendLayout()
        Me.grpCertificates.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLicense
        '
        Me.grpLicense.Controls.Add(Me.lblLicense)
        Me.grpLicense.Controls.Add(Me.btnCreateLicense)
        Me.grpLicense.Location = New System.Drawing.Point(12, 12)
        Me.grpLicense.Name = "grpLicense"
        Me.grpLicense.Size = New System.Drawing.Size(360, 180)
        Me.grpLicense.TabIndex = 0
        Me.grpLicense.TabStop = False
        Me.grpLicense.Text = "License"
        '
        'lblLicense
        '
        Me.lblLicense.Location = New System.Drawing.Point(10, 22)
        Me.lblLicense.Name = "lblLicense"
        Me.lblLicense.Size = New System.Drawing.Size(340, 110)
        Me.lblLicense.TabIndex = 0
        '
        'btnCreateLicense
        '
        Me.btnCreateLicense.Location = New System.Drawing.Point(10, 140)
        Me.btnCreateLicense.Name = "btnCreateLicense"
        Me.btnCreateLicense.Size = New System.Drawing.Size(180, 28)
        Me.btnCreateLicense.TabIndex = 1
        Me.btnCreateLicense.Text = "Create license file"
        Me.btnCreateLicense.UseVisualStyleBackColor = True
        '
        'grpInstallation
        '
        Me.grpInstallation.Controls.Add(Me.lblLocation)
        Me.grpInstallation.Controls.Add(Me.txtLocation)
        Me.grpInstallation.Controls.Add(Me.lblOrganization)
        Me.grpInstallation.Controls.Add(Me.txtOrganization)
        Me.grpInstallation.Controls.Add(Me.btnSaveInstallation)
        Me.grpInstallation.Location = New System.Drawing.Point(384, 12)
        Me.grpInstallation.Name = "grpInstallation"
        Me.grpInstallation.Size = New System.Drawing.Size(360, 180)
        Me.grpInstallation.TabIndex = 1
        Me.grpInstallation.TabStop = False
        Me.grpInstallation.Text = "Installation"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(10, 30)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.TabIndex = 0
        Me.lblLocation.Text = "Location"
        '
        'txtLocation
        '
        Me.txtLocation.Location = New System.Drawing.Point(110, 27)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(240, 20)
        Me.txtLocation.TabIndex = 1
        '
        'lblOrganization
        '
        Me.lblOrganization.AutoSize = True
        Me.lblOrganization.Location = New System.Drawing.Point(10, 65)
        Me.lblOrganization.Name = "lblOrganization"
        Me.lblOrganization.TabIndex = 2
        Me.lblOrganization.Text = "Organization"
        '
        'txtOrganization
        '
        Me.txtOrganization.Location = New System.Drawing.Point(110, 62)
        Me.txtOrganization.Name = "txtOrganization"
        Me.txtOrganization.Size = New System.Drawing.Size(240, 20)
        Me.txtOrganization.TabIndex = 3
        '
        'btnSaveInstallation
        '
        Me.btnSaveInstallation.Location = New System.Drawing.Point(10, 140)
        Me.btnSaveInstallation.Name = "btnSaveInstallation"
        Me.btnSaveInstallation.Size = New System.Drawing.Size(180, 28)
        Me.btnSaveInstallation.TabIndex = 4
        Me.btnSaveInstallation.Text = "Save installation"
        Me.btnSaveInstallation.UseVisualStyleBackColor = True
        '
        'grpOrder
        '
        Me.grpOrder.Controls.Add(Me.lblQuantity)
        Me.grpOrder.Controls.Add(Me.numQuantity)
        Me.grpOrder.Controls.Add(Me.btnOrder)
        Me.grpOrder.Controls.Add(Me.lblOrderFile)
        Me.grpOrder.Location = New System.Drawing.Point(12, 204)
        Me.grpOrder.Name = "grpOrder"
        Me.grpOrder.Size = New System.Drawing.Size(360, 130)
        Me.grpOrder.TabIndex = 2
        Me.grpOrder.TabStop = False
        Me.grpOrder.Text = "Order credits"
        '
        'lblQuantity
        '
        Me.lblQuantity.AutoSize = True
        Me.lblQuantity.Location = New System.Drawing.Point(10, 30)
        Me.lblQuantity.Name = "lblQuantity"
        Me.lblQuantity.TabIndex = 0
        Me.lblQuantity.Text = "Quantity"
        '
        'numQuantity
        '
        Me.numQuantity.Location = New System.Drawing.Point(110, 27)
        Me.numQuantity.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.numQuantity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numQuantity.Name = "numQuantity"
        Me.numQuantity.Size = New System.Drawing.Size(80, 20)
        Me.numQuantity.TabIndex = 1
        Me.numQuantity.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'btnOrder
        '
        Me.btnOrder.Location = New System.Drawing.Point(200, 24)
        Me.btnOrder.Name = "btnOrder"
        Me.btnOrder.Size = New System.Drawing.Size(150, 28)
        Me.btnOrder.TabIndex = 2
        Me.btnOrder.Text = "Create order file"
        Me.btnOrder.UseVisualStyleBackColor = True
        '
        'lblOrderFile
        '
        Me.lblOrderFile.Location = New System.Drawing.Point(10, 62)
        Me.lblOrderFile.Name = "lblOrderFile"
        Me.lblOrderFile.Size = New System.Drawing.Size(340, 60)
        Me.lblOrderFile.TabIndex = 3
        '
        'grpRedeem
        '
        Me.grpRedeem.Controls.Add(Me.txtKeysFile)
        Me.grpRedeem.Controls.Add(Me.btnBrowseKeys)
        Me.grpRedeem.Controls.Add(Me.btnRedeem)
        Me.grpRedeem.Location = New System.Drawing.Point(384, 204)
        Me.grpRedeem.Name = "grpRedeem"
        Me.grpRedeem.Size = New System.Drawing.Size(360, 130)
        Me.grpRedeem.TabIndex = 3
        Me.grpRedeem.TabStop = False
        Me.grpRedeem.Text = "Redeem credits (keys file .pdk)"
        '
        'txtKeysFile
        '
        Me.txtKeysFile.Location = New System.Drawing.Point(10, 27)
        Me.txtKeysFile.Name = "txtKeysFile"
        Me.txtKeysFile.Size = New System.Drawing.Size(250, 20)
        Me.txtKeysFile.TabIndex = 0
        '
        'btnBrowseKeys
        '
        Me.btnBrowseKeys.Location = New System.Drawing.Point(270, 24)
        Me.btnBrowseKeys.Name = "btnBrowseKeys"
        Me.btnBrowseKeys.Size = New System.Drawing.Size(80, 28)
        Me.btnBrowseKeys.TabIndex = 1
        Me.btnBrowseKeys.Text = "Browse..."
        Me.btnBrowseKeys.UseVisualStyleBackColor = True
        '
        'btnRedeem
        '
        Me.btnRedeem.Location = New System.Drawing.Point(10, 62)
        Me.btnRedeem.Name = "btnRedeem"
        Me.btnRedeem.Size = New System.Drawing.Size(180, 28)
        Me.btnRedeem.TabIndex = 2
        Me.btnRedeem.Text = "Redeem credits"
        Me.btnRedeem.UseVisualStyleBackColor = True
        '
        'grpCertificates
        '
        Me.grpCertificates.Controls.Add(Me.lstApplicants)
        Me.grpCertificates.Controls.Add(Me.btnCertificate)
        Me.grpCertificates.Location = New System.Drawing.Point(12, 346)
        Me.grpCertificates.Name = "grpCertificates"
        Me.grpCertificates.Size = New System.Drawing.Size(732, 220)
        Me.grpCertificates.TabIndex = 4
        Me.grpCertificates.TabStop = False
        Me.grpCertificates.Text = "Certificates of the applicants who finished the test"
        '
        'lstApplicants
        '
        Me.lstApplicants.Location = New System.Drawing.Point(10, 22)
        Me.lstApplicants.Name = "lstApplicants"
        Me.lstApplicants.Size = New System.Drawing.Size(520, 186)
        Me.lstApplicants.TabIndex = 0
        '
        'btnCertificate
        '
        Me.btnCertificate.Location = New System.Drawing.Point(540, 22)
        Me.btnCertificate.Name = "btnCertificate"
        Me.btnCertificate.Size = New System.Drawing.Size(180, 28)
        Me.btnCertificate.TabIndex = 1
        Me.btnCertificate.Text = "Certificate"
        Me.btnCertificate.UseVisualStyleBackColor = True
        '
        'dlgOpenKeys
        '
        Me.dlgOpenKeys.Filter = "Lorvera keys file (*.pdk)|*.pdk"
        '
        'Admin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(756, 578)
        Me.Controls.Add(Me.grpLicense)
        Me.Controls.Add(Me.grpInstallation)
        Me.Controls.Add(Me.grpOrder)
        Me.Controls.Add(Me.grpRedeem)
        Me.Controls.Add(Me.grpCertificates)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Admin"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lorvera - Administrator"
        Me.grpLicense.ResumeLayout(False)
        Me.grpInstallation.ResumeLayout(False)
        Me.grpInstallation.PerformLayout()
        Me.grpOrder.ResumeLayout(False)
        Me.grpOrder.PerformLayout()
        CType(Me.numQuantity, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRedeem.ResumeLayout(False)
        Me.grpRedeem.PerformLayout()
        Me.grpCertificates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpLicense As GroupBox
    Friend WithEvents lblLicense As Label
    Friend WithEvents btnCreateLicense As Button
    Friend WithEvents grpInstallation As GroupBox
    Friend WithEvents lblLocation As Label
    Friend WithEvents txtLocation As TextBox
    Friend WithEvents lblOrganization As Label
    Friend WithEvents txtOrganization As TextBox
    Friend WithEvents btnSaveInstallation As Button
    Friend WithEvents grpOrder As GroupBox
    Friend WithEvents lblQuantity As Label
    Friend WithEvents numQuantity As NumericUpDown
    Friend WithEvents btnOrder As Button
    Friend WithEvents lblOrderFile As Label
    Friend WithEvents grpRedeem As GroupBox
    Friend WithEvents txtKeysFile As TextBox
    Friend WithEvents btnBrowseKeys As Button
    Friend WithEvents btnRedeem As Button
    Friend WithEvents grpCertificates As GroupBox
    Friend WithEvents lstApplicants As ListBox
    Friend WithEvents btnCertificate As Button
    Friend WithEvents dlgOpenKeys As OpenFileDialog
End Class
