Imports System.Data.OleDb

Partial Public Class Lorvera
    Inherits System.Windows.Forms.Form

    Private Sub btnNextQuestion_Click(sender As Object, e As EventArgs) Handles btnNextQuestion.Click

        ' Questions are numbered 1 to 50. On number 50, Next stops loading questions: it checks
        ' for unanswered ones, switches on review mode and moves to the review page.
        If g_numCurrentQuestion < 50 Then
            LoadQuestion(g_numCurrentQuestion + 1)
        Else
            CheckUnAnsweredQuestions()
            g_blnIsInReviewMode = True
            GoToReviewPage()
        End If
        
    End Sub

    Private Sub btnPreviousQuestion_Click(sender As Object, e As EventArgs) Handles btnPreviousQuestion.Click
        ' Stepping back also undoes what the last question may have changed: Next is shown again
        ' and the Finish button on the question panel is hidden.
        LoadQuestion(g_numCurrentQuestion - 1)
        btnNextQuestion.Visible = True
        btnFinishExamFromQuestions.Visible = False

    End Sub

    Private Sub Lorvera_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Application.Exit closes this form again; Mono raises FormClosing for that too.
        If Splash.Global_blnCreateNewExam = False AndAlso e.CloseReason <> CloseReason.ApplicationExitCall Then
            ' When btnStartNewExam has set Global_blnCreateNewExam to True, closing this form
            ' leaves the application running.
            Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the Next button on question 50, this link does not switch on review mode.
    ''' </summary>
    Private Sub lnkGoToReview_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkGoToReview.LinkClicked
        CheckUnAnsweredQuestions()
        GoToReviewPage()

    End Sub



    Private Sub btnReviewAll_Click(sender As Object, e As EventArgs) Handles btnReviewAll.Click
        ' The review restarts at question 1, on the question tab (index 4), with the question
        ' panel in place of the review panel.
        LoadQuestion(1)
        tabMainSteps.SelectedIndex = 4
        pnlReviewControl.Visible = False
        pnlQuestionsControl.Visible = True
    End Sub


    Private Sub btnFinishExam_Click(sender As Object, e As EventArgs) Handles btnFinishExam.Click, btnFinishExamFromQuestions.Click

        ' A credit is used before anything else. If that fails, the method returns at once, so the
        ' timer keeps running and the exam stays open.
        If LicenseHelper.NewUsedCredit() = False Then
            MessageBox.Show("Can't update the file." & vbNewLine & "Please contact the system admininstrator.", "Lorvera")
            Exit Sub
        End If

        ' The finish time must be set before CalculateResult, which uses it for the elapsed time
        ' and UpdateResultScore writes it to the database.
        g_datFinish = Now
        tmr.Stop()
        tmr.Enabled = False
        ' Disabling the three panels stops answers from being changed after the score is worked
        ' out.
        pnlMainControl.Enabled = False
        pnlQuestionsControl.Enabled = False
        pnlReviewControl.Enabled = False
        tabMainSteps.SelectedIndex = 6
        CalculateResult()
        btnStartNewExam.Visible = True

    End Sub

    ''' <summary>
    ''' One result row is built per row of g_dtModules, in that table's order. These rows feed the
    ''' labels and AddResultsByModule.
    ''' </summary>
    Private Sub CalculateResult()
        g_dtResult = New DataTable
        g_dtResult.Columns.Add(New DataColumn("ModuleID", Type.GetType("System.Int32")))
        g_dtResult.Columns.Add(New DataColumn("ModuleName", Type.GetType("System.String")))
        g_dtResult.Columns.Add(New DataColumn("Score", Type.GetType("System.Int32")))
        g_dtResult.Columns.Add(New DataColumn("Weight", Type.GetType("System.Int32")))

        Dim numModuleID As Integer = 0
        Dim strModuleName As String = String.Empty
        Dim numMaxQuestions As Integer = 0
        Dim numWeight As Integer = 0
        Dim numPartialScore As Integer = 0
        Dim numAddScore As Integer = 0
        Dim numTotal As Integer = 0


        For Each drModule As DataRow In g_dtModules.Rows

            numModuleID = drModule("Mod_ID")
            strModuleName = drModule("Mod_Name")
            numMaxQuestions = drModule("Mod_MaxQuestions")
            numWeight = drModule("Mod_Weight")
            numAddScore = 0

            Dim drQuestions As DataRow()
            ' The filter uses the module ID as a number, so only questions whose Qus_ModuleID
            ' equals it are counted.
            drQuestions = g_dtQuestions.Select("Qus_ModuleID = " & numModuleID)

            For i As Integer = 0 To drQuestions.Length - 1
                ' A question counts as correct only when its stored answer equals its correct
                ' option.
                If drQuestions(i).Item("Qus_Answer") = drQuestions(i).Item("Qus_CorrectOption") Then
                    numAddScore = numAddScore + 1
                End If

            Next

            ' The division gives a Double, and storing it in an Integer rounds it to even. For
            ' example, 7 correct with weight 30 and 20 questions gives 7 * 1.5 = 10.5, which
            ' becomes 10. If Mod_MaxQuestions is 0, the result is infinity or NaN, and the
            ' conversion throws.
            numPartialScore = numAddScore * (numWeight / numMaxQuestions)
            numTotal = numTotal + numPartialScore

            g_dtResult.Rows.Add(numModuleID, strModuleName, numPartialScore, numWeight)

        Next

        Dim numTotalScore As Single = 0
        ' The total uses the rounded module scores. For example, a numTotal of 42 with
        ' g_numMaxPoints of 60 gives 70.00.
        numTotalScore = (numTotal / g_numMaxPoints) * 100
        lblTotalScore.Text = "Total score: " & numTotalScore.ToString("0.00") & "%"

        Dim elapsed As TimeSpan = g_datFinish.Subtract(g_datStart)
        ' "mm" holds only the minutes part, so hours are dropped. For example, 1 h 5 min 30 s
        ' shows as 05:30.
        lblTimeLapsed.Text = "Time elapsed: " & elapsed.ToString("mm\:ss")

        lblApplicantName.Text = txtFName.Text & " " & txtLName.Text
        lblDocumentNo.Text = txtDocumentNo.Text
        lblPosition.Text = txtPosition.Text
        ' Load sets the thread culture to en-US, so the month abbreviation comes out in English.
        lblTestDate.Text = g_datStart.ToString("dd MMM yyyy")

        Dim numRow As Integer = 0
        pnlResultsByModule.Controls.Clear()

        For Each drResults As DataRow In g_dtResult.Rows
            Dim lblResult As Label = New Label
            ' Each module shows its score as a share of its weight, rounded to two places with
            ' banker's rounding. For example, 10 of 30 gives 33.33%.
            lblResult.Text = drResults("ModuleName") & ": " & Math.Round((drResults("Score") / drResults("Weight")) * 100, 2, MidpointRounding.ToEven) & "%"

            lblResult.AutoSize = True
            ' The labels are stacked 32 pixels apart. The panel is cleared first, so a second
            ' calculation does not add a second set.
            lblResult.Location = New Point(15, 15 + (numRow * 32))
            Me.pnlResultsByModule.Controls.Add(lblResult)

            numRow = numRow + 1
            ' This lets the panel repaint after each label is added.
            Application.DoEvents()
        Next

        ' The module rows and the total are saved on separate connections and transactions. If one
        ' of them fails, its message is shown and the other still runs.
        AddResultsByModule(g_dtResult)
        UpdateResultScore(numTotalScore)

    End Sub

    Sub AddResultsByModule(ByVal dtResults As DataTable)
        Using sqlConn As New OleDbConnection(g_strConnString)
            Dim numRowAffected As Integer = 0

            Dim sqlCommand As New OleDbCommand
            sqlCommand.Connection = sqlConn
            sqlCommand.CommandType = CommandType.Text
            ' The timeout is 45 minutes, the same 2700 seconds used by the commands in the steps
            ' file.
            sqlCommand.CommandTimeout = 45 * 60

            Try
                sqlConn.Open()

                Dim sqlTransaction As OleDbTransaction = sqlConn.BeginTransaction
                sqlCommand.Transaction = sqlTransaction
                sqlCommand.CommandText = ""

                For Each drResults As DataRow In dtResults.Rows
                    sqlCommand.CommandText = "INSERT INTO tblResults " _
                    & "(Res_ApplicantID, Res_ModuleID, Res_Score)" _
                    & "VALUES (?, ?, ?);"
                    ' The one command is reused for every row. Its OLE DB placeholders are filled
                    ' by position, so the parameters must be cleared and added again each time, in
                    ' column order.
                    sqlCommand.Parameters.Clear()
                    sqlCommand.Parameters.AddWithValue("@ApplicantID", g_numApplicantID)
                    sqlCommand.Parameters.AddWithValue("@ModuleID", drResults("ModuleID"))
                    sqlCommand.Parameters.AddWithValue("@Score", drResults("Score"))

                    numRowAffected += sqlCommand.ExecuteNonQuery
                Next

                ' The rows are committed only when exactly five were inserted, so the results are
                ' kept only for a position with five modules. For any other count nothing is
                ' committed.
                If numRowAffected <> 5 Then
                    Throw New ApplicationException("An error has been occurred, the test results has not been stored correctly." & vbNewLine & "Please contact the system administrator.")
                End If

                sqlTransaction.Commit()
                sqlConn.Close()

            Catch ex As Exception
                ' The error is shown but not thrown again, so CalculateResult carries on to
                ' UpdateResultScore.
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If sqlConn.State = ConnectionState.Open Then
                    sqlConn.Close()
                End If
            End Try
        End Using
    End Sub

    Public Sub UpdateResultScore(ByVal numTotal As Single)
        Using sqlConn As New OleDbConnection(g_strConnString)

            Dim sqlCommand As New OleDbCommand
            sqlCommand.Connection = sqlConn
            sqlCommand.CommandType = CommandType.Text
            sqlCommand.CommandTimeout = 45 * 60

            Try
                sqlConn.Open()

                Dim sqlTransaction As OleDbTransaction = sqlConn.BeginTransaction
                sqlCommand.Transaction = sqlTransaction
                sqlCommand.CommandText = " UPDATE tblApplicants " _
                    & " SET App_ExamEnd = ?," _
                    & " App_TotalScore = ?" _
                    & " WHERE App_ID = ?;"
                ' The date is given an explicit OLE DB type, unlike the date literals built in
                ' AddApplicant.
                sqlCommand.Parameters.Add("@ExamEnd", OleDbType.Date).Value = g_datFinish
                ' The total is rounded to two places, matching the two decimals shown in
                ' lblTotalScore.
                sqlCommand.Parameters.AddWithValue("@TotalScore", Math.Round(numTotal, 2))
                sqlCommand.Parameters.AddWithValue("@ApplicantID", g_numApplicantID)


                ' Exactly one row in tblApplicants must match g_numApplicantID, the row that
                ' AddApplicant created. Otherwise nothing is committed.
                If sqlCommand.ExecuteNonQuery <> 1 Then
                    Throw New ApplicationException("An error has been occurred, the question answer has not been updated correctly." & vbNewLine & "Please contact the system administrator.")
                End If
                sqlTransaction.Commit()
                sqlConn.Close()

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                If sqlConn.State = ConnectionState.Open Then
                    sqlConn.Close()
                End If
            End Try
        End Using
    End Sub

    Private Sub Lorvera_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' Any resize or restore sets the window back to maximized.
        If Not Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

    Private Sub btnStartNewExam_Click(sender As Object, e As EventArgs) Handles btnStartNewExam.Click

        ' The flag is set before CreateNewExam, so that closing this form does not end the
        ' application in Lorvera_FormClosing.
        Splash.Global_blnCreateNewExam = True
        Splash.CreateNewExam()

    End Sub

    Private Sub Me_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If TabPage4.Visible = True Then
            ' This handler works only for questions of type "s", and only while TabPage4 is
            ' visible. g_numCurrentQuestion counts from 1, so 1 is subtracted to get the row
            ' index.
            If g_dtQuestions.Rows(g_numCurrentQuestion - 1)("Qus_QuestionType") = "s" Then

                ' The keys a–d and 1–4 each select one option and clear the other three. Any other
                ' key changes nothing.
                If e.KeyChar = "a" Or e.KeyChar = "1" Then
                    rbtnOption1.Checked = True
                    rbtnOption2.Checked = False
                    rbtnOption3.Checked = False
                    rbtnOption4.Checked = False
                ElseIf e.KeyChar = "b" Or e.KeyChar = "2" Then
                    rbtnOption1.Checked = False
                    rbtnOption2.Checked = True
                    rbtnOption3.Checked = False
                    rbtnOption4.Checked = False
                ElseIf e.KeyChar = "c" Or e.KeyChar = "3" Then
                    rbtnOption1.Checked = False
                    rbtnOption2.Checked = False
                    rbtnOption3.Checked = True
                    rbtnOption4.Checked = False
                ElseIf e.KeyChar = "d" Or e.KeyChar = "4" Then
                    rbtnOption1.Checked = False
                    rbtnOption2.Checked = False
                    rbtnOption3.Checked = False
                    rbtnOption4.Checked = True
                End If
            End If
        End If


    End Sub
End Class
