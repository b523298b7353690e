' Loads exam modules and randomly ordered questions from an OLE DB database into shared tables,
' then drives the question screen. Single-choice questions use four radio buttons. Other questions
' use four draggable labels dropped onto four slots. Each answer lives in the Qus_Answer column of
' its g_dtQuestions row and is saved through UpdateQuestionAnswer, with Qus_NeedUpdate marking a
' row whose save has not succeeded. Rows are addressed by 1-based question order, so LoadQuestion
' must set g_numCurrentQuestion before OptionSelected or ChoicesUpdated run. On question 50 the
' unanswered list is rebuilt, and the finish button replaces Next only when nothing is left
' unanswered.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb

Partial Public Class Lorvera
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces g_dtModules with the module rows for one exam kind. When intPosition is 1, it takes
    ''' rows with a positive Mod_UseStandard, sorted by that value. Any other value takes rows with
    ''' a positive Mod_UseManagement instead.
    ''' </summary>
    Public Sub LoadModules(ByVal intPosition As Integer)

        Using oleConnDefault As New OleDbConnection(g_strConnString)
            Dim cmdQueryDefault As New OleDbCommand
            cmdQueryDefault.Connection = oleConnDefault

            If intPosition = 1 Then
                cmdQueryDefault.CommandText = "SELECT * From tblModules WHERE Mod_UseStandard > 0 ORDER BY Mod_UseStandard"
            Else
                cmdQueryDefault.CommandText = "SELECT * From tblModules WHERE Mod_UseManagement > 0 ORDER BY Mod_UseManagement"
            End If

            ' CommandTimeout is in seconds, so 2700 allows the query up to 45 minutes before it
            ' fails into the Catch.
            cmdQueryDefault.CommandTimeout = 2700
            cmdQueryDefault.CommandType = CommandType.Text

            Try
                Dim dtadapt As OleDbDataAdapter = New OleDbDataAdapter(cmdQueryDefault)
                Dim oleDS As New DataSet
                ' Fill opens the closed connection itself and closes it again when done, so the
                ' command needs no explicit Open.
                dtadapt.Fill(oleDS, "dtModules")
                ' If Fill fails, the error is shown and g_dtModules is left empty.
                g_dtModules = oleDS.Tables("dtModules")
            Catch ex As Exception
                g_dtModules = New DataTable
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' Guard only; the Using block disposes the connection in every case after this.
                If oleConnDefault.State = ConnectionState.Open Then
                    oleConnDefault.Close()
                End If
            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Returns up to numMaxQuestions questions for one department and module in random order. Each
    ''' row carries the module name, every question column, an empty Qus_Answer and a Qus_NeedUpdate
    ''' of "no"; LoadQuestion, OptionSelected and ChoicesUpdated all read and write these two added
    ''' columns.
    ''' </summary>
    Public Function GetRandomQuestionByModuleAndDepartment(ByVal numModule As Integer, ByVal numMaxQuestions As Integer, ByVal numDepartment As Integer) As DataTable

        Using oleConnDefault As OleDbConnection = New OleDb.OleDbConnection(g_strConnString)
            Dim cmdQueryDefault As OleDbCommand = New OleDb.OleDbCommand

            cmdQueryDefault.Connection = oleConnDefault
            ' The TOP count is concatenated because it is an Integer and cannot be a parameter.
            ' RandomValue mixes the current time with each Qus_ID, so rows get differing sort keys
            ' and the order changes between runs.
            cmdQueryDefault.CommandText = "SELECT TOP " + CStr(numMaxQuestions) + " tblModules.Mod_Name, *, '' As Qus_Answer, 'no' As Qus_NeedUpdate FROM tblModules INNER JOIN (SELECT *, Rnd(INT(NOW*Qus_ID)-NOW*Qus_ID) AS RandomValue        FROM   tblQuestions       WHERE Qus_DepartmentID = ?           AND Qus_ModuleID = ?) AS XYZ                 ON tblModules.Mod_ID = XYZ.Qus_ModuleID ORDER BY RandomValue;"
            ' OLE DB binds ? placeholders by position and ignores these names, so the department
            ' must be added before the module to match the WHERE clause.
            cmdQueryDefault.Parameters.AddWithValue("@DepartmentID", numDepartment)
            cmdQueryDefault.Parameters.AddWithValue("@ModuleID", numModule)
            cmdQueryDefault.CommandTimeout = 2700
            cmdQueryDefault.CommandType = CommandType.Text

            Try
                Dim dtadapt As OleDbDataAdapter = New OleDbDataAdapter(cmdQueryDefault)
                Dim oleDS As New DataSet
                dtadapt.Fill(oleDS, "dtQuestions")

                Return oleDS.Tables("dtQuestions")

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally

                If oleConnDefault.State = ConnectionState.Open Then
                    oleConnDefault.Close()
                End If

            End Try

        End Using

        ' Reached only when Fill throws, after the Catch has shown the error. Callers must handle
        ' Nothing.
        Return Nothing

    End Function

    ''' <summary>
    ''' numQuestionOrder is 1-based and maps to row numQuestionOrder - 1. g_numCurrentQuestion is
    ''' set first because setting a radio button's Checked below raises OptionSelected, which uses
    ''' it to find the row to save.
    ''' </summary>
    Public Sub LoadQuestion(ByVal numQuestionOrder As Integer)
        g_numCurrentQuestion = numQuestionOrder
        ' load the question and answers
        If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_QuestionType") = "s" Then
            pnlQuestionHolderS.Visible = True ' single choice
            pnlQuestionHolderM.Visible = False ' multiple choice
            ' reset all answers when new question
            rbtnOption1.BackColor = Color.FromArgb(235, 216, 242)
            rbtnOption2.BackColor = Color.FromArgb(235, 216, 242)
            rbtnOption3.BackColor = Color.FromArgb(235, 216, 242)
            rbtnOption4.BackColor = Color.FromArgb(235, 216, 242)
            rbtnOption1.ForeColor = SystemColors.ControlText
            rbtnOption2.ForeColor = SystemColors.ControlText
            rbtnOption3.ForeColor = SystemColors.ControlText
            rbtnOption4.ForeColor = SystemColors.ControlText
            ' Unchecking raises CheckedChanged, but the handlers act only on a button becoming
            ' checked, so this clears the previous question's choice without saving anything.
            If rbtnOption1.Checked OrElse rbtnOption2.Checked OrElse rbtnOption3.Checked OrElse rbtnOption4.Checked Then
                rbtnOption1.Checked = False
                rbtnOption2.Checked = False
                rbtnOption3.Checked = False
                rbtnOption4.Checked = False
            End If

            lblQuestionModule.Text = UCase(g_dtQuestions.Rows(numQuestionOrder - 1).Item("Mod_Name"))

            ' The marker text is compared case-insensitively. When it matches, the question text
            ' comes from the module's Mod_ImageQuestion. The picture path is built from the
            ' department prefix and question number: prefix HR and number 12 give IMAGES\HR_12
            ' U.jpg under the current directory.
            If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Text").ToString.ToLower = "[image question]" Then
                lblQuestionText.Text = "Q" & g_numCurrentQuestion & ". " & g_dtQuestions.Rows(numQuestionOrder - 1).Item("Mod_ImageQuestion")

                picQuestion.ImageLocation = Environment.CurrentDirectory & "\IMAGES\" & g_drSelectedDepartment.Item("Dept_ImagePrefix") & "_" & g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Number") & " U.jpg"
                picQuestion.Visible = True
                ' Options are narrowed to 480 pixels when a picture is shown, and widened to 800
                ' without one.
                rbtnOption1.MinimumSize = New Size(480, 35)
                rbtnOption2.MinimumSize = New Size(480, 35)
                rbtnOption3.MinimumSize = New Size(480, 35)
                rbtnOption4.MinimumSize = New Size(480, 35)
            Else
                lblQuestionText.Text = "Q" & g_numCurrentQuestion & ". " & g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Text")
                picQuestion.Visible = False
                rbtnOption1.MinimumSize = New Size(800, 35)
                rbtnOption2.MinimumSize = New Size(800, 35)
                rbtnOption3.MinimumSize = New Size(800, 35)
                rbtnOption4.MinimumSize = New Size(800, 35)
            End If

            rbtnOption1.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionA")
            rbtnOption2.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionB")
            rbtnOption3.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionC")
            rbtnOption4.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionD")

            ' A single-choice answer is one letter A to D. Any other non-empty value highlights
            ' and checks nothing.
            If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer") <> "" Then
                If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer") = "A" Then
                    rbtnOption1.BackColor = Color.DarkOrange
                    rbtnOption1.ForeColor = Color.White
                    ' Setting Checked raises CheckedChanged and so OptionSelected. The stored
                    ' answer already matches, so only the colours change, unless its save failed:
                    ' then it is saved again.
                    rbtnOption1.Checked = True
                End If
                If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer") = "B" Then
                    rbtnOption2.BackColor = Color.DarkOrange
                    rbtnOption2.ForeColor = Color.White
                    rbtnOption2.Checked = True
                End If
                If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer") = "C" Then
                    rbtnOption3.BackColor = Color.DarkOrange
                    rbtnOption3.ForeColor = Color.White
                    rbtnOption3.Checked = True
                End If
                If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer") = "D" Then
                    rbtnOption4.BackColor = Color.DarkOrange
                    rbtnOption4.ForeColor = Color.White
                    rbtnOption4.Checked = True
                End If
            End If

            ' In dev mode a default option is checked for questions 1 to 48. This goes through
            ' OptionSelected and so stores and saves that answer, while questions 49 and 50 are
            ' left unchosen.
            If g_blnIsDevMode AndAlso g_numDevModeDefaultSelectedAnswer > 0 Then
                ' select a radio button for them by default
                If numQuestionOrder < 49 Then

                    Select Case g_numDevModeDefaultSelectedAnswer
                        Case 1
                            rbtnOption1.Checked = True
                        Case 2
                            rbtnOption2.Checked = True
                        Case 3
                            rbtnOption3.Checked = True
                        Case 4
                            rbtnOption4.Checked = True
                    End Select

                End If
            End If

        Else
            pnlQuestionHolderS.Visible = False ' single choice
            pnlQuestionHolderM.Visible = True ' multiple choice
            ' All four labels start in the bottom row at y 451, with x 27, 240, 453 and 666, each
            ' step being 213. The stored answer then moves the placed ones up to the slot row at y
            ' 242.
            txtAnswer.Text = ""
            lblDragAnswerA.Location = New Point(27, 451)
            lblDragAnswerB.Location = New Point(240, 451)
            lblDragAnswerC.Location = New Point(453, 451)
            lblDragAnswerD.Location = New Point(666, 451)

            lblQuestionText2.Text = "Q" & g_numCurrentQuestion & ". " & g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Text")
            lblQuestionModule2.Text = UCase(g_dtQuestions.Rows(numQuestionOrder - 1).Item("Mod_Name"))
            lblDragAnswerA.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionA")
            lblDragAnswerB.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionB")
            lblDragAnswerC.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionC")
            lblDragAnswerD.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_OptionD")

            If g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer") <> "" Then
                ' The stored answer lists one letter per slot, separated by commas. For "C,A,-,B",
                ' C goes to x 27, A to x 240, slot 3 stays empty and D stays in the bottom row,
                ' and B goes to x 666. These points must equal the ones ChoicesUpdated reads back.
                Dim arrPos As Array = Split(g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer"), ",")
                For i As Integer = 0 To UBound(arrPos)
                    If arrPos(i) = "A" Then
                        lblDragAnswerA.Location = New Point((i * 213) + 27, 242)
                    ElseIf arrPos(i) = "B" Then
                        lblDragAnswerB.Location = New Point((i * 213) + 27, 242)
                    ElseIf arrPos(i) = "C" Then
                        lblDragAnswerC.Location = New Point((i * 213) + 27, 242)
                    ElseIf arrPos(i) = "D" Then
                        lblDragAnswerD.Location = New Point((i * 213) + 27, 242)
                    End If
                Next
                txtAnswer.Text = g_dtQuestions.Rows(numQuestionOrder - 1).Item("Qus_Answer")
            End If
        End If

        ' Previous is hidden only on question 1, and the review link shows only once review mode
        ' has been entered.
        If g_numCurrentQuestion = 1 Then
            btnPreviousQuestion.Visible = False
        Else
            btnPreviousQuestion.Visible = True
        End If

        If g_blnIsInReviewMode Then lnkGoToReview.Visible = True Else lnkGoToReview.Visible = False

        ' On the last question the Finish button replaces Next only when no question is left
        ' unanswered.
        If g_numCurrentQuestion = 50 Then
            CheckUnAnsweredQuestions()
            If g_numUnAnsweredQuestions = 0 Then
                btnNextQuestion.Visible = False
                btnFinishExamFromQuestions.Visible = True
            Else
                btnNextQuestion.Visible = True
                btnFinishExamFromQuestions.Visible = False
            End If
        Else
            btnNextQuestion.Visible = True
            btnFinishExamFromQuestions.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the review panel with one link per unanswered question, updates the review texts,
    ''' and stores the count in g_numUnAnsweredQuestions, which the question-50 checks read.
    ''' </summary>
    Private Sub CheckUnAnsweredQuestions()

        pnlUnAnsweredQuestions.Controls.Clear()

        Dim numCounter As Integer = 0
        Dim lnkQuestion As LinkLabel = Nothing
        Dim numQuestionOrder As Integer = 0
        ' numQuestionOrder counts rows in table order, so it matches the 1-based numbering
        ' LoadQuestion uses.
        For Each row As DataRow In g_dtQuestions.Rows

            numQuestionOrder = numQuestionOrder + 1

            Dim strQuestionType As String = CStr(row.Item("Qus_QuestionType"))
            ' And binds tighter than Or, so a row is unanswered when it is "s" with an answer not
            ' exactly 1 character long, or "m" with an answer not 7 long or containing "-". Seven
            ' is four letters plus three commas, as in "B,D,A,C"; "A,-,C,D" still counts as
            ' unanswered. Rows of any other type are never listed.
            If strQuestionType = "s" And CStr(row.Item("Qus_Answer")).Length <> 1 Or strQuestionType = "m" And (CStr(row.Item("Qus_Answer")).Length <> 7 Or CStr(row.Item("Qus_Answer")).Contains("-")) Then
                lnkQuestion = New LinkLabel
                ' Tag keeps the 1-based order that GoToQuestion hands to LoadQuestion. Links are
                ' stacked 40 pixels apart from y 10, so the third link sits at y 90.
                lnkQuestion.Tag = numQuestionOrder
                If row.Item("Qus_Text").ToString.ToLower = "[image question]" Then
                    lnkQuestion.Text = "Q" & numQuestionOrder & ". " & row.Item("Mod_ImageQuestion")
                Else
                    lnkQuestion.Text = "Q" & numQuestionOrder & ". " & row.Item("Qus_Text")
                End If

                lnkQuestion.AutoSize = True
                lnkQuestion.Location = New Point(15, 10 + (40 * numCounter))
                AddHandler lnkQuestion.LinkClicked, New LinkLabelLinkClickedEventHandler(AddressOf Me.GoToQuestion)
                pnlUnAnsweredQuestions.Controls.Add(lnkQuestion)
                numCounter += 1
                Application.DoEvents()
            End If
        Next

        pnlUnAnsweredQuestions.HorizontalScroll.Maximum = 0
        pnlUnAnsweredQuestions.AutoScroll = False
        pnlUnAnsweredQuestions.VerticalScroll.Visible = False
        pnlUnAnsweredQuestions.AutoScroll = True

        ' One, none and several unanswered each get their own wording. Only the none case changes
        ' the label colours and hides the review link.
        If numCounter = 1 Then
            lnkGoToReview.Text = "Go to unanswered questions"
            lblReview.Text = "The following question has not been answered, click on the question to select an answer."
        ElseIf numCounter = 0 Then
            lblReview.BackColor = Color.Transparent
            lblReview.ForeColor = Color.Black
            lnkGoToReview.Visible = False
            lblReview.Text = "You have answered all the questions. You can either review your answers, or choose to finish the test."
        Else
            lnkGoToReview.Text = "Go to unanswered questions"
            lblReview.Text = "The following " & numCounter & " questions are without answers, click on the question you want to select an answer."
        End If

        g_numUnAnsweredQuestions = numCounter

    End Sub

    ''' <summary>
    ''' Sets the review-mode flag that LoadQuestion reads to show lnkGoToReview, then switches to
    ''' tab index 5 with the review controls in place of the question controls.
    ''' </summary>
    Private Sub GoToReviewPage()
        g_blnIsInReviewMode = True
        tabMainSteps.SelectedIndex = 5
        pnlReviewControl.Visible = True
        pnlQuestionsControl.Visible = False
    End Sub

    ''' <summary>
    ''' The link's Tag holds an Integer in an Object and is converted implicitly. The question is
    ''' loaded before switching back to tab index 4.
    ''' </summary>
    Private Sub GoToQuestion(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        LoadQuestion(DirectCast(sender, LinkLabel).Tag)
        tabMainSteps.SelectedIndex = 4 ' part of step 4 - answering the questions
        pnlReviewControl.Visible = False
        pnlQuestionsControl.Visible = True
    End Sub

    ''' <summary>
    ''' Checking one button in the group also unchecks another, which raises its own CheckedChanged.
    ''' The Checked test keeps each user choice to a single OptionSelected call.
    ''' </summary>
    Private Sub rbtnOption1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnOption1.CheckedChanged
        If rbtnOption1.Checked Then OptionSelected(rbtnOption1)
    End Sub

    Private Sub rbtnOption2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnOption2.CheckedChanged
        If rbtnOption2.Checked Then OptionSelected(rbtnOption2)
    End Sub

    Private Sub rbtnOption3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnOption3.CheckedChanged
        If rbtnOption3.Checked Then OptionSelected(rbtnOption3)
    End Sub

    Private Sub rbtnOption4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnOption4.CheckedChanged
        If rbtnOption4.Checked Then OptionSelected(rbtnOption4)
    End Sub

    ''' <summary>
    ''' Highlights the chosen button and stores the letter held in its Tag as the current question's
    ''' answer. That letter must be A to D for LoadQuestion to restore it and for
    ''' CheckUnAnsweredQuestions to count it as answered.
    ''' </summary>
    Sub OptionSelected(ByVal rbtnOption As RadioButton)
        ' reset colors
        rbtnOption1.BackColor = Color.FromArgb(235, 216, 242)
        rbtnOption2.BackColor = Color.FromArgb(235, 216, 242)
        rbtnOption3.BackColor = Color.FromArgb(235, 216, 242)
        rbtnOption4.BackColor = Color.FromArgb(235, 216, 242)
        rbtnOption1.ForeColor = SystemColors.ControlText
        rbtnOption2.ForeColor = SystemColors.ControlText
        rbtnOption3.ForeColor = SystemColors.ControlText
        rbtnOption4.ForeColor = SystemColors.ControlText

        ' set new colors
        rbtnOption.BackColor = Color.DarkOrange
        rbtnOption.ForeColor = Color.White

        ' update the answer
        Dim strOption As String = rbtnOption.Tag
        ' The row is marked "yes" before saving and set back to "no" only when
        ' UpdateQuestionAnswer returns True, so a failed save leaves the row marked unsaved and
        ' the same answer is saved again when it is next selected.
        If g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_Answer") <> strOption OrElse g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "yes" Then
            g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "yes"
            g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_Answer") = strOption
            If UpdateQuestionAnswer(g_dtQuestions.Rows(g_numCurrentQuestion - 1)) Then
                g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "no"
            End If
        Else
            ' Same answer, already saved: only the flag is confirmed as "no".
            g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "no"
        End If

        ' Answering question 50 can be what clears the last unanswered question, so the Finish
        ' check runs again here.
        If g_numCurrentQuestion = 50 Then
            CheckUnAnsweredQuestions()
            If g_numUnAnsweredQuestions = 0 Then
                btnNextQuestion.Visible = False
                btnFinishExamFromQuestions.Visible = True
            Else
                btnNextQuestion.Visible = True
                btnFinishExamFromQuestions.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the ordering answer from where the labels sit. A slot counts a label only when its
    ''' Location is exactly x = 27 + 213 × P at y 242. Example: B at 27, D at 240, nothing at 453
    ''' and A at 666 give "B,D,-,A", which CheckUnAnsweredQuestions still treats as unanswered.
    ''' </summary>
    Sub ChoicesUpdated()
        Dim strAnswer As String = ""
        For P As Integer = 0 To 3
            ' The ElseIf chain records one letter per slot; if two labels share a slot, only the
            ' first of A, B, C, D in that order is recorded.
            If lblDragAnswerA.Location = New Point((P * 213) + 27, 242) Then
                strAnswer = strAnswer & "A"
            ElseIf lblDragAnswerB.Location = New Point((P * 213) + 27, 242) Then
                strAnswer = strAnswer & "B"
            ElseIf lblDragAnswerC.Location = New Point((P * 213) + 27, 242) Then
                strAnswer = strAnswer & "C"
            ElseIf lblDragAnswerD.Location = New Point((P * 213) + 27, 242) Then
                strAnswer = strAnswer & "D"
            Else
                strAnswer = strAnswer & "-"
            End If
            If P <> 3 Then strAnswer = strAnswer & ","
        Next

        txtAnswer.Text = strAnswer

        ' update the answer, or save again an answer whose save failed
        If g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_Answer") <> strAnswer OrElse g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "yes" Then
            g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "yes"
            g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_Answer") = strAnswer
            If UpdateQuestionAnswer(g_dtQuestions.Rows(g_numCurrentQuestion - 1)) Then
                g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "no"
            End If
        Else
            g_dtQuestions.Rows(g_numCurrentQuestion - 1).Item("Qus_NeedUpdate") = "no"
        End If

        If g_numCurrentQuestion = 50 Then
            CheckUnAnsweredQuestions()
            If g_numUnAnsweredQuestions = 0 Then
                btnNextQuestion.Visible = False
                btnFinishExamFromQuestions.Visible = True
            Else
                btnNextQuestion.Visible = True
                btnFinishExamFromQuestions.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Snaps label A onto a slot only when it overlaps that slot and neither neighbour. A drop over
    ''' two adjacent slots leaves it where released, and ChoicesUpdated, matching exact points only,
    ''' then records no letter for it. The Ifs run in order, so a later test sees bounds already
    ''' moved by an earlier snap.
    ''' </summary>
    Private Sub lblDragAnswerA_MouseUp(ByVal sender As Object, ByVal e As EventArgs) Handles lblDragAnswerA.MouseUp
        If lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerA.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerA.Bounds) Then lblDragAnswerA.Location = lblAnswerPos1.Location
        If lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerA.Bounds) And Not lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerA.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerA.Bounds) Then lblDragAnswerA.Location = lblAnswerPos2.Location
        If lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerA.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerA.Bounds) And Not lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerA.Bounds) Then lblDragAnswerA.Location = lblAnswerPos3.Location
        If lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerA.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerA.Bounds) Then lblDragAnswerA.Location = lblAnswerPos4.Location
        ChoicesUpdated()
    End Sub

    ''' <summary>
    ''' Same snapping rule as label A, applied to label B, followed by the answer rebuild.
    ''' </summary>
    Private Sub lblDragAnswerB_MouseUp(ByVal sender As Object, ByVal e As EventArgs) Handles lblDragAnswerB.MouseUp
        If lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerB.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerB.Bounds) Then lblDragAnswerB.Location = lblAnswerPos1.Location
        If lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerB.Bounds) And Not lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerB.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerB.Bounds) Then lblDragAnswerB.Location = lblAnswerPos2.Location
        If lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerB.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerB.Bounds) And Not lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerB.Bounds) Then lblDragAnswerB.Location = lblAnswerPos3.Location
        If lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerB.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerB.Bounds) Then lblDragAnswerB.Location = lblAnswerPos4.Location
        ChoicesUpdated()
    End Sub

    ''' <summary>
    ''' Same snapping rule as label A, applied to label C, followed by the answer rebuild.
    ''' </summary>
    Private Sub lblDragAnswerC_MouseUp(ByVal sender As Object, ByVal e As EventArgs) Handles lblDragAnswerC.MouseUp
        If lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerC.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerC.Bounds) Then lblDragAnswerC.Location = lblAnswerPos1.Location
        If lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerC.Bounds) And Not lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerC.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerC.Bounds) Then lblDragAnswerC.Location = lblAnswerPos2.Location
        If lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerC.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerC.Bounds) And Not lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerC.Bounds) Then lblDragAnswerC.Location = lblAnswerPos3.Location
        If lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerC.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerC.Bounds) Then lblDragAnswerC.Location = lblAnswerPos4.Location
        ChoicesUpdated()
    End Sub

    ''' <summary>
    ''' Same snapping rule as label A, applied to label D, followed by the answer rebuild.
    ''' </summary>
    Private Sub lblDragAnswerD_MouseUp(ByVal sender As Object, ByVal e As EventArgs) Handles lblDragAnswerD.MouseUp
        If lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerD.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerD.Bounds) Then lblDragAnswerD.Location = lblAnswerPos1.Location
        If lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerD.Bounds) And Not lblAnswerPos1.Bounds.IntersectsWith(lblDragAnswerD.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerD.Bounds) Then lblDragAnswerD.Location = lblAnswerPos2.Location
        If lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerD.Bounds) And Not lblAnswerPos2.Bounds.IntersectsWith(lblDragAnswerD.Bounds) And Not lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerD.Bounds) Then lblDragAnswerD.Location = lblAnswerPos3.Location
        If lblAnswerPos4.Bounds.IntersectsWith(lblDragAnswerD.Bounds) And Not lblAnswerPos3.Bounds.IntersectsWith(lblDragAnswerD.Bounds) Then lblDragAnswerD.Location = lblAnswerPos4.Location
        ChoicesUpdated()
    End Sub

End Class
