Imports System.Drawing
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Public Class Certificate
    Public numLorveraVersion As Integer = 0
    Public numApplicantID As Integer = 0
    Public strLocation As String = ""
    Public strConnString As String = ""
    Private g_rwApplicant As DataRow
    Private g_dtResults As DataTable
    ''' <summary>
    ''' A new GUID per form instance keeps earlier certificates from being overwritten.
    ''' Certificate_Load creates the folder.
    ''' </summary>
    Private strFileName As String = Environment.CurrentDirectory & "\Certificates\" & Guid.NewGuid.ToString() & ".pdf"
    ''' <summary>
    ''' NOT_EMBEDDED means the PDF names these fonts without carrying them, so the viewer needs them
    ''' installed.
    ''' </summary>
    Dim bfBold As BaseFont = BaseFont.CreateFont("ANTQUAB.TTF", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)
    Dim bfNormal As BaseFont = BaseFont.CreateFont("BKANT.TTF", BaseFont.CP1252, BaseFont.NOT_EMBEDDED)

    'Pdf creation procedure
    '----------------------------------------------------------
    Sub CreateCertificate()


        'Set data
        '----------------------------------------------------------------------------------
        Dim strCandidateName As String = g_rwApplicant("App_FirstName") + " " + g_rwApplicant("App_LastName")
        Dim strDocNo As String = "Identification Document No: " & g_rwApplicant("App_DocumentNo")
        Dim strTestDate As String = "Test Date: " & CDate(g_rwApplicant("App_ExamStart")).ToString("dd MMM yyyy")
        ' This local shadows the field, so the field must be read through Me.
        Dim strLocation As String = "Test Location: " & Me.strLocation
        Dim strBirthDate As String = "Date of Birth: " & CDate(g_rwApplicant("App_BirthDate")).ToString("dd MMM yyyy")
        Dim strNationality As String = "Nationality: " & g_rwApplicant("App_Nationality")
        Dim strPosition As String = "Job Title: " & g_rwApplicant("App_Position")


        Dim strPositionLevel As String = "Position Level: "
        Dim strDepartment As String = "Department: "


        using SQLConn as OleDb.OleDbConnection = new OleDb.OleDbConnection(me.strConnString)
            Dim SqlCom as new OleDb.OleDbCommand
            SqlCom.Connection = SQLConn

            ' GetDepartment consumes these rows in this order, grouping every five consecutive
            ' rows.
            SqlCom.CommandText = " SELECT DISTINCT ANSWER_ID, APP_ID, DEPT_Name, MOD_ID, MOD_Name, QUS_Number" &
            " FROM _vwGetDepartmentFromTestResults" &
            " WHERE APP_ID = " & me.numApplicantID & " AND (MOD_ID=5 Or MOD_ID=22) ORDER BY Answer_ID DESC;"
        

            ' 2700 seconds, or 45 minutes.
            SqlCom.CommandTimeout=2700
            SqlCom.CommandType=CommandType.Text

            Try
                Dim SqlDa As New OleDb.OleDbDataAdapter(SqlCom)
                Dim SqlDs As New DataSet
                SqlDa.Fill(SqlDS,"dtPositionAndDept")
                Dim dtData as datatable = SqlDS.Tables(0)
                strDepartment = strDepartment + GetDepartment(dtData)
                ' The "Department: " prefix holds no "+", so only a "+" in the returned name gives
                ' Junior Management. An empty name falls to Entry Level.
                IF strDepartment.Contains("+") Then
                    strPositionLevel = strPositionLevel + "Junior Management"
                Else
                    strPositionLevel = strPositionLevel + "Entry Level"
                End IF
            Catch ex As Exception
                ' On any query or parsing failure, both lines are printed blank rather than
                ' stopping the certificate.
                strDepartment = ""
                strPositionLevel = ""
            Finally
                IF SQLConn.State=ConnectionState.Open Then SQLConn.Close()
            End Try 
        End Using

        ' Hours leaves out whole days, so 25h 3m prints as 01:03:00.
        Dim tspCompletionTime As TimeSpan = CDate(g_rwApplicant("App_ExamEnd")).Subtract(CDate(g_rwApplicant("App_ExamStart")))
        Dim strCompletionTime As String = "Completion time: (h: m: s)  " & tspCompletionTime.Hours.ToString("00") & ":" & tspCompletionTime.Minutes.ToString("00") & ":" & tspCompletionTime.Seconds.ToString("00")

        Dim strTotalScore As String = "Total Test Score: " & CSng(g_rwApplicant("App_TotalScore")).ToString("0.00") & "%"

        'Page setup
        Dim fs As New System.IO.FileStream(strFileName, FileMode.Create, FileAccess.Write, FileShare.None)
        Try
            ' The margins only affect doc.Add content. Everything else is placed at absolute
            ' coordinates.
            Dim doc As New iTextSharp.text.Document(New iTextSharp.text.Rectangle(PageSize.A4), 10, 10, 5, 6)
            Dim writer As PdfWriter = PdfWriter.GetInstance(doc, fs)
            doc.Open()
            Dim cb As PdfContentByte = writer.DirectContent

            'Add border
            '------------------------------------------------------------
            cb.SetColorStroke(New CMYKColor(1.0F, 0.0F, 0.0F, 0.0F))
            cb.SetColorFill(New CMYKColor(0.0F, 0.0F, 1.0F, 0.0F))
            cb.Rectangle(20, 20, PageSize.A4.Width - 40, PageSize.A4.Height - 40)
            cb.ClosePathStroke()
            ' A second rectangle 2pt outside the first gives the double border.
            cb.Rectangle(18, 18, PageSize.A4.Width - 36, PageSize.A4.Height - 36)
            cb.ClosePathStroke()

            'Add Organization logo
            '---------------------------------------------------
            Dim logo As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(Environment.CurrentDirectory & "\logo.png")
            logo.ScaleToFit(280, 110)
            logo.SetAbsolutePosition(30, PageSize.A4.Height - 95)
            doc.Add(logo)

            cb.SetColorFill(New CMYKColor(1.0F, 0.0F, 0.0F, 0.0F))
            ' Band from y=610 to 680, behind the white title lines at 660 and 630.
            cb.Rectangle(20, 610, (PageSize.A4.Width - 40), 70)
            cb.FillStroke()

            'certificate title
            '---------------------------------------------------------
            cb.BeginText()
            cb.SetFontAndSize(bfBold, 26)
            cb.SetTextMatrix(70, 705)
            cb.ShowText("Certificate")

            'Candidate information
            '------------------------------------------------------------------------
            cb.SetFontAndSize(bfBold, 17)

            ' The text must be white to show on the filled band.
            cb.SetColorFill(New iTextSharp.text.BaseColor(Color.White))
            cb.SetTextMatrix(30, 660)
            cb.ShowText("This certificate is for Candidate:")

            cb.SetFontAndSize(bfBold, 22)
            cb.SetTextMatrix(70, 630)
            cb.ShowText(strCandidateName)

            'Add candidate details
            '------------------------------------------------------------
            cb.SetFontAndSize(bfNormal, 16)
            ' Back to black for text below the band.
            cb.SetColorFill(New iTextSharp.text.BaseColor(Color.Black))
            cb.SetTextMatrix(70, 580)
            cb.ShowText(strDocNo)
            cb.SetTextMatrix(70, 550)
            cb.ShowText(strTestDate)
            cb.SetTextMatrix(70, 520)
            cb.ShowText(strLocation)
            cb.SetTextMatrix(70, 490)
            cb.ShowText(strBirthDate)
            cb.SetTextMatrix(70, 460)
            cb.ShowText(strNationality)
            cb.SetTextMatrix(70, 430)
            cb.ShowText(strPosition)
            cb.SetTextMatrix(70, 400)
            cb.ShowText(strPositionLevel)

            cb.SetTextMatrix(70, 370)
            cb.ShowText(strDepartment)
            cb.SetTextMatrix(70, 340)
            cb.ShowText(strCompletionTime)

            cb.SetFontAndSize(bfBold, 16)
            cb.SetTextMatrix(70, 270)
            cb.ShowText(strTotalScore)

            'Write module results
            '-------------------------------------------------------------------------------------------------------
            cb.SetFontAndSize(bfBold, 16)
            cb.SetColorFill(New BaseColor(System.Drawing.Color.Blue))
            cb.SetTextMatrix(70, 210)
            cb.ShowText("Module Results")

            cb.SetFontAndSize(bfNormal, 16)
            cb.SetColorFill(New BaseColor(System.Drawing.Color.Black))

            Dim i As Integer = 1
            Dim numModStartY As Single = 210
            For Each rwModuleResults As DataRow In g_dtResults.Rows
                ' Each module sits 30pt lower, from y=180 down. The seventh row lands at y=0, below
                ' the border at 20, and no second page is added.
                cb.SetTextMatrix(70, numModStartY - (i * 30))
                ' Score as a percentage of the module weight, rounded to 2 places with banker's
                ' rounding. For example, 7 of 8 gives 87.5 and 2 of 3 gives 66.67.
                cb.ShowText(rwModuleResults("Mod_Name") & ": " & Math.Round(((rwModuleResults("Res_Score") / rwModuleResults("Mod_Weight")) * 100), 2, MidpointRounding.ToEven) & "%")
                i += 1
            Next
            cb.EndText()

            ' The two rules at 300 and 240 frame the total score line at 270.
            cb.MoveTo(40, 300)
            cb.LineTo(PageSize.A4.Width - 40, 300)
            cb.Stroke()

            cb.MoveTo(40, 240)
            cb.LineTo(PageSize.A4.Width - 40, 240)
            cb.Stroke()

            doc.Close()
        Finally
            ' Also on an error, such as a missing logo, the file is not left open.
            fs.Close()
        End Try

    End Sub


    Public Sub AddBlankLines(ByRef doc As Document, lines As Integer)
        For i As Integer = 0 To lines - 1
            ' The dot is drawn in a transparent colour so each paragraph adds a line of height
            ' without visible text.
            doc.Add(New Paragraph(".", New iTextSharp.text.Font(iTextSharp.text.Font.HELVETICA, 15, iTextSharp.text.Font.NORMAL, New BaseColor(System.Drawing.Color.Transparent))))
        Next
    End Sub


    Private Sub Certificate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not IO.Directory.Exists(Environment.CurrentDirectory & "\Certificates\") Then IO.Directory.CreateDirectory(Environment.CurrentDirectory & "\Certificates\")

        ' Without a positive ID and a location, nothing is produced and the form stays open.
        If numApplicantID > 0 AndAlso Not String.IsNullOrEmpty(Me.strLocation) Then
            Call LoadApplicantResult(numApplicantID)
            Call LoadResultsPerModule(numApplicantID)
            ' A load that failed has shown its error; without the applicant and the results no
            ' certificate is made.
            If g_rwApplicant Is Nothing OrElse g_dtResults Is Nothing Then
                Me.Close()
                Exit Sub
            End If
            Call CreateCertificate()
            ' CreateCertificate has already closed the document, so the file is complete before it
            ' is opened and printed. The browser loads it on its own time: brwsr_DocumentCompleted
            ' prints it once it is loaded.
            Process.Start(strFileName)
            brwsr.Url = New System.Uri(Me.strFileName)
        End If
    End Sub

    Private Sub brwsr_DocumentCompleted(sender As Object, e As WebBrowserDocumentCompletedEventArgs) Handles brwsr.DocumentCompleted
        brwsr.ShowPrintDialog()
        Me.Close()
    End Sub

    'Load applicant results from DB
    '--------------------------------------------------------------------------
    Sub LoadApplicantResult(numApplicantID As Integer)
        using SQLConn as OleDb.OleDbConnection = new OleDb.OleDbConnection(me.strConnString)
            Dim SqlCom as new OleDb.OleDbCommand
            SqlCom.Connection = SQLConn

            SqlCom.CommandText = " SELECT *" &
            " FROM tblApplicants" &
            " WHERE App_ID = " & numApplicantID & ";"
        

            SqlCom.CommandTimeout=2700
            SqlCom.CommandType=CommandType.Text

            Try
                Dim SqlDa As New OleDb.OleDbDataAdapter(SqlCom)
                Dim SqlDs As New DataSet
                SqlDa.Fill(SqlDS,"dtApplicant")
                ' g_rwApplicant stays Nothing when no row matches or the query fails, and
                ' Certificate_Load then makes no certificate.
                g_rwApplicant = SqlDS.Tables("dtApplicant").AsEnumerable().ElementAtOrDefault(0)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                IF SQLConn.State=ConnectionState.Open Then SQLConn.Close()
            End Try 
        End Using
    End Sub

    Sub LoadResultsPerModule(numApplicantID As Integer)
        using SQLConn as OleDb.OleDbConnection = new OleDb.OleDbConnection(me.strConnString)
            Dim strAppID As String = "Res_ApplicantID"

            ' For a connection string naming lorvera.mdb, in any case, the results table's
            ' applicant column is spelled Res_AppliantID.
            If me.strConnString.ToLower.Contains("lorvera.mdb") Then strAppID = "Res_AppliantID"

            Dim SqlCom as new OleDb.OleDbCommand
            SqlCom.Connection = SQLConn

            SqlCom.CommandText = " SELECT tblModules.Mod_Name, tblResults.Res_Score, tblModules.Mod_Weight" &
            " FROM tblModules INNER JOIN tblResults ON tblModules.Mod_ID = tblResults.Res_ModuleID " & 
            " WHERE (tblResults." & strAppID & "=" & numApplicantID & ");"
        

            SqlCom.CommandTimeout=2700
            SqlCom.CommandType=CommandType.Text

            Try
                Dim SqlDa As New OleDb.OleDbDataAdapter(SqlCom)
                Dim SqlDs As New DataSet
                SqlDa.Fill(SqlDS,"dtResults")
                g_dtResults = SqlDS.Tables("dtResults")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                IF SQLConn.State=ConnectionState.Open Then SQLConn.Close()
            End Try 
        End Using
    End Sub

    ''' <summary>
    ''' Reads rows in blocks of five and returns the shared name of the first block whose five rows
    ''' all hold the same DEPT_Name. With fewer than five rows it returns "". blnTwoDep is cleared
    ''' at the end of each block, so a later block is judged on its own rows.
    ''' </summary>
    Public Shared Function GetDepartment(ByVal tblCertData As DataTable) As String
        Dim iCurrentAns As Integer = 0 'Stores current record number
        Dim strPriorDep As String = "" 'Stores the Department Name of prior record
        Dim blnTwoDep As Boolean = False 'Identifies if there are 2 distinct departments per module
        'Loop to find and return the name of the Department of the current module
        For Each drRow As DataRow In tblCertData.Rows
            iCurrentAns += 1 'Increament current record number
            ' The first row of a block has no prior row to compare with, so it is skipped here.
            If iCurrentAns > 1 AndAlso strPriorDep <> drRow("DEPT_Name") Then 'Check for 2 diffrent department names within one module
                blnTwoDep = True
            End If
            strPriorDep = drRow("DEPT_Name")
            'Check to initialize variables if new module is reached
            If iCurrentAns = 5 Then
                If blnTwoDep = False Then 'Check if there is one distinct department for that module
                    Return strPriorDep 'Return department name of current module
                Else
                    iCurrentAns = 0
                    blnTwoDep = False
                End If
            End If
        Next
        Return "" 'Return empty if the function reach this point
    End Function
End Class
