' Runs an applicant through a tabbed wizard (personal details, position, department) and then
' starts a timed exam backed by an .mdb database reached through OleDb. Load picks a working
' provider, checks the license and test credits, and fills the year and department lists. The Next
' and Previous buttons branch on g_numCurrentStep, which always mirrors the selected tab plus one,
' so tab changes made in code also move the step. On the last wizard step, StartExam saves the
' applicant, LoadQuestions collects 50 random questions, and AddInitialAnswers writes one
' placeholder answer row per question; UpdateQuestionAnswer later overwrites a row with the chosen
' option. All of these share state through the g_ globals, so each step relies on values set by
' the one before it.
Imports System.Globalization
Imports System.Threading
Imports Lorvera.LicenseHelper
Imports System.Data.OleDb

Partial Public Class Lorvera
    Inherits System.Windows.Forms.Form

#Region "Lorvera Form Control"
    '
    ' Lorvera Form Control
    '
    Private Sub Lorvera_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        'get current OleDB connection string
        g_strConnString = ReturnOLEDBConnection()
        'check args (in case app was run with -admin arg. We just want to handle the args once)
        Dim args() As String = Environment.GetCommandLineArgs()
        ' Set once when any argument equals "-admin" exactly; the comparison is case-sensitive.
        Dim blnAdmin As Boolean = False
        Dim numberFormatDetails As CultureInfo
        For Each s As String In args
            If blnAdmin = False And s.Equals("-admin") Then
                blnAdmin = True
            End If
        Next
        If blnAdmin Then
            'if it is admin, lets open up the admin form on top of the current form
            Dim frmAdmin As Admin = New Admin
            ' The Admin form is shown and this form hidden, but Load keeps running, so the license
            ' checks and list setup below still happen.
            frmAdmin.Show()
            Me.Hide()
        End If

        'Draggable checkbox labels...
        lblDragAnswerA.Draggable(True)
        lblDragAnswerB.Draggable(True)
        lblDragAnswerC.Draggable(True)
        lblDragAnswerD.Draggable(True)

        'LOAD YEARS
        Try
            ' The last year listed is 15 below the current year. If adding fails, the Catch
            ' ignores it and the list keeps whatever items it already had.
            For i As Integer = 1950 To Now.Year - 15
                cbYear.Items.Add(i)
            Next
        Catch ex As Exception
            'already loaded
        End Try
        If g_blnIsDevMode Then
            MessageBox.Show("THIS IS DEV MODE.")
        End If
        'the Peru currency is not displayed properly without this...
        numberFormatDetails = New CultureInfo("en-US")
        ' This culture also governs the Date.ToString calls that build the # date literals in
        ' AddApplicant, and the implicit string-to-number conversions of combo text.
        Thread.CurrentThread.CurrentCulture = numberFormatDetails

        'set questions background
        pnlHeader.BringToFront()

        'dock all panels
        pnlMainControl.Dock = DockStyle.Fill
        ' Every panel fills the form, so only Visible decides which one is seen; btnNextStep and
        ' StartExam switch them.
        pnlQuestionsControl.Dock = DockStyle.Fill
        pnlReviewControl.Dock = DockStyle.Fill

        ' Three outcomes: no license file opens Admin; an invalid license exits unless in dev
        ' mode; no credits outside dev mode opens Admin. Departments are loaded only on the path
        ' that passes all checks.
        If LicenseExist() = True Then
            If IsValidLicense() Then
                If GetNumberOfRemainingTests() > 0 Or g_blnIsDevMode Then
                    'proceed with the program code
                    If g_blnIsDevMode Then
                        txtFName.Text = "My First Name"
                        txtLName.Text = "My Last Name"
                        txtDocumentNo.Text = "123456789"
                        txtNationality.Text = "My Nationality"
                        txtPosition.Text = "My Position"
                        ' Dev mode picks the fifth item of each date list, so validation can pass
                        ' without input.
                        cbDay.SelectedIndex = 4
                        cbMonth.SelectedIndex = 4
                        cbYear.SelectedIndex = 4
                    Else
                        ' Outside dev mode the first item of each list is selected;
                        ' ValidateApplicantInfo refuses the date while any list shows its Day,
                        ' Month or Year text.
                        cbDay.SelectedIndex = 0
                        cbMonth.SelectedIndex = 0
                        cbYear.SelectedIndex = 0
                    End If
                    ' g_dtDepartments must be filled before any department button is clicked,
                    ' because those handlers search it for g_drSelectedDepartment.
                    LoadDepartments()
                Else
                    'no more tests available.
                    Dim frm As New Admin
                    Me.Hide()
                    frm.Show()
                    MessageBox.Show("There are no credits to start the test." & vbCrLf & "Please contact the system admininstrator.", "Lorvera")
                End If
            Else
                ' In dev mode an invalid license is passed over and the form stays open, but
                ' LoadDepartments is not run on this path.
                If g_blnIsDevMode = False Then
                    MessageBox.Show("The file is corrupted." & vbCrLf & "Please contact the system admininstrator.", "Lorvera")
                    Application.Exit()
                End If
            End If
        Else
            'no license found, lets run Admin window
            Dim frm As New Admin
            Me.Hide()
            frm.Show()
            MessageBox.Show("The file was not found." & vbCrLf & "Please contact the system admininstrator.", "Lorvera")
        End If

    End Sub
    ''' <summary>
    ''' Tries the ACE 12.0 provider first, then Jet 4.0, and returns the first string whose
    ''' connection opens; it also stores that string in g_strConnString. |DataDirectory| is resolved
    ''' by ADO.NET, by default to the application's base folder.
    ''' </summary>
    Public Function ReturnOLEDBConnection() As String
        Dim blnFail As Boolean = False
        g_strConnString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=|DataDirectory|\Lorvera_v2.mdb;Persist Security Info=False;"
        Using objConn = New OleDbConnection(g_strConnString)
            Try
                ' Opening and closing is only a probe; a failed Open sets blnFail and triggers the
                ' fallback.
                objConn.Open()
                objConn.Close()
            Catch ex As Exception
                blnFail = True
            Finally
                If objConn.State = ConnectionState.Open Then
                    objConn.Close()
                End If
            End Try
        End Using
        If blnFail = True Then
            g_strConnString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=|DataDirectory|\Lorvera_v2.mdb;Persist Security Info=False;"
            Using objConn = New OleDbConnection(g_strConnString)
                Try
                    objConn.Open()
                    objConn.Close()
                Catch ex As Exception
                    blnFail = True
                    MessageBox.Show("(Lorvera.vb) There is an issue with the Database connectivity on " & g_strConnString & vbCrLf & "Please contact the system administrator." & vbCrLf & vbCrLf & ex.Message, "Database Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' When both providers fail, the application is told to exit, but the function
                    ' still returns the Jet string to its caller.
                    Application.Exit()
                Finally
                    If objConn.State = ConnectionState.Open Then
                        objConn.Close()
                    End If
                End Try
            End Using
        End If
        Return g_strConnString
    End Function
    Private Sub btnNextStep_Click(sender As Object, e As EventArgs) Handles btnNextStep.Click
        ' The provider probe runs again on every Next click, so two open attempts are made each
        ' time ACE is unavailable.
        g_strConnString = ReturnOLEDBConnection()
        ' g_numCurrentStep is the tab index plus one, so Case 1 is the details tab and Case 4 the
        ' department tab; step 5 (questions) has no case.
        Select Case g_numCurrentStep
            Case 1
                'validate the data
                ValidateApplicantInfo()
                If g_blnIsValidApplicant Then
                    btnPreviousStep.Visible = True
                    tabMainSteps.SelectedIndex = 1
                    btnNextStep.Text = "Next ►"
                    btnPreviousStep.Text = "◄ Return"
                    ' Next stays enabled only once btnPos_Click has stored a position above 0.
                    If g_numSelectedPosition > 0 Then
                        btnNextStep.Enabled = True
                    Else
                        btnNextStep.Enabled = False
                    End If
                End If
            Case 2
                btnPreviousStep.Visible = True
                tabMainSteps.SelectedIndex = 2
                btnNextStep.Text = "Next ►"
                btnPreviousStep.Text = "◄ Return"
            Case 3
                btnPreviousStep.Visible = True
                tabMainSteps.SelectedIndex = 3
                btnNextStep.Text = "Next ►"
                btnPreviousStep.Text = "◄ Return"
                If g_numSelectedDepartment > 0 Then
                    btnNextStep.Enabled = True
                Else
                    btnNextStep.Enabled = False
                End If
                ' Shows the department panel matching the current position and department.
                FormatDepartmentPage()
            Case 4
                ' A department of 0 means none is picked, either never chosen or cleared by a
                ' position change or the back button.
                If g_numSelectedDepartment = 0 Then
                    MessageBox.Show("You must select a department to proceed.", "Required Info", MessageBoxButtons.OK)
                Else
                    If GetNumberOfRemainingTests() > 0 OrElse g_blnIsDevMode Then
                        ' Trace: dev mode off with credits makes the first operand True, so it
                        ' proceeds. Dev mode on with 3 credits makes the second True. Dev mode on
                        ' with 0 credits shows the dialog, and any answer except No proceeds.
                        ' Because OrElse short-circuits, the dialog appears only in that last
                        ' case.
                        If g_blnIsDevMode = False OrElse GetNumberOfRemainingTests() > 0 OrElse MessageBox.Show("You are out of test credits, but we are running in DEV MODE." & vbCrLf & vbCrLf & "Choose 'Yes' to proceed to questions." & vbCrLf & vbCrLf & "Choose 'No' if you don't want to go to questions.", "No Credits - Development Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.No Then
                            'load the first question for accuracy scored
                            btnPreviousStep.Visible = False
                            ' The wizard is hidden before StartExam runs; StartExam switches the
                            ' panels back if saving or loading fails.
                            pnlMainControl.Visible = False
                            pnlQuestionsControl.Visible = True
                            tabMainSteps.SelectedIndex = 4
                            StartExam()
                        End If
                    Else
                        'no more tests available.
                        MessageBox.Show("You are not allowed to run a test." & vbCrLf & "Please contact the system admininstrator.", "Lorvera")
                    End If
                End If
        End Select
    End Sub
    Private Sub HandleTabIndexChanged() Handles tabMainSteps.SelectedIndexChanged
        ' ValidateApplicantInfo itself ends on tab 1; the flag it set keeps it from validating again.
        If tabMainSteps.SelectedIndex = 1 AndAlso Not g_blnIsValidApplicant Then
            ValidateApplicantInfo()
        End If
    End Sub
    ''' <summary>
    ''' Reports its result through g_blnIsValidApplicant and the selected tab. Moving to tab 0 first
    ''' leaves the user on the details tab after any failure; both tab changes also update
    ''' g_numCurrentStep.
    ''' </summary>
    Private Sub ValidateApplicantInfo()
        g_blnIsValidApplicant = False
        tabMainSteps.SelectedIndex = 0
        ' IsNullOrEmpty lets text made only of spaces pass.
        If String.IsNullOrEmpty(txtFName.Text) Then
            MessageBox.Show("Please fill your first name.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtLName.Text) Then
            MessageBox.Show("Please fill your last name.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtDocumentNo.Text) Then
            MessageBox.Show("Please fill your document no.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtPosition.Text) Then
            MessageBox.Show("Please fill the position you are applying to.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        If String.IsNullOrEmpty(txtNationality.Text) Then
            MessageBox.Show("Please fill your nationality.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        End If
        ' ToLower makes the placeholder check ignore case, so "Day" and "DAY" are both refused.
        If cbDay.Text.ToLower = "day" OrElse cbMonth.Text.ToLower = "month" OrElse cbYear.Text.ToLower = "year" Then
            MessageBox.Show("Please select a date of birth.", "Required Info", MessageBoxButtons.OK)
            Exit Sub
        Else
            Dim datTest As Date
            Try
                ' The combo texts are converted to integers here. An impossible date such as day
                ' 31 with month 2, or text that is not a number, throws and ends in the message
                ' below.
                datTest = New DateTime(cbYear.Text, cbMonth.Text, cbDay.Text)
            Catch ex As Exception
                MessageBox.Show("Please select a valid date of birth.", "Invalid Info", MessageBoxButtons.OK)
                Exit Sub
            End Try
        End If
        g_blnIsValidApplicant = True
        tabMainSteps.SelectedIndex = 1
    End Sub
    Private Sub AddApplicant()
        ' This conversion runs before the Try, so it depends on ValidateApplicantInfo having
        ' accepted the date; otherwise the exception reaches the caller.
        Dim datBirthDate As Date = New DateTime(cbYear.Text, cbMonth.Text, cbDay.Text)
        Using objConn = New OleDbConnection(g_strConnString)
            Dim objComm As New OleDbCommand
            objComm.Connection = objConn
            ' OleDb binds ? markers by position, not by name, so the five AddWithValue calls must
            ' stay in column order. Birth date, department and exam start are written directly
            ' into the SQL text.
            objComm.CommandText = "INSERT INTO tblApplicants " &
            "(App_FirstName, App_LastName, App_DocumentNo, App_Position, App_Nationality, App_BirthDate, App_Department, App_ExamStart) " &
            "VALUES (?, ?, ?, ?, ?, #" & datBirthDate.ToString & "#, " & g_numSelectedDepartment & ", #" & Now.ToString & "#)"
            objComm.Parameters.AddWithValue("@FirstName", txtFName.Text)
            objComm.Parameters.AddWithValue("@LastName", txtLName.Text)
            objComm.Parameters.AddWithValue("@DocumentNo", txtDocumentNo.Text)
            objComm.Parameters.AddWithValue("@Position", txtPosition.Text)
            objComm.Parameters.AddWithValue("@Nationality", txtNationality.Text)
            ' 2700 seconds is 45 minutes, the same timeout used by every command in this class.
            objComm.CommandTimeout = 2700
            objComm.CommandType = CommandType.Text
            Dim tranStart As OleDbTransaction
            Try
                objConn.Open()
                tranStart = objConn.BeginTransaction
                objComm.Transaction = tranStart
                ' The insert is committed only when exactly one row was added. In any other case
                ' no commit is made, and the throw reaches the Catch.
                If objComm.ExecuteNonQuery = 1 Then
                    tranStart.Commit()
                    'Get the Application ID
                    objComm.Parameters.Clear()
                    ' The new applicant is taken to be the row with the highest App_ID, so App_ID
                    ' must grow with each insert. If this read fails, the Catch sets
                    ' g_numApplicantID to 0.
                    objComm.CommandText = "SELECT TOP 1 App_ID FROM tblApplicants ORDER BY App_ID DESC"
                    ' ExecuteScalar returns Object, which is converted to the Integer applicant
                    ' id.
                    g_numApplicantID = CType(objComm.ExecuteScalar(), Integer)
                Else
                    Throw New ApplicationException("An error has been occurred, the applicant has not been stored correctly." & vbCrLf & "Please contact the system administrator.")
                End If
                objConn.Close()
            Catch ex As Exception
                ' 0 tells StartExam that no applicant was saved, so no answer row is written.
                g_numApplicantID = 0
                MessageBox.Show(ex.Message)
            Finally
                ' You must close the connection.
                If objConn.State = ConnectionState.Open Then
                    objConn.Close()
                End If
            End Try
        End Using
    End Sub
    Private Sub btnPreviousStep_Click(sender As Object, e As EventArgs) Handles btnPreviousStep.Click
        Select Case g_numCurrentStep
            ' On success ValidateApplicantInfo ends on tab 1, and the line below moves back to tab
            ' 0. On failure it has already returned to tab 0 and the buttons stay unchanged.
            Case 2
                'validate the data
                ValidateApplicantInfo()
                If g_blnIsValidApplicant Then
                    btnPreviousStep.Visible = False
                    btnNextStep.Enabled = True
                    tabMainSteps.SelectedIndex = 0
                    btnNextStep.Text = "Next ►"
                    btnPreviousStep.Text = "◄ Return"
                End If
            Case 3
                btnPreviousStep.Visible = True
                tabMainSteps.SelectedIndex = 1
                btnNextStep.Text = "Next ►"
                btnPreviousStep.Text = "◄ Return"
                If g_numSelectedPosition > 0 Then
                    btnNextStep.Enabled = True
                Else
                    btnNextStep.Enabled = False
                End If
            Case 4
                btnPreviousStep.Visible = True
                ' Returning to the position tab always enables Next, since a position must have
                ' been chosen to reach step 4.
                tabMainSteps.SelectedIndex = 2
                btnNextStep.Text = "Next ►"
                btnPreviousStep.Text = "◄ Return"
                btnNextStep.Enabled = True
        End Select
    End Sub
    Private Sub tabMainSteps_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMainSteps.SelectedIndexChanged
        ' Runs for clicks and for code that sets SelectedIndex; for example, tab 3 gives step 4.
        g_numCurrentStep = tabMainSteps.SelectedIndex + 1
    End Sub
#End Region

#Region "Department Page"
    '
    ' Department Page
    '
    Private Sub FormatDepartmentPage()
        'displays the panel according to the selected position
        If g_numSelectedPosition = 2 Then
            ' Position Tag 2 uses its own PLUS panel regardless of the department.
            pnlSelectDepartment.Visible = False
            pnlSelectDepartment2.Visible = False
            pnlSelectDepartmentPLUS.Visible = True
        Else
            ' For other positions, a department below 10 (including 0 after a reset) shows the
            ' first panel and one above 18 the second; values 10 to 18 leave the panels as they
            ' are.
            If g_numSelectedDepartment < 10 Then
                pnlSelectDepartment.Visible = True
                pnlSelectDepartment2.Visible = False
                pnlSelectDepartmentPLUS.Visible = False
            ElseIf g_numSelectedDepartment > 18 Then
                pnlSelectDepartment.Visible = False
                pnlSelectDepartment2.Visible = True
                pnlSelectDepartmentPLUS.Visible = False
            End If
        End If
    End Sub
    Private Sub btnDept_Click(sender As Object, e As EventArgs) Handles BtnDeptGalleyService.Click,
                                                                      BtnDeptSommelier.Click,
                                                                      BtnDeptButchery.Click,
                                                                      btnDeptBakery.Click,
                                                                      btnDeptHousekeeping.Click,
                                                                      btnDeptBar.Click,
                                                                      btnDeptRestaurant.Click,
                                                                      btnDeptPastry.Click,
                                                                      BtnDeptCulinaryPlus.Click,
                                                                      BtnDeptPastryPlus.Click,
                                                                      BtnDeptBakeryPlus.Click,
                                                                      BtnDeptButcheryPlus.Click
        ' Every child of the panel must be a Button, or the loop's cast throws. Only the first and
        ' PLUS panels are reset here, not the second panel.
        For Each ctrl As Button In pnlSelectDepartment.Controls
            ctrl.ForeColor = Color.FromArgb(100, 67, 114)
            ctrl.BackColor = Color.FromArgb(235, 216, 242)
            ' Each font is built from the clicked button's font, so all buttons take its family
            ' and size.
            ctrl.Font = New Font(CType(sender, Button).Font, FontStyle.Regular)
        Next
        For Each ctrl As Button In pnlSelectDepartmentPLUS.Controls
            ctrl.ForeColor = Color.FromArgb(100, 67, 114)
            ctrl.BackColor = Color.FromArgb(235, 216, 242)
            ctrl.Font = New Font(CType(sender, Button).Font, FontStyle.Regular)
        Next
        ' Tag is compared as text. A button tagged "1" only clears the highlighting and leaves
        ' g_numSelectedDepartment unchanged, yet Next is still enabled below.
        If CType(sender, Button).Tag <> "1" Then
            ' The Tag is converted implicitly to Integer.
            g_numSelectedDepartment = CType(sender, Button).Tag
            CType(sender, Button).ForeColor = Color.White
            CType(sender, Button).BackColor = Color.DarkOrange
            CType(sender, Button).Font = New Font(CType(sender, Button).Font, FontStyle.Bold)
        End If
        btnNextStep.Enabled = True
        ' The loop does not stop at a match: the last matching row wins, and with no match the
        ' previous row stays selected.
        For Each dr As DataRow In g_dtDepartments.Rows
            If dr.Item("Dept_ID") = g_numSelectedDepartment Then
                g_drSelectedDepartment = dr
            End If
        Next
    End Sub
    Private Sub btnDeptHotKitchen_Click(sender As Object, e As EventArgs) Handles btnDeptHotKitchen.Click
        ' Only switches to the second panel; no department is selected here.
        pnlSelectDepartment.Visible = False
        pnlSelectDepartment2.Visible = True
        pnlSelectDepartmentPLUS.Visible = False
    End Sub
    Private Sub BtnDeptBackToFirstLevel_Click(sender As Object, e As EventArgs) Handles BtnDeptBackToFirstLevel.Click
        pnlSelectDepartment.Visible = True
        pnlSelectDepartment2.Visible = False
        pnlSelectDepartmentPLUS.Visible = False
        ' Clearing the department makes step 4 refuse Next until a new pick. FormatDepartmentPage
        ' then shows the first panel, or the PLUS panel for position 2.
        g_numSelectedDepartment = 0
        FormatDepartmentPage()
    End Sub
    Private Sub btnDept2_Click(sender As Object, e As EventArgs) Handles BtnDeptContinental.Click,
                                                                         BtnDeptAsian.Click,
                                                                         BtnDeptSouthAmerican.Click,
                                                                         BtnDeptIndian.Click
        ' Same reset as btnDept_Click but for the second panel; here the department is always set
        ' from the Tag.
        For Each ctrl As Button In pnlSelectDepartment2.Controls
            ctrl.ForeColor = Color.FromArgb(100, 67, 114)
            ctrl.BackColor = Color.FromArgb(235, 216, 242)
            ctrl.Font = New Font(CType(sender, Button).Font, FontStyle.Regular)
        Next
        CType(sender, Button).ForeColor = Color.White
        CType(sender, Button).BackColor = Color.DarkOrange
        CType(sender, Button).Font = New Font(CType(sender, Button).Font, FontStyle.Bold)
        g_numSelectedDepartment = CType(sender, Button).Tag
        btnNextStep.Enabled = True
        For Each dr As DataRow In g_dtDepartments.Rows
            If dr.Item("Dept_ID") = g_numSelectedDepartment Then
                g_drSelectedDepartment = dr
            End If
        Next
    End Sub
    Private Sub btnPos_Click(sender As Object, e As EventArgs) Handles BtnPosEntryLevel.Click, BtnPosJuniorManagement.Click
        For Each ctrl As Button In pnlSelectPosition.Controls
            ctrl.ForeColor = Color.FromArgb(100, 67, 114)
            ctrl.BackColor = Color.FromArgb(235, 216, 242)
            ctrl.Font = New Font(CType(sender, Button).Font, FontStyle.Regular)
        Next
        CType(sender, Button).ForeColor = Color.White
        CType(sender, Button).BackColor = Color.DarkOrange
        CType(sender, Button).Font = New Font(CType(sender, Button).Font, FontStyle.Bold)
        Dim numOldPos As Integer = 0

        numOldPos = g_numSelectedPosition
        g_numSelectedPosition = CType(sender, Button).Tag
        btnNextStep.Enabled = True
        ' Department panels depend on the position, so a change of position clears the department.
        ' Clicking the same position again keeps it.
        If g_numSelectedPosition <> numOldPos Then
            g_numSelectedDepartment = 0
        End If

    End Sub
    ''' <summary>
    ''' AddApplicant must run first. It sets g_numApplicantID, which every answer row inserted by
    ''' LoadQuestions refers to. Without the applicant, or without the 50 questions and their
    ''' answer rows, the exam does not start and the department step shows again.
    ''' </summary>
    Public Sub StartExam()
        AddApplicant()
        If g_numApplicantID > 0 Then LoadQuestions()
        If Not g_blnQuestionsInitiated Then
            ' Emptying the table means a retry merges into an empty table; otherwise the leftover
            ' rows would break LoadQuestions' check for exactly 50.
            g_dtQuestions.Clear()
            btnPreviousStep.Visible = True
            pnlQuestionsControl.Visible = False
            pnlMainControl.Visible = True
            ' Tab 3 is the department step, so the user can retry from there.
            tabMainSteps.SelectedIndex = 3
            Exit Sub
        End If
        ' The timer and g_datStart are set only after the applicant and all answer rows exist.
        tmr.Enabled = True
        tmr.Start()
        g_datStart = Now
    End Sub

#End Region

#Region "Start exam"
    '
    ' Start exam
    '
    Public Sub LoadQuestions()
        'Load Question and answer to DataTables. Each Applicant will have his own set of questions.
        LoadModules(g_numSelectedPosition)
        ' Each module adds up to Mod_MaxQuestions random questions for the selected department.
        ' A query that failed returns Nothing and adds no question.
        For Each rwMod As DataRow In g_dtModules.Rows
            ' Mod_MaxQuestions is an upper limit; the query returns fewer when the department has
            ' fewer questions in that module.
            Dim dtModuleQuestions As DataTable = GetRandomQuestionByModuleAndDepartment(rwMod.Item("Mod_ID"), rwMod.Item("Mod_MaxQuestions"), g_numSelectedDepartment)
            If dtModuleQuestions IsNot Nothing Then g_dtQuestions.Merge(dtModuleQuestions)
        Next
        ' For example, modules with maxima 20, 20 and 10 and enough stored questions give 50. If
        ' the last module yields only 8, the total is 48, so an error is shown and no answer rows
        ' are written.
        If g_dtQuestions.Rows.Count = 50 Then
            AddInitialAnswers()
            If g_blnQuestionsInitiated Then
                LoadQuestion(1)
            End If
        Else
            MessageBox.Show("An error has occurred, the number of questions loaded is incorrect." & vbCrLf & "Please contact the system administrator.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub AddInitialAnswers()
        Using objConn = New OleDbConnection(g_strConnString)
            Dim numRowsAffected As Integer = 0
            Dim objComm As New OleDbCommand
            objComm.Connection = objConn
            objComm.CommandType = CommandType.Text
            objComm.CommandTimeout = 2700
            Try
                objConn.Open()
                Dim tranStart As OleDbTransaction = objConn.BeginTransaction
                objComm.Transaction = tranStart
                objComm.CommandText = ""
                For Each rw As DataRow In g_dtQuestions.Rows
                    ' One insert per question reuses the same command. 'N/A' and 0 mark the
                    ' question as not yet answered.
                    objComm.CommandText = "INSERT INTO tblAnswers (Answer_ApplicantID, Answer_QuestionID, Answer_SelectedOption, Answer_IsCorrect)" & _
                        "VALUES (" & g_numApplicantID & ", " & rw.Item("Qus_ID") & ", 'N/A', 0);"
                    numRowsAffected = numRowsAffected + objComm.ExecuteNonQuery
                Next
                ' Commits only when all 50 inserts each added a row. The flag is set before
                ' Commit, so a failing Commit goes to the Catch, which clears it again.
                If numRowsAffected = 50 Then
                    g_blnQuestionsInitiated = True
                    tranStart.Commit()
                Else
                    Throw New ApplicationException("An error has been occurred, the number of questions initiated is incorrect." & vbCrLf & "Please contact the system administrator.")
                End If
                objConn.Close()
            Catch ex As Exception
                g_blnQuestionsInitiated = False
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' You must close the connection.
                If objConn.State = ConnectionState.Open Then
                    objConn.Close()
                End If
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Returns True only after exactly one answer row for this applicant and question is updated
    ''' and committed; any other result shows a message and returns False.
    ''' </summary>
    Private Function UpdateQuestionAnswer(rw As DataRow) As Boolean
        Using objConn = New OleDbConnection(g_strConnString)
            Dim objComm As New OleDbCommand
            objComm.Connection = objConn
            objComm.CommandType = CommandType.Text
            objComm.CommandTimeout = 2700
            Try
                objConn.Open()
                Dim tranStart As OleDbTransaction = objConn.BeginTransaction
                objComm.Transaction = tranStart
                ' Answer_IsCorrect is written as the text "True" or "False", from comparing
                ' Qus_Answer with Qus_CorrectOption. For example, answer "B" with correct option
                ' "B" gives True. Only the selected option is bound as a parameter.
                objComm.CommandText = " UPDATE tblAnswers " & _
                                " SET Answer_SelectedOption = ?, Answer_IsCorrect = " & CBool(rw.Item("Qus_Answer") = rw.Item("Qus_CorrectOption")) & _
                                " WHERE Answer_ApplicantID = " & g_numApplicantID & " AND Answer_QuestionID = " & rw.Item("Qus_ID") & ";"
                objComm.Parameters.AddWithValue("@SelectedOption", rw.Item("Qus_Answer").ToString)
                If objComm.ExecuteNonQuery = 1 Then
                    tranStart.Commit()
                Else
                    Throw New ApplicationException("An error has been occurred, the question answer has not been updated correctly." & vbCrLf & "Please contact the system administrator.")
                End If
                objConn.Close()
                Return True
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If objConn.State = ConnectionState.Open Then
                    objConn.Close()
                End If
            End Try
        End Using
        Return False
    End Function

#End Region

#Region "Departments"
    ''' <summary>
    ''' Fills g_dtDepartments with every row of tblDepartments for the department handlers.
    ''' </summary>
    Public Sub LoadDepartments()
        Using objConn = New OleDbConnection(g_strConnString)
            Dim objComm As New OleDbCommand
            objComm.Connection = objConn
            objComm.CommandText = "SELECT * From tblDepartments"
            objComm.CommandTimeout = 2700
            objComm.CommandType = CommandType.Text
            Try
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(objComm)
                Dim ds As DataSet = New DataSet
                ' Fill opens and closes the connection itself. Any error is swallowed, leaving
                ' g_dtDepartments as it was before.
                da.Fill(ds, "dtDepartments")
                g_dtDepartments = ds.Tables("dtDepartments")
            Catch ex As Exception
            Finally
                If objConn.State = ConnectionState.Open Then
                    objConn.Close()
                End If
            End Try
        End Using
    End Sub

#End Region

End Class
