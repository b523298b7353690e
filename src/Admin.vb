Imports Lorvera.LicenseHelper
Imports System.Data.OleDb

Public Class Admin
    ''' <summary>
    ''' Holds the connection string that LoadFinishedApplicants fills and btnCertificate_Click
    ''' passes to Certificate. It stays empty until the form has loaded.
    ''' </summary>
    Private g_strConnString As String = String.Empty

    Private Sub Admin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowLicense()
        LoadFinishedApplicants()
    End Sub

    Private Sub ShowLicense()
        ' Every value shown comes from the license helper. When there is no license, the two text
        ' boxes keep whatever they already held.
        If LicenseExist() Then
            lblLicense.Text = "Serial: " & GetSerial() & vbCrLf &
                              "Organization: " & GetOrganization() & vbCrLf &
                              "Location: " & GetLocation() & vbCrLf &
                              "License number: " & GetLicenseNumber() & vbCrLf &
                              "Credits left: " & GetNumberOfRemainingTests() & vbCrLf &
                              "Redeemed keys: " & GetNumberOfRedeemed()
            ' Filling the edit boxes lets Save Installation start from the stored values instead
            ' of blanks.
            txtLocation.Text = GetLocation()
            txtOrganization.Text = GetOrganization()
        Else
            lblLicense.Text = "There is no license file."
        End If
    End Sub

    Private Sub btnCreateLicense_Click(sender As Object, e As EventArgs) Handles btnCreateLicense.Click
        If GenerateNewLicense() Then
            MessageBox.Show("The license file was created.", "Lorvera")
        Else
            MessageBox.Show("The license file could not be created." & vbCrLf & "Please contact the license provider.", "Lorvera")
        End If
        ' Refreshes after success and after failure alike, so the label matches the file as it is
        ' now.
        ShowLicense()
    End Sub

    Private Sub btnSaveInstallation_Click(sender As Object, e As EventArgs) Handles btnSaveInstallation.Click
        If UpdateInstallation(txtLocation.Text, txtOrganization.Text) Then
            MessageBox.Show("The installation was saved.", "Lorvera")
        Else
            MessageBox.Show("The installation could not be saved." & vbCrLf & "Please contact the license provider.", "Lorvera")
        End If
        ShowLicense()
    End Sub

    Private Sub btnOrder_Click(sender As Object, e As EventArgs) Handles btnOrder.Click
        ' The numeric box value is converted to Integer. A returned Nothing is the only failure
        ' signal checked.
        Dim strOrderPath As String = GenerateLorveraOrder(CInt(numQuantity.Value))
        If strOrderPath Is Nothing Then
            lblOrderFile.Text = "The order could not be created."
        Else
            lblOrderFile.Text = "Order file: " & strOrderPath
        End If
        ' Shows the label text, so the dialog and the label always report the same outcome.
        MessageBox.Show(lblOrderFile.Text, "Lorvera")
    End Sub

    Private Sub btnBrowseKeys_Click(sender As Object, e As EventArgs) Handles btnBrowseKeys.Click
        If dlgOpenKeys.ShowDialog(Me) = DialogResult.OK Then
            txtKeysFile.Text = dlgOpenKeys.FileName
        End If
    End Sub

    Private Sub btnRedeem_Click(sender As Object, e As EventArgs) Handles btnRedeem.Click
        ' Only an empty path is stopped here; any other text, even spaces, goes on to
        ' RedeemNewCredits.
        If txtKeysFile.Text = "" Then
            MessageBox.Show("Please select the keys file.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Starts empty and is what the user sees when RedeemNewCredits returns False.
        Dim strMessage As String = ""
        Try
            If RedeemNewCredits(txtKeysFile.Text, strMessage) Then
                MessageBox.Show("The credits were redeemed.", "Lorvera")
            Else
                MessageBox.Show(strMessage, "Lorvera")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after success, failure or an exception, so the credits count shown stays current.
        ShowLicense()
    End Sub

    ''' <summary>
    ''' Lists the applicants who finished the test, the latest first.
    ''' </summary>
    Private Sub LoadFinishedApplicants()
        ' A Lorvera form is created only to read its connection string and is disposed straight
        ' away; the string is kept for the certificate.
        Using frmExam As New Lorvera
            g_strConnString = frmExam.ReturnOLEDBConnection()
        End Using
        Using objConn = New OleDbConnection(g_strConnString)
            Dim objComm As New OleDbCommand
            objComm.Connection = objConn
            ' Only applicants with an exam end time are listed.
            objComm.CommandText = "SELECT App_ID, App_FirstName, App_LastName, App_ExamEnd FROM tblApplicants WHERE App_ExamEnd IS NOT NULL ORDER BY App_ID DESC"
            objComm.CommandType = CommandType.Text
            Try
                Dim ds As DataSet = New DataSet
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(objComm)
                da.Fill(ds, "dtApplicants")
                ' A computed column for display, e.g. ID 12 with Ann and Lee gives "12: Ann Lee".
                ds.Tables("dtApplicants").Columns.Add("App_Display", GetType(String), "App_ID + ': ' + App_FirstName + ' ' + App_LastName")
                ' Display and value members are set before the data source, so binding uses them
                ' at once and SelectedValue yields App_ID.
                lstApplicants.DisplayMember = "App_Display"
                lstApplicants.ValueMember = "App_ID"
                lstApplicants.DataSource = ds.Tables("dtApplicants")
            Catch ex As Exception
                ' On failure the list stays unbound, so SelectedValue is Nothing and the
                ' certificate button refuses to continue.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub btnCertificate_Click(sender As Object, e As EventArgs) Handles btnCertificate.Click
        ' Nothing when the list is empty, unbound or has no selection.
        If lstApplicants.SelectedValue Is Nothing Then
            MessageBox.Show("Please select an applicant.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' Checked because the certificate's location is read from the license.
        If Not LicenseExist() Then
            MessageBox.Show("There is no license file.", "Lorvera")
            Exit Sub
        End If
        ' All three values are set before ShowDialog, and the form is disposed once it closes.
        Using frmCertificate As New Certificate
            frmCertificate.numApplicantID = CInt(lstApplicants.SelectedValue)
            frmCertificate.strLocation = GetLocation()
            frmCertificate.strConnString = g_strConnString
            frmCertificate.ShowDialog(Me)
        End Using
    End Sub

    Private Sub Admin_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing this form ends the whole application. The check skips the call when the close
        ' was itself caused by Application.Exit.
        If e.CloseReason <> CloseReason.ApplicationExitCall Then
            Application.Exit()
        End If
    End Sub

End Class
