''' <summary>
''' The exam window's steps, behind the licence check: details, position level, about the test,
''' department, the questions and the review.
''' </summary>
Public Class ExamWindowTests

    ''' <summary>
    ''' Each test runs on its own STA thread from a fresh database, starting from the exam window as
    ''' OpenExamWindow leaves it, so no test depends on what another left behind.
    ''' </summary>
    <Fact>
    Public Sub DetailsStepNeedsEveryFieldThenMovesOn()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        Using msgs As New MessageBoxes
                            FillDetails(frm)
                            ' Starting from complete details and blanking one field isolates that
                            ' field's check, and the step must stay on tab 0.
                            frm.txtLName.Text = ""
                            Click(frm, "btnNextStep_Click")
                            ' All joins every captured text with " | ", so matching a single
                            ' sentence also proves that exactly one message box has appeared so
                            ' far.
                            Assert.Equal("Please fill your last name.", msgs.All)
                            Assert.Equal(0, frm.tabMainSteps.SelectedIndex)

                            frm.txtLName.Text = "Lopez"
                            ' Index 0 of the year list counts as no date chosen, so the message it
                            ' raises is the second one captured, Texts(1).
                            frm.cbYear.SelectedIndex = 0
                            Click(frm, "btnNextStep_Click")
                            Assert.Equal("Please select a date of birth.", msgs.Texts(1))
                            Assert.Equal(0, frm.tabMainSteps.SelectedIndex)

                            ' 30 February 1989 is a complete but impossible date, which has its
                            ' own message apart from the missing-date one.
                            frm.cbYear.SelectedItem = 1989
                            frm.cbMonth.SelectedItem = "2"
                            frm.cbDay.SelectedItem = "30"
                            Click(frm, "btnNextStep_Click")
                            Assert.Equal("Please select a valid date of birth.", msgs.Texts(2))

                            ' 28 February is valid, and the count staying at 3 proves that no
                            ' further message was raised before the step moved to tab 1.
                            frm.cbDay.SelectedItem = "28"
                            Click(frm, "btnNextStep_Click")
                            Assert.Equal(3, msgs.Texts.Count)
                            Assert.Equal(1, frm.tabMainSteps.SelectedIndex)
                            Assert.True(frm.btnPreviousStep.Visible)
                            ' On the position step Next stays disabled until a level is picked, as
                            ' the next test shows by enabling it through btnPos_Click.
                            Assert.False(frm.btnNextStep.Enabled)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub PositionLevelAndAboutPageGoBothWays()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        FillDetails(frm)
                        Click(frm, "btnNextStep_Click")
                        ' The handler reads which level was chosen from its sender, so the button
                        ' itself is passed instead of Nothing.
                        Click(frm, "btnPos_Click", frm.BtnPosJuniorManagement)
                        Assert.True(frm.btnNextStep.Enabled)
                        Click(frm, "btnNextStep_Click")
                        Assert.Equal(2, frm.tabMainSteps.SelectedIndex)
                        Assert.Equal("About the test", frm.TabPage3.Text)
                        ' Two Previous clicks walk back from tab 2 to tab 0, where the Previous
                        ' button is hidden again.
                        Click(frm, "btnPreviousStep_Click")
                        Assert.Equal(1, frm.tabMainSteps.SelectedIndex)
                        Click(frm, "btnPreviousStep_Click")
                        Assert.Equal(0, frm.tabMainSteps.SelectedIndex)
                        Assert.False(frm.btnPreviousStep.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub DepartmentPageShowsThePanelOfThePosition()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        FillDetails(frm)
                        Click(frm, "btnNextStep_Click")
                        Click(frm, "btnPos_Click", frm.BtnPosEntryLevel)
                        Click(frm, "btnNextStep_Click")
                        Click(frm, "btnNextStep_Click")
                        ' Tab 3 is the department step: an entry-level position shows the
                        ' first-level panel, and Next stays disabled until a department is chosen.
                        Assert.Equal(3, frm.tabMainSteps.SelectedIndex)
                        Assert.True(frm.pnlSelectDepartment.Visible)
                        Assert.False(frm.btnNextStep.Enabled)

                        ' Hot Kitchen opens the second-level panel instead of selecting a
                        ' department itself.
                        Click(frm, "btnDeptHotKitchen_Click", frm.btnDeptHotKitchen)
                        Assert.True(frm.pnlSelectDepartment2.Visible)
                        Click(frm, "btnDept2_Click", frm.BtnDeptIndian)
                        ' The chosen department is kept as a whole DataRow, so its name is read
                        ' from the Dept_Name column.
                        Assert.Equal("Indian Kitchen", CType(Member(frm, "g_drSelectedDepartment"), DataRow)("Dept_Name"))
                        ' Going back to the first level clears the selection, which shows as
                        ' g_numSelectedDepartment returning to 0.
                        Click(frm, "BtnDeptBackToFirstLevel_Click", frm.BtnDeptBackToFirstLevel)
                        Assert.True(frm.pnlSelectDepartment.Visible)
                        Assert.Equal(0, Member(frm, "g_numSelectedDepartment"))

                        ' From tab 3, two Previous clicks return to the position step on tab 1, so
                        ' another level can be picked.
                        Click(frm, "btnPreviousStep_Click")
                        Click(frm, "btnPreviousStep_Click")
                        Click(frm, "btnPos_Click", frm.BtnPosJuniorManagement)
                        Click(frm, "btnNextStep_Click")
                        Click(frm, "btnNextStep_Click")
                        ' A junior management position swaps the first-level panel for the PLUS
                        ' panel, whose buttons go through btnDept_Click.
                        Assert.True(frm.pnlSelectDepartmentPLUS.Visible)
                        Assert.False(frm.pnlSelectDepartment.Visible)
                        Click(frm, "btnDept_Click", frm.BtnDeptPastryPlus)
                        Assert.Equal("Pastry +", CType(Member(frm, "g_drSelectedDepartment"), DataRow)("Dept_Name"))
                        Assert.True(frm.btnNextStep.Enabled)
                    End Sub)
    End Sub

    <Fact>
    Public Sub SingleChoiceIsAnsweredByClickAndByKey()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        Using msgs As New MessageBoxes
                            ' StartExam fills the details, picks the level and the department, and
                            ' clicks Next up to the first question.
                            StartExam(frm, frm.BtnPosEntryLevel, frm.btnDeptBar)
                            ' Question numbers start at 1, hence the row index numQuestion - 1
                            ' into the questions table.
                            Dim numQuestion As Integer = GoToQuestionOfType(frm, "s")
                            Dim rw As DataRow = Questions(frm).Rows(numQuestion - 1)

                            ' Checking the radio button alone, without calling a click handler,
                            ' already writes the letter into the in-memory row and colours the
                            ' chosen option.
                            frm.rbtnOption2.Checked = True
                            Assert.Equal("B", rw("Qus_Answer"))
                            Assert.Equal(Color.DarkOrange, frm.rbtnOption2.BackColor)

                            ' The digit key 4 picks the fourth option, which tblAnswers stores as
                            ' the letter D together with whether it matches Qus_CorrectOption.
                            Run(frm, "Me_KeyPress", frm, New KeyPressEventArgs("4"c))
                            Assert.True(frm.rbtnOption4.Checked)
                            Dim dtAnswer As DataTable = Query("SELECT Answer_SelectedOption, Answer_IsCorrect FROM tblAnswers WHERE Answer_QuestionID = " & rw("Qus_ID"))
                            Assert.Equal("D", dtAnswer.Rows(0)("Answer_SelectedOption"))
                            Assert.Equal(rw("Qus_CorrectOption").ToString() = "D", CBool(dtAnswer.Rows(0)("Answer_IsCorrect")))

                            ' The lower-case letter of the correct option is accepted as a key
                            ' too, and it overwrites the earlier answer so that the row is marked
                            ' correct.
                            Run(frm, "Me_KeyPress", frm, New KeyPressEventArgs(ChrW(Asc(rw("Qus_CorrectOption").ToString().ToLower()))))
                            Assert.True(CBool(Query("SELECT Answer_IsCorrect FROM tblAnswers WHERE Answer_QuestionID = " & rw("Qus_ID")).Rows(0)(0)))
                            Assert.Empty(msgs.Texts)

                            ' an answer whose save failed is saved when the question is shown again
                            Dim strOther As String = If(rw("Qus_CorrectOption").ToString() = "A", "B", "A")
                            ' Renaming tblAnswers makes every save fail while the form keeps
                            ' running, and the single message captured is that failure.
                            Query("ALTER TABLE tblAnswers RENAME TO tblAway")
                            Run(frm, "Me_KeyPress", frm, New KeyPressEventArgs(ChrW(Asc(strOther.ToLower()))))
                            Assert.Single(msgs.Texts)
                            Query("ALTER TABLE tblAway RENAME TO tblAnswers")
                            ' Reloading the question is what retries the pending save; the stored
                            ' letter proves it reached the database once the table was back.
                            Run(frm, "LoadQuestion", numQuestion)
                            Assert.Equal(strOther, Query("SELECT Answer_SelectedOption FROM tblAnswers WHERE Answer_QuestionID = " & rw("Qus_ID")).Rows(0)(0))
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub DragOrderIsAnsweredByDraggingTheLabelsIntoTheSlots()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        Using msgs As New MessageBoxes
                            StartExam(frm, frm.BtnPosJuniorManagement, frm.BtnDeptCulinaryPlus)
                            Dim numQuestion As Integer = GoToQuestionOfType(frm, "m")
                            Dim rw As DataRow = Questions(frm).Rows(numQuestion - 1)
                            ' A question of type m is shown on pnlQuestionHolderM, whose four
                            ' labels A to D are dragged into four slots.
                            Assert.True(frm.pnlQuestionHolderM.Visible)

                            ' dropped across two slots: not placed
                            Drag(frm.lblDragAnswerC, New Point(130, 250))
                            ' txtAnswer lists the four slots in order, with - for an empty one, so
                            ' staying at "-,-,-,-" confirms that the label went into no slot.
                            Assert.Equal("-,-,-,-", frm.txtAnswer.Text)
                            Drag(frm.lblDragAnswerC, New Point(35, 250))
                            ' With the label grabbed at (8, 8), a pointer at (35, 250) leaves its
                            ' corner at (27, 242), which is where the later position check expects
                            ' the first slot.
                            Assert.Equal(New Point(27, 242), frm.lblDragAnswerC.Location)
                            Assert.Equal("C,-,-,-", frm.txtAnswer.Text)

                            ' Qus_CorrectOption holds the order as four comma-separated letters,
                            ' the same form as txtAnswer, so the two can be compared directly.
                            Dim arrCorrect() As String = rw("Qus_CorrectOption").ToString().Split(","c)
                            For i As Integer = 0 To 3
                                Dim lbl As Label = CType(frm.pnlQuestionHolderM.Controls("lblDragAnswer" & arrCorrect(i)), Label)
                                ' Slot i is aimed at x = i * 213 + 30; for i = 2 that is 456,
                                ' inside the third slot.
                                Drag(lbl, New Point(i * 213 + 30, 260))
                            Next
                            ' After the four drops the answer text equals the correct order, and
                            ' the saved row is marked correct.
                            Assert.Equal(rw("Qus_CorrectOption"), frm.txtAnswer.Text)
                            Dim dtAnswer As DataTable = Query("SELECT Answer_SelectedOption, Answer_IsCorrect FROM tblAnswers WHERE Answer_QuestionID = " & rw("Qus_ID"))
                            Assert.Equal(rw("Qus_CorrectOption"), dtAnswer.Rows(0)("Answer_SelectedOption"))
                            Assert.True(CBool(dtAnswer.Rows(0)("Answer_IsCorrect")))

                            ' coming back to the question puts the labels where they were left
                            Click(frm, "btnNextQuestion_Click")
                            ' Leaving the question and coming back reloads it, so each label's
                            ' position must be rebuilt from the saved order.
                            Click(frm, "btnPreviousQuestion_Click")
                            ' A label in slot k sits at x = 27 + 213 * k, so if A is the third
                            ' letter of the correct order it is expected at (453, 242).
                            Assert.Equal(New Point(27 + 213 * Array.IndexOf(arrCorrect, "A"), 242), frm.lblDragAnswerA.Location)
                            Assert.Empty(msgs.Texts)

                            ' an order whose save failed is saved when the same order is dropped again
                            Dim lblFirst As Label = CType(frm.pnlQuestionHolderM.Controls("lblDragAnswer" & arrCorrect(0)), Label)
                            ' With the table renamed, saving the next order fails and shows one
                            ' message, while txtAnswer already holds the new order.
                            Query("ALTER TABLE tblAnswers RENAME TO tblAway")
                            ' Dropping at y 460 takes the first label out of its slot, so the
                            ' order becomes - followed by the other three letters.
                            Drag(lblFirst, New Point(30, 460))
                            Assert.Single(msgs.Texts)
                            Query("ALTER TABLE tblAway RENAME TO tblAnswers")
                            ' Dropping at the same point again leaves txtAnswer unchanged, so a
                            ' stored value matching it shows that an unchanged order still
                            ' triggers the save.
                            Drag(lblFirst, New Point(30, 460))
                            Assert.Equal("-," & String.Join(",", arrCorrect.Skip(1)), Query("SELECT Answer_SelectedOption FROM tblAnswers WHERE Answer_QuestionID = " & rw("Qus_ID")).Rows(0)(0))
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub NextPreviousAndTheReviewOfUnansweredQuestions()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        StartExam(frm, frm.BtnPosEntryLevel, frm.btnDeptPastry)
                        ' Tab 4 holds the questions, and on question 1 the Previous question
                        ' button is hidden.
                        Assert.Equal(4, frm.tabMainSteps.SelectedIndex)
                        Assert.True(frm.pnlQuestionsControl.Visible)
                        Assert.False(frm.btnPreviousQuestion.Visible)
                        Click(frm, "btnNextQuestion_Click")
                        ' g_numCurrentQuestion follows Next and Previous one step at a time.
                        Assert.Equal(2, Member(frm, "g_numCurrentQuestion"))
                        Assert.True(frm.btnPreviousQuestion.Visible)
                        Click(frm, "btnPreviousQuestion_Click")
                        Assert.Equal(1, Member(frm, "g_numCurrentQuestion"))

                        ' Only single-choice questions get an answer, so the drag-order ones stay
                        ' open for the review.
                        AnswerSingleChoiceQuestions(frm)
                        ' Next from question 50 opens the review on tab 5 instead of a further
                        ' question.
                        Run(frm, "LoadQuestion", 50)
                        Click(frm, "btnNextQuestion_Click")
                        Assert.Equal(5, frm.tabMainSteps.SelectedIndex)
                        Assert.True(frm.pnlReviewControl.Visible)
                        Dim lstLinks As List(Of LinkLabel) = frm.pnlUnAnsweredQuestions.Controls.OfType(Of LinkLabel)().ToList()
                        ' The expected number of links is the number of type m questions, since
                        ' those were left unanswered.
                        Dim numOpen As Integer = Questions(frm).Select("Qus_QuestionType = 'm'").Length
                        Assert.Equal(numOpen, lstLinks.Count)
                        Assert.Equal("The following " & numOpen & " questions are without answers, click on the question you want to select an answer.", frm.lblReview.Text)

                        ' Each link keeps its question number in Tag, and following the first one
                        ' returns to tab 4 on that question and shows the link back to the review.
                        Run(frm, "GoToQuestion", lstLinks(0), New LinkLabelLinkClickedEventArgs(lstLinks(0).Links(0)))
                        Assert.Equal(4, frm.tabMainSteps.SelectedIndex)
                        Assert.Equal(lstLinks(0).Tag, Member(frm, "g_numCurrentQuestion"))
                        Assert.True(frm.lnkGoToReview.Visible)

                        ' From the review, Review all restarts at question 1 on the questions tab.
                        Run(frm, "lnkGoToReview_LinkClicked", frm.lnkGoToReview, New LinkLabelLinkClickedEventArgs(frm.lnkGoToReview.Links(0)))
                        Click(frm, "btnReviewAll_Click")
                        Assert.Equal(4, frm.tabMainSteps.SelectedIndex)
                        Assert.Equal(1, Member(frm, "g_numCurrentQuestion"))
                    End Sub)
    End Sub

    ''' <summary>
    ''' Next until a question of the type shows; its number.
    ''' </summary>
    Friend Shared Function GoToQuestionOfType(ByVal frm As Lorvera.Lorvera, ByVal strType As String) As Integer
        ' Walks forward from the current question, so the caller must be on the questions tab and
        ' a question of the type must lie ahead, since the loop stops only on a match.
        Do While Questions(frm).Rows(CInt(Member(frm, "g_numCurrentQuestion")) - 1)("Qus_QuestionType").ToString() <> strType
            Click(frm, "btnNextQuestion_Click")
        Loop
        Return CInt(Member(frm, "g_numCurrentQuestion"))
    End Function

    ''' <summary>
    ''' LoadQuestion runs for each of the 50 numbers, so checking option 1 answers the question
    ''' whose row is read, and drag-order questions are skipped.
    ''' </summary>
    Friend Shared Sub AnswerSingleChoiceQuestions(ByVal frm As Lorvera.Lorvera)
        For numQuestion As Integer = 1 To 50
            Run(frm, "LoadQuestion", numQuestion)
            If Questions(frm).Rows(numQuestion - 1)("Qus_QuestionType").ToString() = "s" Then frm.rbtnOption1.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Press on the label, move it by the mouse until the pointer is at the point in its panel, release.
    ''' </summary>
    Private Shared Sub Drag(ByVal lbl As Label, ByVal ptTarget As Point)
        ' The grab point lies inside the label and is used again for the release, so the label is
        ' let go at the same spot where it was pressed.
        Dim ptGrab As New Point(8, 8)
        Run(lbl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, ptGrab.X, ptGrab.Y, 0))
        ' Move coordinates are relative to the label, so subtracting its Left and Top puts the
        ' pointer at ptTarget in the panel; for a label at (27, 242) and a target of (30, 460)
        ' that gives (3, 218).
        Run(lbl, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, ptTarget.X - lbl.Left, ptTarget.Y - lbl.Top, 0))
        Run(lbl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, ptGrab.X, ptGrab.Y, 0))
    End Sub

End Class
