''' <summary>
''' What the exam keeps in the database: the applicant, the questions drawn, each answer, the results.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' Each case pairs a position with a department button, the department's ID and the five module
    ''' IDs its questions must come from.
    ''' </summary>
    <Theory>
    <InlineData(1, "btnDeptRestaurant", 2, "1,2,3,4,5")>
    <InlineData(2, "BtnDeptButcheryPlus", 13, "18,19,20,21,22")>
    Public Sub StartingTheExamSavesTheApplicantAndFiftyQuestions(ByVal numPosition As Integer, ByVal strDepartmentButton As String, ByVal numDepartment As Integer, ByVal strModules As String)
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        Using msgs As New MessageBoxes
                            Dim btnPosition As Button = If(numPosition = 1, frm.BtnPosEntryLevel, frm.BtnPosJuniorManagement)
                            ' The department button is fetched by reflection as a non-public
                            ' instance property, so InlineData can name it as a string.
                            StartExam(frm, btnPosition, CType(frm.GetType().GetProperty(strDepartmentButton, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), Button))
                            Assert.Empty(msgs.Texts)
                        End Using

                        Dim dtApplicant As DataTable = Query("SELECT * FROM tblApplicants")
                        Assert.Equal(1, dtApplicant.Rows.Count)
                        Assert.Equal("Lopez", dtApplicant.Rows(0)("App_LastName"))
                        Assert.Equal(New Date(1989, 3, 5), dtApplicant.Rows(0)("App_BirthDate"))
                        Assert.Equal(numDepartment, CInt(dtApplicant.Rows(0)("App_Department")))
                        ' The exam start is stored as the current time, checked within two
                        ' minutes.
                        Assert.True(Math.Abs((Now - CDate(dtApplicant.Rows(0)("App_ExamStart"))).TotalMinutes) < 2)

                        ' Answer rows are joined to their questions to check the department and
                        ' module of every question drawn.
                        Dim dtAnswers As DataTable = Query("SELECT q.Qus_DepartmentID, q.Qus_ModuleID, a.Answer_SelectedOption, a.Answer_IsCorrect FROM tblAnswers a INNER JOIN tblQuestions q ON q.Qus_ID = a.Answer_QuestionID WHERE a.Answer_ApplicantID = " & dtApplicant.Rows(0)("App_ID"))
                        Assert.Equal(50, dtAnswers.Rows.Count)
                        Assert.All(dtAnswers.Rows.Cast(Of DataRow)(), Sub(rw)
                                                                            Assert.Equal(numDepartment, CInt(rw("Qus_DepartmentID")))
                                                                            ' Each drawn question is saved at once as an
                                                                            ' unanswered, wrong answer with "N/A", to be updated
                                                                            ' as the applicant answers.
                                                                            Assert.Equal("N/A", rw("Answer_SelectedOption"))
                                                                            Assert.False(CBool(rw("Answer_IsCorrect")))
                                                                        End Sub)
                        ' Distinct module IDs, sorted and joined with commas, must match the
                        ' case's list, e.g. "1,2,3,4,5".
                        Assert.Equal(strModules, String.Join(",", dtAnswers.Rows.Cast(Of DataRow)().Select(Function(rw) CInt(rw("Qus_ModuleID"))).Distinct().OrderBy(Function(n) n)))
                        Assert.Equal(50, Questions(frm).Rows.Count)
                        ' The exam begins on question 1 with all 50 questions held by the window.
                        Assert.Equal(1, Member(frm, "g_numCurrentQuestion"))
                    End Sub)
    End Sub

    <Fact>
    Public Sub AStartThatFailsLeavesTheExamUnstartedAtTheDepartmentStep()
        OnOwnThread(Sub()
                        ' the applicant is not saved: no answer row is written, for any applicant
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        ' With tblApplicants renamed, saving the applicant fails and the start
                        ' stops before any question is saved.
                        Query("ALTER TABLE tblApplicants RENAME TO tblAway")
                        Using msgs As New MessageBoxes
                            StartExam(frm, frm.BtnPosEntryLevel, frm.btnDeptBar)
                            Assert.Contains("no such table: tblApplicants", msgs.Texts.Single())
                        End Using
                        Assert.Empty(Query("SELECT * FROM tblAnswers").Rows)
                        Assert.False(frm.tmr.Enabled)
                        ' Index 3 is the department step, where the exam stays when it does not
                        ' start.
                        Assert.Equal(3, frm.tabMainSteps.SelectedIndex)

                        ' the department has too few questions in one of the position's modules
                        FreshInstallation()
                        frm = OpenExamWindow()
                        ' Entry-level module 1 keeps only questions numbered 1 to 5, fewer than
                        ' the module needs, so the count check fails.
                        Query("DELETE FROM tblQuestions WHERE Qus_ModuleID = 1 AND Qus_Number > 5")
                        Using msgs As New MessageBoxes
                            StartExam(frm, frm.BtnPosEntryLevel, frm.btnDeptBar)
                            Assert.Equal({"An error has occurred, the number of questions loaded is incorrect." & vbCrLf & "Please contact the system administrator."}, msgs.Texts)
                        End Using
                        Assert.False(frm.tmr.Enabled)
                        Assert.Equal(3, frm.tabMainSteps.SelectedIndex)
                        Assert.True(frm.pnlMainControl.Visible)
                        Assert.False(frm.pnlQuestionsControl.Visible)
                    End Sub)
    End Sub

    <Fact>
    Public Sub QuestionsAreDrawnAtRandomFromTheModule()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        frm.ReturnOLEDBConnection()
                        Dim lstDraws As New List(Of String)
                        For i As Integer = 1 To 6
                            ' The 10 requested is the row count checked; every row comes from the
                            ' one module named.
                            Dim dt As DataTable = frm.GetRandomQuestionByModuleAndDepartment(2, 10, 4)
                            Assert.Equal(10, dt.Rows.Count)
                            Assert.All(dt.Rows.Cast(Of DataRow)(), Sub(rw) Assert.Equal("Hygiene and Safety", rw("Mod_Name")))
                            lstDraws.Add(String.Join(",", dt.Rows.Cast(Of DataRow)().Select(Function(rw) rw("Qus_ID"))))
                            Threading.Thread.Sleep(20)
                        Next
                        ' Only two of the six draws need to differ, so a repeated draw does not
                        ' fail the test.
                        Assert.True(lstDraws.Distinct().Count() > 1)
                    End Sub)
    End Sub

    <Fact>
    Public Sub FinishingUsesACreditThenTheResultsAreSavedByModule()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As Lorvera.Lorvera = OpenExamWindow()
                        ' The finish time is taken here and stored in the window below, so the
                        ' saved exam end can be compared to the second.
                        Dim datFinish As Date = Now
                        Using msgs As New MessageBoxes
                            StartExam(frm, frm.BtnPosEntryLevel, frm.btnDeptHousekeeping)
                            ExamWindowTests.AnswerSingleChoiceQuestions(frm)

                            ' the used credit cannot be signed here: the exam stays open
                            Click(frm, "btnFinishExam_Click")
                            Assert.Equal("Can't update the file." & vbNewLine & "Please contact the system admininstrator.", msgs.All)
                            Assert.Equal(4, frm.tabMainSteps.SelectedIndex)

                            ' what runs next once the credit is used
                            frm.GetType().GetField("g_datFinish", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, datFinish)
                            Run(frm, "CalculateResult")
                            ' Calculating the results adds no message to the one from finishing.
                            Assert.Single(msgs.Texts)
                        End Using

                        Dim dtQuestions As DataTable = Questions(frm)
                        Dim dtResults As DataTable = Query("SELECT r.Res_ModuleID, r.Res_Score, m.Mod_Weight, m.Mod_MaxQuestions FROM tblResults r INNER JOIN tblModules m ON m.Mod_ID = r.Res_ModuleID ORDER BY r.Res_ModuleID")
                        Assert.Equal(5, dtResults.Rows.Count)
                        Dim numTotal As Integer = 0
                        For Each rw As DataRow In dtResults.Rows
                            ' A right answer is a question of the module whose correct option is
                            ' 'A'.
                            Dim numRight As Integer = dtQuestions.Select("Qus_ModuleID = " & rw("Res_ModuleID") & " AND Qus_CorrectOption = 'A'").Length
                            ' The score is right answers times the module's weight,
                            ' integer-divided by its question count: 7 right, weight 30, 10
                            ' questions gives 210 \ 10 = 21.
                            Assert.Equal(numRight * CInt(rw("Mod_Weight")) \ CInt(rw("Mod_MaxQuestions")), CInt(rw("Res_Score")))
                            numTotal += CInt(rw("Res_Score"))
                        Next
                        Dim dtApplicant As DataTable = Query("SELECT App_ExamEnd, App_TotalScore FROM tblApplicants")
                        Assert.Equal(datFinish.ToString("yyyy-MM-dd HH:mm:ss"), CDate(dtApplicant.Rows(0)("App_ExamEnd")).ToString("yyyy-MM-dd HH:mm:ss"))
                        ' The total is the sum of module scores out of 150, as a percentage to two
                        ' decimals: 78 points give 52.00.
                        Assert.Equal(Math.Round(numTotal / 150 * 100, 2), CDbl(dtApplicant.Rows(0)("App_TotalScore")), 2)
                        Assert.Equal("Total score: " & (numTotal / 150 * 100).ToString("0.00") & "%", frm.lblTotalScore.Text)
                        Assert.Equal("Maria Lopez", frm.lblApplicantName.Text)
                        ' The results panel holds one control for each of the five modules.
                        Assert.Equal(5, frm.pnlResultsByModule.Controls.Count)
                    End Sub)
    End Sub

End Class
