Partial Class Lorvera
    Inherits System.Windows.Forms.Form

    Friend WithEvents tmr As System.Windows.Forms.Timer
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents pnlHeader As Panel
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents btnPreviousQuestion As Button
    Friend WithEvents btnNextQuestion As Button
    Friend WithEvents pnlMainControl As Panel
    Friend WithEvents btnPreviousStep As Button
    Friend WithEvents btnNextStep As Button
    Friend WithEvents pnlQuestionsControl As Panel
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents pnlReviewControl As Panel
    Friend WithEvents btnFinishExam As Button
    Friend WithEvents btnFinishExamFromQuestions As Button
    Friend WithEvents btnStartNewExam As Button
    Friend WithEvents tabMainSteps As Dotnetrix.Controls.TabControl
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents pnlQuestionHolderS As Panel
    Friend WithEvents lblQuestionModule As Label
    Friend WithEvents rbtnOption1 As RadioButton
    Friend WithEvents rbtnOption2 As RadioButton
    Friend WithEvents rbtnOption3 As RadioButton
    Friend WithEvents rbtnOption4 As RadioButton
    Friend WithEvents lblQuestionText As Label
    Friend WithEvents picQuestion As PictureBox
    Friend WithEvents pnlTestResults As Panel
    Friend WithEvents lblTestDate As Label
    Friend WithEvents lblTestDate2 As Label
    Friend WithEvents lblFullName2 As Label
    Friend WithEvents lblPosition2 As Label
    Friend WithEvents lblResultSummary As Label
    Friend WithEvents lblPosition As Label
    Friend WithEvents lblApplicantName As Label
    Friend WithEvents lblTimeLapsed As Label
    Friend WithEvents lblTotalScore As Label
    Friend WithEvents lblResultsByModule As Label
    Friend WithEvents pnlResultsByModule As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents lblTestResults As Label
    Friend WithEvents lblDocID As Label
    Friend WithEvents lblDocumentNo As Label
    Friend WithEvents pnlQuestionHolderM As Panel
    Friend WithEvents lblDragAnswerD As Label
    Friend WithEvents lblDragAnswerC As Label
    Friend WithEvents lblDragAnswerB As Label
    Friend WithEvents lblDragAnswerA As Label
    Friend WithEvents txtAnswer As TextBox
    Friend WithEvents lblQuestionModule2 As Label
    Friend WithEvents lblQuestionText2 As Label
    Friend WithEvents lblExplanation As Label

    'Required by the Windows Form Designer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmr = New System.Windows.Forms.Timer(Me.components)
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tabMainSteps = New Dotnetrix.Controls.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.pnlMainControl = New System.Windows.Forms.Panel()
        Me.pnlQuestionsControl = New System.Windows.Forms.Panel()
        Me.pnlReviewControl = New System.Windows.Forms.Panel()
        Me.btnPreviousStep = New System.Windows.Forms.Button()
        Me.btnNextStep = New System.Windows.Forms.Button()
        Me.btnPreviousQuestion = New System.Windows.Forms.Button()
        Me.lnkGoToReview = New System.Windows.Forms.LinkLabel()
        Me.btnNextQuestion = New System.Windows.Forms.Button()
        Me.btnFinishExamFromQuestions = New System.Windows.Forms.Button()
        Me.btnReviewAll = New System.Windows.Forms.Button()
        Me.btnFinishExam = New System.Windows.Forms.Button()
        Me.pnlEnterDetails = New System.Windows.Forms.Panel()
        Me.lblEnterYourDetails = New System.Windows.Forms.Label()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtFName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.txtLName = New System.Windows.Forms.TextBox()
        Me.lblDocumentID = New System.Windows.Forms.Label()
        Me.txtDocumentNo = New System.Windows.Forms.TextBox()
        Me.lblPositionName = New System.Windows.Forms.Label()
        Me.txtPosition = New System.Windows.Forms.TextBox()
        Me.lblNationality = New System.Windows.Forms.Label()
        Me.txtNationality = New System.Windows.Forms.TextBox()
        Me.lblBirthDate = New System.Windows.Forms.Label()
        Me.cbDay = New System.Windows.Forms.ComboBox()
        Me.cbMonth = New System.Windows.Forms.ComboBox()
        Me.cbYear = New System.Windows.Forms.ComboBox()
        Me.pnlSelectPosContainer = New System.Windows.Forms.Panel()
        Me.lblSelectPositionLevel = New System.Windows.Forms.Label()
        Me.pnlSelectPosition = New System.Windows.Forms.Panel()
        Me.BtnPosEntryLevel = New System.Windows.Forms.Button()
        Me.BtnPosJuniorManagement = New System.Windows.Forms.Button()
        Me.pnlAboutTest = New System.Windows.Forms.Panel()
        Me.lblAboutTheTest = New System.Windows.Forms.Label()
        Me.lblAboutTest1 = New System.Windows.Forms.Label()
        Me.lblAboutTest2 = New System.Windows.Forms.Label()
        Me.pnlSelectDeptContainer = New System.Windows.Forms.Panel()
        Me.lblSelectYourDepartment = New System.Windows.Forms.Label()
        Me.pnlSelectDepartment = New System.Windows.Forms.Panel()
        Me.pnlSelectDepartment2 = New System.Windows.Forms.Panel()
        Me.pnlSelectDepartmentPLUS = New System.Windows.Forms.Panel()
        Me.btnDeptRestaurant = New System.Windows.Forms.Button()
        Me.btnDeptBar = New System.Windows.Forms.Button()
        Me.btnDeptHousekeeping = New System.Windows.Forms.Button()
        Me.BtnDeptGalleyService = New System.Windows.Forms.Button()
        Me.BtnDeptSommelier = New System.Windows.Forms.Button()
        Me.BtnDeptButchery = New System.Windows.Forms.Button()
        Me.btnDeptBakery = New System.Windows.Forms.Button()
        Me.btnDeptPastry = New System.Windows.Forms.Button()
        Me.btnDeptHotKitchen = New System.Windows.Forms.Button()
        Me.BtnDeptContinental = New System.Windows.Forms.Button()
        Me.BtnDeptAsian = New System.Windows.Forms.Button()
        Me.BtnDeptSouthAmerican = New System.Windows.Forms.Button()
        Me.BtnDeptIndian = New System.Windows.Forms.Button()
        Me.BtnDeptBackToFirstLevel = New System.Windows.Forms.Button()
        Me.BtnDeptCulinaryPlus = New System.Windows.Forms.Button()
        Me.BtnDeptPastryPlus = New System.Windows.Forms.Button()
        Me.BtnDeptBakeryPlus = New System.Windows.Forms.Button()
        Me.BtnDeptButcheryPlus = New System.Windows.Forms.Button()
        Me.pnlQuestionHolderS = New System.Windows.Forms.Panel()
        Me.lblQuestionModule = New System.Windows.Forms.Label()
        Me.lblQuestionText = New System.Windows.Forms.Label()
        Me.picQuestion = New System.Windows.Forms.PictureBox()
        Me.rbtnOption1 = New System.Windows.Forms.RadioButton()
        Me.rbtnOption2 = New System.Windows.Forms.RadioButton()
        Me.rbtnOption3 = New System.Windows.Forms.RadioButton()
        Me.rbtnOption4 = New System.Windows.Forms.RadioButton()
        Me.pnlQuestionHolderM = New System.Windows.Forms.Panel()
        Me.lblQuestionModule2 = New System.Windows.Forms.Label()
        Me.lblQuestionText2 = New System.Windows.Forms.Label()
        Me.lblExplanation = New System.Windows.Forms.Label()
        Me.lblDragAnswerA = New System.Windows.Forms.Label()
        Me.lblDragAnswerB = New System.Windows.Forms.Label()
        Me.lblDragAnswerC = New System.Windows.Forms.Label()
        Me.lblDragAnswerD = New System.Windows.Forms.Label()
        Me.lblAnswerPos1 = New System.Windows.Forms.Label()
        Me.lblAnswerPos2 = New System.Windows.Forms.Label()
        Me.lblAnswerPos3 = New System.Windows.Forms.Label()
        Me.lblAnswerPos4 = New System.Windows.Forms.Label()
        Me.txtAnswer = New System.Windows.Forms.TextBox()
        Me.pnlReviewContainer = New System.Windows.Forms.Panel()
        Me.lblReviewTitle = New System.Windows.Forms.Label()
        Me.lblReview = New System.Windows.Forms.Label()
        Me.pnlUnAnsweredQuestions = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.pnlTestResults = New System.Windows.Forms.Panel()
        Me.lblTestResults = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblFullName2 = New System.Windows.Forms.Label()
        Me.lblApplicantName = New System.Windows.Forms.Label()
        Me.lblDocID = New System.Windows.Forms.Label()
        Me.lblDocumentNo = New System.Windows.Forms.Label()
        Me.lblPosition2 = New System.Windows.Forms.Label()
        Me.lblPosition = New System.Windows.Forms.Label()
        Me.lblTestDate2 = New System.Windows.Forms.Label()
        Me.lblTestDate = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblResultSummary = New System.Windows.Forms.Label()
        Me.lblTotalScore = New System.Windows.Forms.Label()
        Me.lblTimeLapsed = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lblResultsByModule = New System.Windows.Forms.Label()
        Me.pnlResultsByModule = New System.Windows.Forms.Panel()
        Me.btnStartNewExam = New System.Windows.Forms.Button()
        Me.pnlHeader.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.tabMainSteps.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.pnlMainControl.SuspendLayout()
        Me.pnlQuestionsControl.SuspendLayout()
        Me.pnlReviewControl.SuspendLayout()
        Me.pnlEnterDetails.SuspendLayout()
        Me.pnlSelectPosContainer.SuspendLayout()
        Me.pnlSelectPosition.SuspendLayout()
        Me.pnlAboutTest.SuspendLayout()
        Me.pnlSelectDeptContainer.SuspendLayout()
        Me.pnlSelectDepartment.SuspendLayout()
        Me.pnlSelectDepartment2.SuspendLayout()
        Me.pnlSelectDepartmentPLUS.SuspendLayout()
        Me.pnlQuestionHolderS.SuspendLayout()
        CType(Me.picQuestion, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlQuestionHolderM.SuspendLayout()
        Me.pnlReviewContainer.SuspendLayout()
        Me.pnlTestResults.SuspendLayout()
        Me.pnlResultsByModule.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmr
        '
        Me.tmr.Interval = 1000
        '
        'tabMainSteps
        '
        Me.tabMainSteps.Controls.Add(Me.TabPage1)
        Me.tabMainSteps.Controls.Add(Me.TabPage2)
        Me.tabMainSteps.Controls.Add(Me.TabPage3)
        Me.tabMainSteps.Controls.Add(Me.TabPage7)
        Me.tabMainSteps.Controls.Add(Me.TabPage4)
        Me.tabMainSteps.Controls.Add(Me.TabPage5)
        Me.tabMainSteps.Controls.Add(Me.TabPage6)
        Me.tabMainSteps.Appearance = System.Windows.Forms.TabAppearance.FlatButtons
        Me.tabMainSteps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMainSteps.ItemSize = New System.Drawing.Size(0, 1)
        Me.tabMainSteps.Location = New System.Drawing.Point(0, 0)
        Me.tabMainSteps.Name = "tabMainSteps"
        Me.tabMainSteps.SelectedIndex = 0
        Me.tabMainSteps.Size = New System.Drawing.Size(1264, 825)
        Me.tabMainSteps.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.tabMainSteps.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.pnlEnterDetails)
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Location = New System.Drawing.Point(4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Details"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pnlSelectPosContainer)
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Location = New System.Drawing.Point(4, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Position"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.pnlAboutTest)
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Location = New System.Drawing.Point(4, 5)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "About the test"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.pnlSelectDeptContainer)
        Me.TabPage7.BackColor = System.Drawing.Color.White
        Me.TabPage7.Location = New System.Drawing.Point(4, 5)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage7.TabIndex = 3
        Me.TabPage7.Text = "Department"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.pnlQuestionHolderS)
        Me.TabPage4.Controls.Add(Me.pnlQuestionHolderM)
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Location = New System.Drawing.Point(4, 5)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Questions"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.pnlReviewContainer)
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Location = New System.Drawing.Point(4, 5)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Review"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.pnlTestResults)
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Location = New System.Drawing.Point(4, 5)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(1256, 816)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Results"
        '
        'pnlMainControl
        '
        Me.pnlMainControl.Controls.Add(Me.btnPreviousStep)
        Me.pnlMainControl.Controls.Add(Me.btnNextStep)
        Me.pnlMainControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainControl.Name = "pnlMainControl"
        Me.pnlMainControl.Size = New System.Drawing.Size(1264, 76)
        Me.pnlMainControl.TabIndex = 4
        '
        'pnlQuestionsControl
        '
        Me.pnlQuestionsControl.Controls.Add(Me.btnPreviousQuestion)
        Me.pnlQuestionsControl.Controls.Add(Me.lnkGoToReview)
        Me.pnlQuestionsControl.Controls.Add(Me.btnNextQuestion)
        Me.pnlQuestionsControl.Controls.Add(Me.btnFinishExamFromQuestions)
        Me.pnlQuestionsControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuestionsControl.Name = "pnlQuestionsControl"
        Me.pnlQuestionsControl.Size = New System.Drawing.Size(1264, 76)
        Me.pnlQuestionsControl.TabIndex = 5
        Me.pnlQuestionsControl.Visible = False
        '
        'pnlReviewControl
        '
        Me.pnlReviewControl.Controls.Add(Me.btnReviewAll)
        Me.pnlReviewControl.Controls.Add(Me.btnFinishExam)
        Me.pnlReviewControl.Location = New System.Drawing.Point(0, 0)
        Me.pnlReviewControl.Name = "pnlReviewControl"
        Me.pnlReviewControl.Size = New System.Drawing.Size(1264, 76)
        Me.pnlReviewControl.TabIndex = 6
        Me.pnlReviewControl.Visible = False
        '
        'btnPreviousStep
        '
        Me.btnPreviousStep.Location = New System.Drawing.Point(27, 15)
        Me.btnPreviousStep.Name = "btnPreviousStep"
        Me.btnPreviousStep.Size = New System.Drawing.Size(180, 45)
        Me.btnPreviousStep.TabIndex = 7
        Me.btnPreviousStep.Text = "◄ Return"
        Me.btnPreviousStep.UseVisualStyleBackColor = False
        Me.btnPreviousStep.Visible = False
        '
        'btnNextStep
        '
        Me.btnNextStep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNextStep.Location = New System.Drawing.Point(1057, 15)
        Me.btnNextStep.Name = "btnNextStep"
        Me.btnNextStep.Size = New System.Drawing.Size(180, 45)
        Me.btnNextStep.TabIndex = 8
        Me.btnNextStep.Text = "Next ►"
        Me.btnNextStep.UseVisualStyleBackColor = False
        '
        'btnPreviousQuestion
        '
        Me.btnPreviousQuestion.Location = New System.Drawing.Point(27, 15)
        Me.btnPreviousQuestion.Name = "btnPreviousQuestion"
        Me.btnPreviousQuestion.Size = New System.Drawing.Size(180, 45)
        Me.btnPreviousQuestion.TabIndex = 9
        Me.btnPreviousQuestion.Text = "◄ Previous"
        Me.btnPreviousQuestion.UseVisualStyleBackColor = False
        Me.btnPreviousQuestion.Visible = False
        '
        'lnkGoToReview
        '
        Me.lnkGoToReview.AutoSize = True
        Me.lnkGoToReview.Location = New System.Drawing.Point(240, 27)
        Me.lnkGoToReview.Name = "lnkGoToReview"
        Me.lnkGoToReview.TabIndex = 10
        Me.lnkGoToReview.TabStop = True
        Me.lnkGoToReview.Text = "Go to unanswered questions"
        Me.lnkGoToReview.Visible = False
        '
        'btnNextQuestion
        '
        Me.btnNextQuestion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNextQuestion.Location = New System.Drawing.Point(1057, 15)
        Me.btnNextQuestion.Name = "btnNextQuestion"
        Me.btnNextQuestion.Size = New System.Drawing.Size(180, 45)
        Me.btnNextQuestion.TabIndex = 11
        Me.btnNextQuestion.Text = "Next ►"
        Me.btnNextQuestion.UseVisualStyleBackColor = False
        '
        'btnFinishExamFromQuestions
        '
        Me.btnFinishExamFromQuestions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinishExamFromQuestions.Location = New System.Drawing.Point(1057, 15)
        Me.btnFinishExamFromQuestions.Name = "btnFinishExamFromQuestions"
        Me.btnFinishExamFromQuestions.Size = New System.Drawing.Size(180, 45)
        Me.btnFinishExamFromQuestions.TabIndex = 12
        Me.btnFinishExamFromQuestions.Text = "Finish test"
        Me.btnFinishExamFromQuestions.UseVisualStyleBackColor = False
        Me.btnFinishExamFromQuestions.Visible = False
        '
        'btnReviewAll
        '
        Me.btnReviewAll.Location = New System.Drawing.Point(27, 15)
        Me.btnReviewAll.Name = "btnReviewAll"
        Me.btnReviewAll.Size = New System.Drawing.Size(220, 45)
        Me.btnReviewAll.TabIndex = 13
        Me.btnReviewAll.Text = "Review all answers"
        Me.btnReviewAll.UseVisualStyleBackColor = False
        '
        'btnFinishExam
        '
        Me.btnFinishExam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinishExam.Location = New System.Drawing.Point(1057, 15)
        Me.btnFinishExam.Name = "btnFinishExam"
        Me.btnFinishExam.Size = New System.Drawing.Size(180, 45)
        Me.btnFinishExam.TabIndex = 14
        Me.btnFinishExam.Text = "Finish test"
        Me.btnFinishExam.UseVisualStyleBackColor = False
        '
        'pnlEnterDetails
        '
        Me.pnlEnterDetails.Controls.Add(Me.lblEnterYourDetails)
        Me.pnlEnterDetails.Controls.Add(Me.lblFirstName)
        Me.pnlEnterDetails.Controls.Add(Me.txtFName)
        Me.pnlEnterDetails.Controls.Add(Me.lblLastName)
        Me.pnlEnterDetails.Controls.Add(Me.txtLName)
        Me.pnlEnterDetails.Controls.Add(Me.lblDocumentID)
        Me.pnlEnterDetails.Controls.Add(Me.txtDocumentNo)
        Me.pnlEnterDetails.Controls.Add(Me.lblPositionName)
        Me.pnlEnterDetails.Controls.Add(Me.txtPosition)
        Me.pnlEnterDetails.Controls.Add(Me.lblNationality)
        Me.pnlEnterDetails.Controls.Add(Me.txtNationality)
        Me.pnlEnterDetails.Controls.Add(Me.lblBirthDate)
        Me.pnlEnterDetails.Controls.Add(Me.cbDay)
        Me.pnlEnterDetails.Controls.Add(Me.cbMonth)
        Me.pnlEnterDetails.Controls.Add(Me.cbYear)
        Me.pnlEnterDetails.Location = New System.Drawing.Point(100, 40)
        Me.pnlEnterDetails.Name = "pnlEnterDetails"
        Me.pnlEnterDetails.Size = New System.Drawing.Size(800, 520)
        Me.pnlEnterDetails.TabIndex = 15
        '
        'lblEnterYourDetails
        '
        Me.lblEnterYourDetails.AutoSize = True
        Me.lblEnterYourDetails.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnterYourDetails.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblEnterYourDetails.Location = New System.Drawing.Point(20, 10)
        Me.lblEnterYourDetails.Name = "lblEnterYourDetails"
        Me.lblEnterYourDetails.TabIndex = 16
        Me.lblEnterYourDetails.Text = "Please enter your details"
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(20, 83)
        Me.lblFirstName.Name = "lblFirstName"
        Me.lblFirstName.TabIndex = 17
        Me.lblFirstName.Text = "First name"
        '
        'txtFName
        '
        Me.txtFName.Location = New System.Drawing.Point(300, 80)
        Me.txtFName.Name = "txtFName"
        Me.txtFName.Size = New System.Drawing.Size(420, 26)
        Me.txtFName.TabIndex = 18
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(20, 143)
        Me.lblLastName.Name = "lblLastName"
        Me.lblLastName.TabIndex = 19
        Me.lblLastName.Text = "Last name"
        '
        'txtLName
        '
        Me.txtLName.Location = New System.Drawing.Point(300, 140)
        Me.txtLName.Name = "txtLName"
        Me.txtLName.Size = New System.Drawing.Size(420, 26)
        Me.txtLName.TabIndex = 20
        '
        'lblDocumentID
        '
        Me.lblDocumentID.AutoSize = True
        Me.lblDocumentID.Location = New System.Drawing.Point(20, 203)
        Me.lblDocumentID.Name = "lblDocumentID"
        Me.lblDocumentID.TabIndex = 21
        Me.lblDocumentID.Text = "Identification document no."
        '
        'txtDocumentNo
        '
        Me.txtDocumentNo.Location = New System.Drawing.Point(300, 200)
        Me.txtDocumentNo.Name = "txtDocumentNo"
        Me.txtDocumentNo.Size = New System.Drawing.Size(420, 26)
        Me.txtDocumentNo.TabIndex = 22
        '
        'lblPositionName
        '
        Me.lblPositionName.AutoSize = True
        Me.lblPositionName.Location = New System.Drawing.Point(20, 263)
        Me.lblPositionName.Name = "lblPositionName"
        Me.lblPositionName.TabIndex = 23
        Me.lblPositionName.Text = "Position you apply for"
        '
        'txtPosition
        '
        Me.txtPosition.Location = New System.Drawing.Point(300, 260)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(420, 26)
        Me.txtPosition.TabIndex = 24
        '
        'lblNationality
        '
        Me.lblNationality.AutoSize = True
        Me.lblNationality.Location = New System.Drawing.Point(20, 323)
        Me.lblNationality.Name = "lblNationality"
        Me.lblNationality.TabIndex = 25
        Me.lblNationality.Text = "Nationality"
        '
        'txtNationality
        '
        Me.txtNationality.Location = New System.Drawing.Point(300, 320)
        Me.txtNationality.Name = "txtNationality"
        Me.txtNationality.Size = New System.Drawing.Size(420, 26)
        Me.txtNationality.TabIndex = 26
        '
        'lblBirthDate
        '
        Me.lblBirthDate.AutoSize = True
        Me.lblBirthDate.Location = New System.Drawing.Point(20, 383)
        Me.lblBirthDate.Name = "lblBirthDate"
        Me.lblBirthDate.TabIndex = 27
        Me.lblBirthDate.Text = "Date of birth"
        '
        'cbDay
        '
        Me.cbDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDay.FormattingEnabled = True
        Me.cbDay.Items.AddRange(New Object() {"Day", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cbDay.Location = New System.Drawing.Point(300, 380)
        Me.cbDay.Name = "cbDay"
        Me.cbDay.Size = New System.Drawing.Size(100, 28)
        Me.cbDay.TabIndex = 28
        '
        'cbMonth
        '
        Me.cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonth.FormattingEnabled = True
        Me.cbMonth.Items.AddRange(New Object() {"Month", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cbMonth.Location = New System.Drawing.Point(410, 380)
        Me.cbMonth.Name = "cbMonth"
        Me.cbMonth.Size = New System.Drawing.Size(110, 28)
        Me.cbMonth.TabIndex = 29
        '
        'cbYear
        '
        Me.cbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbYear.FormattingEnabled = True
        Me.cbYear.Items.AddRange(New Object() {"Year"})
        Me.cbYear.Location = New System.Drawing.Point(530, 380)
        Me.cbYear.Name = "cbYear"
        Me.cbYear.Size = New System.Drawing.Size(110, 28)
        Me.cbYear.TabIndex = 30
        '
        'pnlSelectPosContainer
        '
        Me.pnlSelectPosContainer.Controls.Add(Me.lblSelectPositionLevel)
        Me.pnlSelectPosContainer.Controls.Add(Me.pnlSelectPosition)
        Me.pnlSelectPosContainer.Location = New System.Drawing.Point(100, 40)
        Me.pnlSelectPosContainer.Name = "pnlSelectPosContainer"
        Me.pnlSelectPosContainer.Size = New System.Drawing.Size(800, 400)
        Me.pnlSelectPosContainer.TabIndex = 31
        '
        'lblSelectPositionLevel
        '
        Me.lblSelectPositionLevel.AutoSize = True
        Me.lblSelectPositionLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectPositionLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblSelectPositionLevel.Location = New System.Drawing.Point(20, 10)
        Me.lblSelectPositionLevel.Name = "lblSelectPositionLevel"
        Me.lblSelectPositionLevel.TabIndex = 32
        Me.lblSelectPositionLevel.Text = "Select the level of the position"
        '
        'pnlSelectPosition
        '
        Me.pnlSelectPosition.Controls.Add(Me.BtnPosEntryLevel)
        Me.pnlSelectPosition.Controls.Add(Me.BtnPosJuniorManagement)
        Me.pnlSelectPosition.Location = New System.Drawing.Point(20, 80)
        Me.pnlSelectPosition.Name = "pnlSelectPosition"
        Me.pnlSelectPosition.Size = New System.Drawing.Size(600, 100)
        Me.pnlSelectPosition.TabIndex = 33
        '
        'BtnPosEntryLevel
        '
        Me.BtnPosEntryLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnPosEntryLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPosEntryLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnPosEntryLevel.Location = New System.Drawing.Point(0, 10)
        Me.BtnPosEntryLevel.Name = "BtnPosEntryLevel"
        Me.BtnPosEntryLevel.Size = New System.Drawing.Size(260, 70)
        Me.BtnPosEntryLevel.TabIndex = 34
        Me.BtnPosEntryLevel.Tag = "1"
        Me.BtnPosEntryLevel.Text = "Entry Level"
        Me.BtnPosEntryLevel.UseVisualStyleBackColor = False
        '
        'BtnPosJuniorManagement
        '
        Me.BtnPosJuniorManagement.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnPosJuniorManagement.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnPosJuniorManagement.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnPosJuniorManagement.Location = New System.Drawing.Point(290, 10)
        Me.BtnPosJuniorManagement.Name = "BtnPosJuniorManagement"
        Me.BtnPosJuniorManagement.Size = New System.Drawing.Size(260, 70)
        Me.BtnPosJuniorManagement.TabIndex = 35
        Me.BtnPosJuniorManagement.Tag = "2"
        Me.BtnPosJuniorManagement.Text = "Junior Management"
        Me.BtnPosJuniorManagement.UseVisualStyleBackColor = False
        '
        'pnlAboutTest
        '
        Me.pnlAboutTest.Controls.Add(Me.lblAboutTheTest)
        Me.pnlAboutTest.Controls.Add(Me.lblAboutTest1)
        Me.pnlAboutTest.Controls.Add(Me.lblAboutTest2)
        Me.pnlAboutTest.Location = New System.Drawing.Point(100, 40)
        Me.pnlAboutTest.Name = "pnlAboutTest"
        Me.pnlAboutTest.Size = New System.Drawing.Size(900, 400)
        Me.pnlAboutTest.TabIndex = 36
        '
        'lblAboutTheTest
        '
        Me.lblAboutTheTest.AutoSize = True
        Me.lblAboutTheTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAboutTheTest.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblAboutTheTest.Location = New System.Drawing.Point(20, 10)
        Me.lblAboutTheTest.Name = "lblAboutTheTest"
        Me.lblAboutTheTest.TabIndex = 37
        Me.lblAboutTheTest.Text = "About the test"
        '
        'lblAboutTest1
        '
        Me.lblAboutTest1.AutoSize = False
        Me.lblAboutTest1.Location = New System.Drawing.Point(20, 70)
        Me.lblAboutTest1.Name = "lblAboutTest1"
        Me.lblAboutTest1.Size = New System.Drawing.Size(820, 60)
        Me.lblAboutTest1.TabIndex = 38
        Me.lblAboutTest1.Text = "The test has 50 questions in five modules. For most questions choose the one right answer: click it, or press a, b, c, d or 1, 2, 3, 4."
        '
        'lblAboutTest2
        '
        Me.lblAboutTest2.AutoSize = False
        Me.lblAboutTest2.Location = New System.Drawing.Point(20, 140)
        Me.lblAboutTest2.Name = "lblAboutTest2"
        Me.lblAboutTest2.Size = New System.Drawing.Size(820, 80)
        Me.lblAboutTest2.TabIndex = 39
        Me.lblAboutTest2.Text = "Some questions ask you to put four answers in order: drag each answer into its box. You can go back to any question before you finish the test. The time you take is recorded."
        '
        'pnlSelectDeptContainer
        '
        Me.pnlSelectDeptContainer.Controls.Add(Me.lblSelectYourDepartment)
        Me.pnlSelectDeptContainer.Controls.Add(Me.pnlSelectDepartment)
        Me.pnlSelectDeptContainer.Controls.Add(Me.pnlSelectDepartment2)
        Me.pnlSelectDeptContainer.Controls.Add(Me.pnlSelectDepartmentPLUS)
        Me.pnlSelectDeptContainer.Location = New System.Drawing.Point(100, 40)
        Me.pnlSelectDeptContainer.Name = "pnlSelectDeptContainer"
        Me.pnlSelectDeptContainer.Size = New System.Drawing.Size(900, 420)
        Me.pnlSelectDeptContainer.TabIndex = 40
        '
        'lblSelectYourDepartment
        '
        Me.lblSelectYourDepartment.AutoSize = True
        Me.lblSelectYourDepartment.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelectYourDepartment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblSelectYourDepartment.Location = New System.Drawing.Point(20, 10)
        Me.lblSelectYourDepartment.Name = "lblSelectYourDepartment"
        Me.lblSelectYourDepartment.TabIndex = 41
        Me.lblSelectYourDepartment.Text = "Select your department"
        '
        'pnlSelectDepartment
        '
        Me.pnlSelectDepartment.Controls.Add(Me.btnDeptRestaurant)
        Me.pnlSelectDepartment.Controls.Add(Me.btnDeptBar)
        Me.pnlSelectDepartment.Controls.Add(Me.btnDeptHousekeeping)
        Me.pnlSelectDepartment.Controls.Add(Me.BtnDeptGalleyService)
        Me.pnlSelectDepartment.Controls.Add(Me.BtnDeptSommelier)
        Me.pnlSelectDepartment.Controls.Add(Me.BtnDeptButchery)
        Me.pnlSelectDepartment.Controls.Add(Me.btnDeptBakery)
        Me.pnlSelectDepartment.Controls.Add(Me.btnDeptPastry)
        Me.pnlSelectDepartment.Controls.Add(Me.btnDeptHotKitchen)
        Me.pnlSelectDepartment.Location = New System.Drawing.Point(20, 80)
        Me.pnlSelectDepartment.Name = "pnlSelectDepartment"
        Me.pnlSelectDepartment.Size = New System.Drawing.Size(840, 300)
        Me.pnlSelectDepartment.TabIndex = 42
        '
        'pnlSelectDepartment2
        '
        Me.pnlSelectDepartment2.Controls.Add(Me.BtnDeptContinental)
        Me.pnlSelectDepartment2.Controls.Add(Me.BtnDeptAsian)
        Me.pnlSelectDepartment2.Controls.Add(Me.BtnDeptSouthAmerican)
        Me.pnlSelectDepartment2.Controls.Add(Me.BtnDeptIndian)
        Me.pnlSelectDepartment2.Controls.Add(Me.BtnDeptBackToFirstLevel)
        Me.pnlSelectDepartment2.Location = New System.Drawing.Point(20, 80)
        Me.pnlSelectDepartment2.Name = "pnlSelectDepartment2"
        Me.pnlSelectDepartment2.Size = New System.Drawing.Size(840, 300)
        Me.pnlSelectDepartment2.TabIndex = 43
        Me.pnlSelectDepartment2.Visible = False
        '
        'pnlSelectDepartmentPLUS
        '
        Me.pnlSelectDepartmentPLUS.Controls.Add(Me.BtnDeptCulinaryPlus)
        Me.pnlSelectDepartmentPLUS.Controls.Add(Me.BtnDeptPastryPlus)
        Me.pnlSelectDepartmentPLUS.Controls.Add(Me.BtnDeptBakeryPlus)
        Me.pnlSelectDepartmentPLUS.Controls.Add(Me.BtnDeptButcheryPlus)
        Me.pnlSelectDepartmentPLUS.Location = New System.Drawing.Point(20, 80)
        Me.pnlSelectDepartmentPLUS.Name = "pnlSelectDepartmentPLUS"
        Me.pnlSelectDepartmentPLUS.Size = New System.Drawing.Size(840, 300)
        Me.pnlSelectDepartmentPLUS.TabIndex = 44
        Me.pnlSelectDepartmentPLUS.Visible = False
        '
        'btnDeptRestaurant
        '
        Me.btnDeptRestaurant.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnDeptRestaurant.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeptRestaurant.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.btnDeptRestaurant.Location = New System.Drawing.Point(0, 10)
        Me.btnDeptRestaurant.Name = "btnDeptRestaurant"
        Me.btnDeptRestaurant.Size = New System.Drawing.Size(260, 70)
        Me.btnDeptRestaurant.TabIndex = 45
        Me.btnDeptRestaurant.Tag = "2"
        Me.btnDeptRestaurant.Text = "Restaurant"
        Me.btnDeptRestaurant.UseVisualStyleBackColor = False
        '
        'btnDeptBar
        '
        Me.btnDeptBar.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnDeptBar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeptBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.btnDeptBar.Location = New System.Drawing.Point(280, 10)
        Me.btnDeptBar.Name = "btnDeptBar"
        Me.btnDeptBar.Size = New System.Drawing.Size(260, 70)
        Me.btnDeptBar.TabIndex = 46
        Me.btnDeptBar.Tag = "3"
        Me.btnDeptBar.Text = "Bar"
        Me.btnDeptBar.UseVisualStyleBackColor = False
        '
        'btnDeptHousekeeping
        '
        Me.btnDeptHousekeeping.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnDeptHousekeeping.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeptHousekeeping.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.btnDeptHousekeeping.Location = New System.Drawing.Point(560, 10)
        Me.btnDeptHousekeeping.Name = "btnDeptHousekeeping"
        Me.btnDeptHousekeeping.Size = New System.Drawing.Size(260, 70)
        Me.btnDeptHousekeeping.TabIndex = 47
        Me.btnDeptHousekeeping.Tag = "4"
        Me.btnDeptHousekeeping.Text = "Housekeeping"
        Me.btnDeptHousekeeping.UseVisualStyleBackColor = False
        '
        'BtnDeptGalleyService
        '
        Me.BtnDeptGalleyService.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptGalleyService.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptGalleyService.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptGalleyService.Location = New System.Drawing.Point(0, 100)
        Me.BtnDeptGalleyService.Name = "BtnDeptGalleyService"
        Me.BtnDeptGalleyService.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptGalleyService.TabIndex = 48
        Me.BtnDeptGalleyService.Tag = "5"
        Me.BtnDeptGalleyService.Text = "Galley Service"
        Me.BtnDeptGalleyService.UseVisualStyleBackColor = False
        '
        'BtnDeptSommelier
        '
        Me.BtnDeptSommelier.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptSommelier.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptSommelier.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptSommelier.Location = New System.Drawing.Point(280, 100)
        Me.BtnDeptSommelier.Name = "BtnDeptSommelier"
        Me.BtnDeptSommelier.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptSommelier.TabIndex = 49
        Me.BtnDeptSommelier.Tag = "6"
        Me.BtnDeptSommelier.Text = "Sommelier"
        Me.BtnDeptSommelier.UseVisualStyleBackColor = False
        '
        'BtnDeptButchery
        '
        Me.BtnDeptButchery.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptButchery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptButchery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptButchery.Location = New System.Drawing.Point(560, 100)
        Me.BtnDeptButchery.Name = "BtnDeptButchery"
        Me.BtnDeptButchery.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptButchery.TabIndex = 50
        Me.BtnDeptButchery.Tag = "7"
        Me.BtnDeptButchery.Text = "Butchery"
        Me.BtnDeptButchery.UseVisualStyleBackColor = False
        '
        'btnDeptBakery
        '
        Me.btnDeptBakery.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnDeptBakery.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeptBakery.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.btnDeptBakery.Location = New System.Drawing.Point(0, 190)
        Me.btnDeptBakery.Name = "btnDeptBakery"
        Me.btnDeptBakery.Size = New System.Drawing.Size(260, 70)
        Me.btnDeptBakery.TabIndex = 51
        Me.btnDeptBakery.Tag = "8"
        Me.btnDeptBakery.Text = "Bakery"
        Me.btnDeptBakery.UseVisualStyleBackColor = False
        '
        'btnDeptPastry
        '
        Me.btnDeptPastry.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnDeptPastry.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeptPastry.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.btnDeptPastry.Location = New System.Drawing.Point(280, 190)
        Me.btnDeptPastry.Name = "btnDeptPastry"
        Me.btnDeptPastry.Size = New System.Drawing.Size(260, 70)
        Me.btnDeptPastry.TabIndex = 52
        Me.btnDeptPastry.Tag = "9"
        Me.btnDeptPastry.Text = "Pastry"
        Me.btnDeptPastry.UseVisualStyleBackColor = False
        '
        'btnDeptHotKitchen
        '
        Me.btnDeptHotKitchen.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.btnDeptHotKitchen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeptHotKitchen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.btnDeptHotKitchen.Location = New System.Drawing.Point(560, 190)
        Me.btnDeptHotKitchen.Name = "btnDeptHotKitchen"
        Me.btnDeptHotKitchen.Size = New System.Drawing.Size(260, 70)
        Me.btnDeptHotKitchen.TabIndex = 53
        Me.btnDeptHotKitchen.Text = "Hot Kitchen ►"
        Me.btnDeptHotKitchen.UseVisualStyleBackColor = False
        '
        'BtnDeptContinental
        '
        Me.BtnDeptContinental.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptContinental.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptContinental.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptContinental.Location = New System.Drawing.Point(0, 10)
        Me.BtnDeptContinental.Name = "BtnDeptContinental"
        Me.BtnDeptContinental.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptContinental.TabIndex = 54
        Me.BtnDeptContinental.Tag = "19"
        Me.BtnDeptContinental.Text = "Continental"
        Me.BtnDeptContinental.UseVisualStyleBackColor = False
        '
        'BtnDeptAsian
        '
        Me.BtnDeptAsian.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptAsian.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptAsian.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptAsian.Location = New System.Drawing.Point(280, 10)
        Me.BtnDeptAsian.Name = "BtnDeptAsian"
        Me.BtnDeptAsian.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptAsian.TabIndex = 55
        Me.BtnDeptAsian.Tag = "20"
        Me.BtnDeptAsian.Text = "Asian"
        Me.BtnDeptAsian.UseVisualStyleBackColor = False
        '
        'BtnDeptSouthAmerican
        '
        Me.BtnDeptSouthAmerican.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptSouthAmerican.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptSouthAmerican.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptSouthAmerican.Location = New System.Drawing.Point(560, 10)
        Me.BtnDeptSouthAmerican.Name = "BtnDeptSouthAmerican"
        Me.BtnDeptSouthAmerican.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptSouthAmerican.TabIndex = 56
        Me.BtnDeptSouthAmerican.Tag = "21"
        Me.BtnDeptSouthAmerican.Text = "South American"
        Me.BtnDeptSouthAmerican.UseVisualStyleBackColor = False
        '
        'BtnDeptIndian
        '
        Me.BtnDeptIndian.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptIndian.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptIndian.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptIndian.Location = New System.Drawing.Point(0, 100)
        Me.BtnDeptIndian.Name = "BtnDeptIndian"
        Me.BtnDeptIndian.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptIndian.TabIndex = 57
        Me.BtnDeptIndian.Tag = "22"
        Me.BtnDeptIndian.Text = "Indian"
        Me.BtnDeptIndian.UseVisualStyleBackColor = False
        '
        'BtnDeptBackToFirstLevel
        '
        Me.BtnDeptBackToFirstLevel.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptBackToFirstLevel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptBackToFirstLevel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptBackToFirstLevel.Location = New System.Drawing.Point(280, 100)
        Me.BtnDeptBackToFirstLevel.Name = "BtnDeptBackToFirstLevel"
        Me.BtnDeptBackToFirstLevel.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptBackToFirstLevel.TabIndex = 58
        Me.BtnDeptBackToFirstLevel.Text = "◄ Other departments"
        Me.BtnDeptBackToFirstLevel.UseVisualStyleBackColor = False
        '
        'BtnDeptCulinaryPlus
        '
        Me.BtnDeptCulinaryPlus.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptCulinaryPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptCulinaryPlus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptCulinaryPlus.Location = New System.Drawing.Point(0, 10)
        Me.BtnDeptCulinaryPlus.Name = "BtnDeptCulinaryPlus"
        Me.BtnDeptCulinaryPlus.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptCulinaryPlus.TabIndex = 59
        Me.BtnDeptCulinaryPlus.Tag = "10"
        Me.BtnDeptCulinaryPlus.Text = "Culinary +"
        Me.BtnDeptCulinaryPlus.UseVisualStyleBackColor = False
        '
        'BtnDeptPastryPlus
        '
        Me.BtnDeptPastryPlus.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptPastryPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptPastryPlus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptPastryPlus.Location = New System.Drawing.Point(280, 10)
        Me.BtnDeptPastryPlus.Name = "BtnDeptPastryPlus"
        Me.BtnDeptPastryPlus.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptPastryPlus.TabIndex = 60
        Me.BtnDeptPastryPlus.Tag = "11"
        Me.BtnDeptPastryPlus.Text = "Pastry +"
        Me.BtnDeptPastryPlus.UseVisualStyleBackColor = False
        '
        'BtnDeptBakeryPlus
        '
        Me.BtnDeptBakeryPlus.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptBakeryPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptBakeryPlus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptBakeryPlus.Location = New System.Drawing.Point(560, 10)
        Me.BtnDeptBakeryPlus.Name = "BtnDeptBakeryPlus"
        Me.BtnDeptBakeryPlus.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptBakeryPlus.TabIndex = 61
        Me.BtnDeptBakeryPlus.Tag = "12"
        Me.BtnDeptBakeryPlus.Text = "Bakery +"
        Me.BtnDeptBakeryPlus.UseVisualStyleBackColor = False
        '
        'BtnDeptButcheryPlus
        '
        Me.BtnDeptButcheryPlus.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.BtnDeptButcheryPlus.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BtnDeptButcheryPlus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.BtnDeptButcheryPlus.Location = New System.Drawing.Point(0, 100)
        Me.BtnDeptButcheryPlus.Name = "BtnDeptButcheryPlus"
        Me.BtnDeptButcheryPlus.Size = New System.Drawing.Size(260, 70)
        Me.BtnDeptButcheryPlus.TabIndex = 62
        Me.BtnDeptButcheryPlus.Tag = "13"
        Me.BtnDeptButcheryPlus.Text = "Butchery +"
        Me.BtnDeptButcheryPlus.UseVisualStyleBackColor = False
        '
        'pnlQuestionHolderS
        '
        Me.pnlQuestionHolderS.Controls.Add(Me.lblQuestionModule)
        Me.pnlQuestionHolderS.Controls.Add(Me.lblQuestionText)
        Me.pnlQuestionHolderS.Controls.Add(Me.picQuestion)
        Me.pnlQuestionHolderS.Controls.Add(Me.rbtnOption1)
        Me.pnlQuestionHolderS.Controls.Add(Me.rbtnOption2)
        Me.pnlQuestionHolderS.Controls.Add(Me.rbtnOption3)
        Me.pnlQuestionHolderS.Controls.Add(Me.rbtnOption4)
        Me.pnlQuestionHolderS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuestionHolderS.Location = New System.Drawing.Point(3, 3)
        Me.pnlQuestionHolderS.Name = "pnlQuestionHolderS"
        Me.pnlQuestionHolderS.Size = New System.Drawing.Size(1250, 810)
        Me.pnlQuestionHolderS.TabIndex = 63
        '
        'lblQuestionModule
        '
        Me.lblQuestionModule.AutoSize = True
        Me.lblQuestionModule.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionModule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblQuestionModule.Location = New System.Drawing.Point(27, 15)
        Me.lblQuestionModule.Name = "lblQuestionModule"
        Me.lblQuestionModule.TabIndex = 64
        Me.lblQuestionModule.Text = "MODULE"
        '
        'lblQuestionText
        '
        Me.lblQuestionText.AutoSize = False
        Me.lblQuestionText.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionText.Location = New System.Drawing.Point(27, 50)
        Me.lblQuestionText.Name = "lblQuestionText"
        Me.lblQuestionText.Size = New System.Drawing.Size(1000, 90)
        Me.lblQuestionText.TabIndex = 65
        Me.lblQuestionText.Text = "Question"
        '
        'picQuestion
        '
        Me.picQuestion.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picQuestion.Location = New System.Drawing.Point(560, 150)
        Me.picQuestion.Name = "picQuestion"
        Me.picQuestion.Size = New System.Drawing.Size(400, 300)
        Me.picQuestion.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picQuestion.TabIndex = 66
        Me.picQuestion.TabStop = False
        Me.picQuestion.Visible = False
        '
        'rbtnOption1
        '
        Me.rbtnOption1.AutoSize = True
        Me.rbtnOption1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.rbtnOption1.Location = New System.Drawing.Point(27, 150)
        Me.rbtnOption1.MinimumSize = New System.Drawing.Size(800, 35)
        Me.rbtnOption1.Name = "rbtnOption1"
        Me.rbtnOption1.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.rbtnOption1.Size = New System.Drawing.Size(800, 35)
        Me.rbtnOption1.TabIndex = 67
        Me.rbtnOption1.TabStop = True
        Me.rbtnOption1.Tag = "A"
        Me.rbtnOption1.Text = "Option A"
        Me.rbtnOption1.UseVisualStyleBackColor = False
        '
        'rbtnOption2
        '
        Me.rbtnOption2.AutoSize = True
        Me.rbtnOption2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.rbtnOption2.Location = New System.Drawing.Point(27, 205)
        Me.rbtnOption2.MinimumSize = New System.Drawing.Size(800, 35)
        Me.rbtnOption2.Name = "rbtnOption2"
        Me.rbtnOption2.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.rbtnOption2.Size = New System.Drawing.Size(800, 35)
        Me.rbtnOption2.TabIndex = 68
        Me.rbtnOption2.TabStop = True
        Me.rbtnOption2.Tag = "B"
        Me.rbtnOption2.Text = "Option B"
        Me.rbtnOption2.UseVisualStyleBackColor = False
        '
        'rbtnOption3
        '
        Me.rbtnOption3.AutoSize = True
        Me.rbtnOption3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.rbtnOption3.Location = New System.Drawing.Point(27, 260)
        Me.rbtnOption3.MinimumSize = New System.Drawing.Size(800, 35)
        Me.rbtnOption3.Name = "rbtnOption3"
        Me.rbtnOption3.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.rbtnOption3.Size = New System.Drawing.Size(800, 35)
        Me.rbtnOption3.TabIndex = 69
        Me.rbtnOption3.TabStop = True
        Me.rbtnOption3.Tag = "C"
        Me.rbtnOption3.Text = "Option C"
        Me.rbtnOption3.UseVisualStyleBackColor = False
        '
        'rbtnOption4
        '
        Me.rbtnOption4.AutoSize = True
        Me.rbtnOption4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.rbtnOption4.Location = New System.Drawing.Point(27, 315)
        Me.rbtnOption4.MinimumSize = New System.Drawing.Size(800, 35)
        Me.rbtnOption4.Name = "rbtnOption4"
        Me.rbtnOption4.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.rbtnOption4.Size = New System.Drawing.Size(800, 35)
        Me.rbtnOption4.TabIndex = 70
        Me.rbtnOption4.TabStop = True
        Me.rbtnOption4.Tag = "D"
        Me.rbtnOption4.Text = "Option D"
        Me.rbtnOption4.UseVisualStyleBackColor = False
        '
        'pnlQuestionHolderM
        '
        Me.pnlQuestionHolderM.Controls.Add(Me.lblQuestionModule2)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblQuestionText2)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblExplanation)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblDragAnswerA)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblDragAnswerB)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblDragAnswerC)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblDragAnswerD)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblAnswerPos1)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblAnswerPos2)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblAnswerPos3)
        Me.pnlQuestionHolderM.Controls.Add(Me.lblAnswerPos4)
        Me.pnlQuestionHolderM.Controls.Add(Me.txtAnswer)
        Me.pnlQuestionHolderM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuestionHolderM.Location = New System.Drawing.Point(3, 3)
        Me.pnlQuestionHolderM.Name = "pnlQuestionHolderM"
        Me.pnlQuestionHolderM.Size = New System.Drawing.Size(1250, 810)
        Me.pnlQuestionHolderM.TabIndex = 71
        Me.pnlQuestionHolderM.Visible = False
        '
        'lblQuestionModule2
        '
        Me.lblQuestionModule2.AutoSize = True
        Me.lblQuestionModule2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionModule2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblQuestionModule2.Location = New System.Drawing.Point(27, 15)
        Me.lblQuestionModule2.Name = "lblQuestionModule2"
        Me.lblQuestionModule2.TabIndex = 72
        Me.lblQuestionModule2.Text = "MODULE"
        '
        'lblQuestionText2
        '
        Me.lblQuestionText2.AutoSize = False
        Me.lblQuestionText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestionText2.Location = New System.Drawing.Point(27, 50)
        Me.lblQuestionText2.Name = "lblQuestionText2"
        Me.lblQuestionText2.Size = New System.Drawing.Size(1000, 90)
        Me.lblQuestionText2.TabIndex = 73
        Me.lblQuestionText2.Text = "Question"
        '
        'lblExplanation
        '
        Me.lblExplanation.AutoSize = False
        Me.lblExplanation.ForeColor = System.Drawing.Color.DimGray
        Me.lblExplanation.Location = New System.Drawing.Point(27, 160)
        Me.lblExplanation.Name = "lblExplanation"
        Me.lblExplanation.Size = New System.Drawing.Size(900, 50)
        Me.lblExplanation.TabIndex = 74
        Me.lblExplanation.Text = "Drag each answer below into a box, from 1 (first) to 4 (last). Drop it on one box only."
        '
        'lblDragAnswerA
        '
        Me.lblDragAnswerA.AutoSize = False
        Me.lblDragAnswerA.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblDragAnswerA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDragAnswerA.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDragAnswerA.Location = New System.Drawing.Point(27, 451)
        Me.lblDragAnswerA.Name = "lblDragAnswerA"
        Me.lblDragAnswerA.Size = New System.Drawing.Size(200, 100)
        Me.lblDragAnswerA.TabIndex = 75
        Me.lblDragAnswerA.Text = "Answer A"
        Me.lblDragAnswerA.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDragAnswerB
        '
        Me.lblDragAnswerB.AutoSize = False
        Me.lblDragAnswerB.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblDragAnswerB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDragAnswerB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDragAnswerB.Location = New System.Drawing.Point(240, 451)
        Me.lblDragAnswerB.Name = "lblDragAnswerB"
        Me.lblDragAnswerB.Size = New System.Drawing.Size(200, 100)
        Me.lblDragAnswerB.TabIndex = 76
        Me.lblDragAnswerB.Text = "Answer B"
        Me.lblDragAnswerB.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDragAnswerC
        '
        Me.lblDragAnswerC.AutoSize = False
        Me.lblDragAnswerC.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblDragAnswerC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDragAnswerC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDragAnswerC.Location = New System.Drawing.Point(453, 451)
        Me.lblDragAnswerC.Name = "lblDragAnswerC"
        Me.lblDragAnswerC.Size = New System.Drawing.Size(200, 100)
        Me.lblDragAnswerC.TabIndex = 77
        Me.lblDragAnswerC.Text = "Answer C"
        Me.lblDragAnswerC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDragAnswerD
        '
        Me.lblDragAnswerD.AutoSize = False
        Me.lblDragAnswerD.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.lblDragAnswerD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDragAnswerD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblDragAnswerD.Location = New System.Drawing.Point(666, 451)
        Me.lblDragAnswerD.Name = "lblDragAnswerD"
        Me.lblDragAnswerD.Size = New System.Drawing.Size(200, 100)
        Me.lblDragAnswerD.TabIndex = 78
        Me.lblDragAnswerD.Text = "Answer D"
        Me.lblDragAnswerD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnswerPos1
        '
        Me.lblAnswerPos1.AutoSize = False
        Me.lblAnswerPos1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnswerPos1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerPos1.ForeColor = System.Drawing.Color.Silver
        Me.lblAnswerPos1.Location = New System.Drawing.Point(27, 242)
        Me.lblAnswerPos1.Name = "lblAnswerPos1"
        Me.lblAnswerPos1.Size = New System.Drawing.Size(200, 100)
        Me.lblAnswerPos1.TabIndex = 79
        Me.lblAnswerPos1.Text = "1"
        Me.lblAnswerPos1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnswerPos2
        '
        Me.lblAnswerPos2.AutoSize = False
        Me.lblAnswerPos2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnswerPos2.Font = New System.Drawing.Font("Microsoft Sans Serif", 24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerPos2.ForeColor = System.Drawing.Color.Silver
        Me.lblAnswerPos2.Location = New System.Drawing.Point(240, 242)
        Me.lblAnswerPos2.Name = "lblAnswerPos2"
        Me.lblAnswerPos2.Size = New System.Drawing.Size(200, 100)
        Me.lblAnswerPos2.TabIndex = 80
        Me.lblAnswerPos2.Text = "2"
        Me.lblAnswerPos2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnswerPos3
        '
        Me.lblAnswerPos3.AutoSize = False
        Me.lblAnswerPos3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnswerPos3.Font = New System.Drawing.Font("Microsoft Sans Serif", 24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerPos3.ForeColor = System.Drawing.Color.Silver
        Me.lblAnswerPos3.Location = New System.Drawing.Point(453, 242)
        Me.lblAnswerPos3.Name = "lblAnswerPos3"
        Me.lblAnswerPos3.Size = New System.Drawing.Size(200, 100)
        Me.lblAnswerPos3.TabIndex = 81
        Me.lblAnswerPos3.Text = "3"
        Me.lblAnswerPos3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAnswerPos4
        '
        Me.lblAnswerPos4.AutoSize = False
        Me.lblAnswerPos4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblAnswerPos4.Font = New System.Drawing.Font("Microsoft Sans Serif", 24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAnswerPos4.ForeColor = System.Drawing.Color.Silver
        Me.lblAnswerPos4.Location = New System.Drawing.Point(666, 242)
        Me.lblAnswerPos4.Name = "lblAnswerPos4"
        Me.lblAnswerPos4.Size = New System.Drawing.Size(200, 100)
        Me.lblAnswerPos4.TabIndex = 82
        Me.lblAnswerPos4.Text = "4"
        Me.lblAnswerPos4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtAnswer
        '
        Me.txtAnswer.Location = New System.Drawing.Point(27, 580)
        Me.txtAnswer.Name = "txtAnswer"
        Me.txtAnswer.ReadOnly = True
        Me.txtAnswer.Size = New System.Drawing.Size(200, 26)
        Me.txtAnswer.TabIndex = 83
        Me.txtAnswer.TabStop = False
        '
        'pnlReviewContainer
        '
        Me.pnlReviewContainer.Controls.Add(Me.lblReviewTitle)
        Me.pnlReviewContainer.Controls.Add(Me.lblReview)
        Me.pnlReviewContainer.Controls.Add(Me.pnlUnAnsweredQuestions)
        Me.pnlReviewContainer.Controls.Add(Me.LinkLabel1)
        Me.pnlReviewContainer.Controls.Add(Me.LinkLabel2)
        Me.pnlReviewContainer.Location = New System.Drawing.Point(100, 40)
        Me.pnlReviewContainer.Name = "pnlReviewContainer"
        Me.pnlReviewContainer.Size = New System.Drawing.Size(1000, 700)
        Me.pnlReviewContainer.TabIndex = 84
        '
        'lblReviewTitle
        '
        Me.lblReviewTitle.AutoSize = True
        Me.lblReviewTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReviewTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblReviewTitle.Location = New System.Drawing.Point(20, 10)
        Me.lblReviewTitle.Name = "lblReviewTitle"
        Me.lblReviewTitle.TabIndex = 85
        Me.lblReviewTitle.Text = "Review your answers"
        '
        'lblReview
        '
        Me.lblReview.AutoSize = False
        Me.lblReview.Location = New System.Drawing.Point(20, 60)
        Me.lblReview.Name = "lblReview"
        Me.lblReview.Size = New System.Drawing.Size(950, 60)
        Me.lblReview.TabIndex = 86
        Me.lblReview.Text = ""
        '
        'pnlUnAnsweredQuestions
        '
        Me.pnlUnAnsweredQuestions.AutoScroll = True
        Me.pnlUnAnsweredQuestions.Location = New System.Drawing.Point(20, 130)
        Me.pnlUnAnsweredQuestions.Name = "pnlUnAnsweredQuestions"
        Me.pnlUnAnsweredQuestions.Size = New System.Drawing.Size(950, 500)
        Me.pnlUnAnsweredQuestions.TabIndex = 87
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(20, 640)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.TabIndex = 88
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "LinkLabel1"
        Me.LinkLabel1.Visible = False
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(20, 665)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.TabIndex = 89
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "LinkLabel2"
        Me.LinkLabel2.Visible = False
        '
        'pnlTestResults
        '
        Me.pnlTestResults.Controls.Add(Me.lblTestResults)
        Me.pnlTestResults.Controls.Add(Me.Label14)
        Me.pnlTestResults.Controls.Add(Me.lblFullName2)
        Me.pnlTestResults.Controls.Add(Me.lblApplicantName)
        Me.pnlTestResults.Controls.Add(Me.lblDocID)
        Me.pnlTestResults.Controls.Add(Me.lblDocumentNo)
        Me.pnlTestResults.Controls.Add(Me.lblPosition2)
        Me.pnlTestResults.Controls.Add(Me.lblPosition)
        Me.pnlTestResults.Controls.Add(Me.lblTestDate2)
        Me.pnlTestResults.Controls.Add(Me.lblTestDate)
        Me.pnlTestResults.Controls.Add(Me.Label15)
        Me.pnlTestResults.Controls.Add(Me.lblResultSummary)
        Me.pnlTestResults.Controls.Add(Me.lblTotalScore)
        Me.pnlTestResults.Controls.Add(Me.lblTimeLapsed)
        Me.pnlTestResults.Controls.Add(Me.Label16)
        Me.pnlTestResults.Controls.Add(Me.lblResultsByModule)
        Me.pnlTestResults.Controls.Add(Me.pnlResultsByModule)
        Me.pnlTestResults.Controls.Add(Me.btnStartNewExam)
        Me.pnlTestResults.Location = New System.Drawing.Point(100, 20)
        Me.pnlTestResults.Name = "pnlTestResults"
        Me.pnlTestResults.Size = New System.Drawing.Size(1000, 720)
        Me.pnlTestResults.TabIndex = 90
        '
        'lblTestResults
        '
        Me.lblTestResults.AutoSize = True
        Me.lblTestResults.Font = New System.Drawing.Font("Microsoft Sans Serif", 18!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestResults.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblTestResults.Location = New System.Drawing.Point(20, 10)
        Me.lblTestResults.Name = "lblTestResults"
        Me.lblTestResults.TabIndex = 91
        Me.lblTestResults.Text = "Test results"
        '
        'Label14
        '
        Me.Label14.AutoSize = False
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Location = New System.Drawing.Point(20, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(950, 2)
        Me.Label14.TabIndex = 92
        Me.Label14.Text = ""
        '
        'lblFullName2
        '
        Me.lblFullName2.AutoSize = True
        Me.lblFullName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFullName2.Location = New System.Drawing.Point(20, 70)
        Me.lblFullName2.Name = "lblFullName2"
        Me.lblFullName2.TabIndex = 93
        Me.lblFullName2.Text = "Full name:"
        '
        'lblApplicantName
        '
        Me.lblApplicantName.AutoSize = True
        Me.lblApplicantName.Location = New System.Drawing.Point(220, 70)
        Me.lblApplicantName.Name = "lblApplicantName"
        Me.lblApplicantName.TabIndex = 94
        Me.lblApplicantName.Text = "-"
        '
        'lblDocID
        '
        Me.lblDocID.AutoSize = True
        Me.lblDocID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocID.Location = New System.Drawing.Point(20, 105)
        Me.lblDocID.Name = "lblDocID"
        Me.lblDocID.TabIndex = 95
        Me.lblDocID.Text = "Document no.:"
        '
        'lblDocumentNo
        '
        Me.lblDocumentNo.AutoSize = True
        Me.lblDocumentNo.Location = New System.Drawing.Point(220, 105)
        Me.lblDocumentNo.Name = "lblDocumentNo"
        Me.lblDocumentNo.TabIndex = 96
        Me.lblDocumentNo.Text = "-"
        '
        'lblPosition2
        '
        Me.lblPosition2.AutoSize = True
        Me.lblPosition2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPosition2.Location = New System.Drawing.Point(20, 140)
        Me.lblPosition2.Name = "lblPosition2"
        Me.lblPosition2.TabIndex = 97
        Me.lblPosition2.Text = "Position:"
        '
        'lblPosition
        '
        Me.lblPosition.AutoSize = True
        Me.lblPosition.Location = New System.Drawing.Point(220, 140)
        Me.lblPosition.Name = "lblPosition"
        Me.lblPosition.TabIndex = 98
        Me.lblPosition.Text = "-"
        '
        'lblTestDate2
        '
        Me.lblTestDate2.AutoSize = True
        Me.lblTestDate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestDate2.Location = New System.Drawing.Point(20, 175)
        Me.lblTestDate2.Name = "lblTestDate2"
        Me.lblTestDate2.TabIndex = 99
        Me.lblTestDate2.Text = "Test date:"
        '
        'lblTestDate
        '
        Me.lblTestDate.AutoSize = True
        Me.lblTestDate.Location = New System.Drawing.Point(220, 175)
        Me.lblTestDate.Name = "lblTestDate"
        Me.lblTestDate.TabIndex = 100
        Me.lblTestDate.Text = "-"
        '
        'Label15
        '
        Me.Label15.AutoSize = False
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label15.Location = New System.Drawing.Point(20, 215)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(950, 2)
        Me.Label15.TabIndex = 101
        Me.Label15.Text = ""
        '
        'lblResultSummary
        '
        Me.lblResultSummary.AutoSize = True
        Me.lblResultSummary.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultSummary.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblResultSummary.Location = New System.Drawing.Point(20, 230)
        Me.lblResultSummary.Name = "lblResultSummary"
        Me.lblResultSummary.TabIndex = 102
        Me.lblResultSummary.Text = "Summary"
        '
        'lblTotalScore
        '
        Me.lblTotalScore.AutoSize = True
        Me.lblTotalScore.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalScore.Location = New System.Drawing.Point(20, 270)
        Me.lblTotalScore.Name = "lblTotalScore"
        Me.lblTotalScore.TabIndex = 103
        Me.lblTotalScore.Text = "Total score:"
        '
        'lblTimeLapsed
        '
        Me.lblTimeLapsed.AutoSize = True
        Me.lblTimeLapsed.Location = New System.Drawing.Point(20, 305)
        Me.lblTimeLapsed.Name = "lblTimeLapsed"
        Me.lblTimeLapsed.TabIndex = 104
        Me.lblTimeLapsed.Text = "Time elapsed:"
        '
        'Label16
        '
        Me.Label16.AutoSize = False
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label16.Location = New System.Drawing.Point(20, 340)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(950, 2)
        Me.Label16.TabIndex = 105
        Me.Label16.Text = ""
        '
        'lblResultsByModule
        '
        Me.lblResultsByModule.AutoSize = True
        Me.lblResultsByModule.Font = New System.Drawing.Font("Microsoft Sans Serif", 14!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultsByModule.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.lblResultsByModule.Location = New System.Drawing.Point(20, 355)
        Me.lblResultsByModule.Name = "lblResultsByModule"
        Me.lblResultsByModule.TabIndex = 106
        Me.lblResultsByModule.Text = "Results by module"
        '
        'pnlResultsByModule
        '
        Me.pnlResultsByModule.Location = New System.Drawing.Point(20, 390)
        Me.pnlResultsByModule.Name = "pnlResultsByModule"
        Me.pnlResultsByModule.Size = New System.Drawing.Size(950, 250)
        Me.pnlResultsByModule.TabIndex = 107
        '
        'btnStartNewExam
        '
        Me.btnStartNewExam.Location = New System.Drawing.Point(20, 650)
        Me.btnStartNewExam.Name = "btnStartNewExam"
        Me.btnStartNewExam.Size = New System.Drawing.Size(220, 45)
        Me.btnStartNewExam.TabIndex = 110
        Me.btnStartNewExam.Text = "Start a new test"
        Me.btnStartNewExam.UseVisualStyleBackColor = False
        Me.btnStartNewExam.Visible = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(67, Byte), Integer), CType(CType(114, Byte), Integer))
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1264, 80)
        Me.pnlHeader.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 80)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer1.Size = New System.Drawing.Size(1264, 905)
        Me.SplitContainer1.SplitterDistance = 825
        Me.SplitContainer1.TabIndex = 2
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tabMainSteps)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlMainControl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlQuestionsControl)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlReviewControl)
        '
        'Lorvera
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1264, 985)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1024, 700)
        Me.Name = "Lorvera"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lorvera"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlResultsByModule.ResumeLayout(False)
        Me.pnlResultsByModule.PerformLayout()
        Me.pnlTestResults.ResumeLayout(False)
        Me.pnlTestResults.PerformLayout()
        Me.pnlReviewContainer.ResumeLayout(False)
        Me.pnlReviewContainer.PerformLayout()
        Me.pnlQuestionHolderM.ResumeLayout(False)
        Me.pnlQuestionHolderM.PerformLayout()
        CType(Me.picQuestion, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlQuestionHolderS.ResumeLayout(False)
        Me.pnlQuestionHolderS.PerformLayout()
        Me.pnlSelectDepartmentPLUS.ResumeLayout(False)
        Me.pnlSelectDepartment2.ResumeLayout(False)
        Me.pnlSelectDepartment.ResumeLayout(False)
        Me.pnlSelectDeptContainer.ResumeLayout(False)
        Me.pnlSelectDeptContainer.PerformLayout()
        Me.pnlAboutTest.ResumeLayout(False)
        Me.pnlAboutTest.PerformLayout()
        Me.pnlSelectPosition.ResumeLayout(False)
        Me.pnlSelectPosContainer.ResumeLayout(False)
        Me.pnlSelectPosContainer.PerformLayout()
        Me.pnlEnterDetails.ResumeLayout(False)
        Me.pnlEnterDetails.PerformLayout()
        Me.pnlReviewControl.ResumeLayout(False)
        Me.pnlQuestionsControl.ResumeLayout(False)
        Me.pnlQuestionsControl.PerformLayout()
        Me.pnlMainControl.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tabMainSteps.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
