''' <summary>
''' The Admin window: the licence's state, what needs the provider's signature, the keys file, the
''' certificates of the applicants who finished.
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' The 7 and "Lima" passed to LicenseXml come back as "Credits left: 7" and "Location: Lima",
    ''' and the label lists each field on its own line joined by vbCrLf, in a fixed order.
    ''' </summary>
    <Fact>
    Public Sub ShowsTheStateOfTheLicense()
        OnOwnThread(Sub()
                        FreshInstallation()
                        WriteLicense(LicenseXml(7, "Lima"))
                        Dim frm As New Lorvera.Admin
                        frm.Show()
                        Assert.Equal("Serial: TEST-SERIAL" & vbCrLf & "Organization: Test Hotel" & vbCrLf & "Location: Lima" & vbCrLf &
                                     "License number: TEST-1" & vbCrLf & "Credits left: 7" & vbCrLf & "Redeemed keys: 0", frm.lblLicense.Text)
                        Assert.Equal("Lima", frm.txtLocation.Text)
                    End Sub)
    End Sub

    ''' <summary>
    ''' None of the three buttons gets the provider's signature here, so each reports its own
    ''' failure and nothing it would have written is left behind.
    ''' </summary>
    <Fact>
    Public Sub WhatNeedsTheProvidersSignatureReportsItsFailure()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As New Lorvera.Admin
                        frm.Show()
                        Using msgs As New MessageBoxes
                            ' The licence file is not created when its creation fails, so the
                            ' licence written next is the only one present.
                            Click(frm, "btnCreateLicense_Click")
                            Assert.False(File.Exists(Path.Combine(LicenseFolder, "license.config")))
                            WriteLicense(LicenseXml(7, "Lima"))
                            frm.txtLocation.Text = "Cusco"
                            ' Saving with the location changed to Cusco fails, so the label still
                            ' shows Lima afterwards.
                            Click(frm, "btnSaveInstallation_Click")
                            Click(frm, "btnOrder_Click")
                            ' Messages arrive in click order, one per click; the order's failure
                            ' text has no second line asking to contact the provider.
                            Assert.Equal({"The license file could not be created." & vbCrLf & "Please contact the license provider.",
                                          "The installation could not be saved." & vbCrLf & "Please contact the license provider.",
                                          "The order could not be created."}, msgs.Texts)
                        End Using
                        Assert.Contains("Location: Lima", frm.lblLicense.Text)
                        Assert.Empty(Directory.GetFiles(Path.Combine(LicenseFolder, "Orders")))
                    End Sub)
    End Sub

    ''' <summary>
    ''' Three cases run in turn against a licence with no credits, and the credits shown stay at 0
    ''' after each one.
    ''' </summary>
    <Fact>
    Public Sub KeysFileMissingUnreadableOrNotSignedByTheProviderIsNotRedeemed()
        OnOwnThread(Sub()
                        FreshInstallation()
                        WriteLicense(LicenseXml(0, "Lima"))
                        Dim strKeysFile As String = Path.Combine(WorkFolder, "keys.pdk")
                        ' The file is well-formed XML with a serial and quantity but is signed by
                        ' another key, so the signature check rejects it.
                        File.WriteAllText(strKeysFile, SignedByAnotherKey("<Lorvera><purchases><key><serial>TEST-SERIAL</serial><license>K-1</license>" &
                                                                          "<quantity>100</quantity><date>2026/12/01 10:00:00</date></key></purchases></Lorvera>"))
                        Dim strNotKeysFile As String = Path.Combine(WorkFolder, "notes.pdk")
                        ' Plain text rather than XML, so reading fails inside the XML parser.
                        File.WriteAllText(strNotKeysFile, "100 credits")
                        Dim frm As New Lorvera.Admin
                        frm.Show()
                        Using msgs As New MessageBoxes
                            Click(frm, "btnRedeem_Click")
                            ' An empty keys-file box stops the redeem before any file is read.
                            Assert.Equal("Please select the keys file.", msgs.All)
                            Assert.Contains("Credits left: 0", frm.lblLicense.Text)

                            frm.txtKeysFile.Text = strNotKeysFile
                            Click(frm, "btnRedeem_Click")
                            ' Texts keeps every message in order, so index 1 is the second
                            ' message; the parser's own error text is shown.
                            Assert.StartsWith("Data at the root level is invalid.", msgs.Texts(1))
                            Assert.Contains("Credits left: 0", frm.lblLicense.Text)
                            ' A file that cannot be parsed leaves the window open.
                            Assert.False(frm.IsDisposed)

                            frm.txtKeysFile.Text = strKeysFile
                            Click(frm, "btnRedeem_Click")
                            Assert.Equal("Lorvera keys file is not valid.", msgs.Texts(2))
                        End Using
                        Assert.Contains("Credits left: 0", frm.lblLicense.Text)
                    End Sub)
    End Sub

    <Fact>
    Public Sub CertificateOfAFinishedApplicantIsWritten()
        OnOwnThread(Sub()
                        FreshInstallation()
                        WriteLicense(LicenseXml(3, "Lima"))
                        ' Ana has no exam end, while Maria, the second row and so App_ID 2, has an
                        ' end and a score; ten correct answers in department 21, module 5, and
                        ' five module results are attached to Maria only.
                        Query("INSERT INTO tblApplicants (App_FirstName, App_LastName, App_DocumentNo, App_Position, App_Nationality, App_BirthDate, App_Department, App_ExamStart) " &
                              "VALUES ('Ana', 'Ruiz', 'D1', 'Cook', 'Chilean', '1990-01-02 00:00:00', 21, '2026-12-01 09:00:00');" &
                              "INSERT INTO tblApplicants (App_FirstName, App_LastName, App_DocumentNo, App_Position, App_Nationality, App_BirthDate, App_Department, App_ExamStart, App_ExamEnd, App_TotalScore) " &
                              "VALUES ('Maria', 'Lopez', 'X1234567', 'Cook', 'Peruvian', '1989-03-05 00:00:00', 21, '2026-12-01 10:00:00', '2026-12-01 10:40:00', 52.5);" &
                              "INSERT INTO tblAnswers (Answer_ApplicantID, Answer_QuestionID, Answer_SelectedOption, Answer_IsCorrect) " &
                              "SELECT 2, Qus_ID, 'A', 1 FROM tblQuestions WHERE Qus_DepartmentID = 21 AND Qus_ModuleID = 5 LIMIT 10;" &
                              "INSERT INTO tblResults (Res_ApplicantID, Res_ModuleID, Res_Score) VALUES (2, 1, 18), (2, 2, 15), (2, 3, 12), (2, 4, 15), (2, 5, 18);")
                        Dim frm As New Lorvera.Admin
                        frm.Show()
                        ' Only applicants with a finished exam are listed, as "ID: First Last".
                        Assert.Equal("2: Maria Lopez", frm.lstApplicants.GetItemText(frm.lstApplicants.Items(0)))
                        Assert.Equal(1, frm.lstApplicants.Items.Count)
                        Using msgs As New MessageBoxes
                            Click(frm, "btnCertificate_Click")
                            Assert.Empty(msgs.Texts)
                        End Using
                        ' The certificate is written as a PDF file under the work folder's
                        ' Certificates folder.
                        Dim arrCertificates() As String = Directory.GetFiles(Path.Combine(WorkFolder, "Certificates"), "*.pdf")
                        Assert.Single(arrCertificates)
                        Dim strPdf As String = File.ReadAllText(arrCertificates(0))
                        Assert.StartsWith("%PDF", strPdf)
                        Assert.Contains("%%EOF", strPdf)
                        Assert.Empty(Application.OpenForms.OfType(Of Lorvera.Certificate)())
                        ' The view joins Maria's answers to departments; module 5 or 22 and newest
                        ' answer first are the rows GetDepartment decides from.
                        Assert.Equal("South American Kitchen", Lorvera.Certificate.GetDepartment(
                                     Query("SELECT DEPT_Name FROM _vwGetDepartmentFromTestResults WHERE APP_ID = 2 AND (MOD_ID = 5 OR MOD_ID = 22) ORDER BY ANSWER_ID DESC")))
                        ' a query that fails is reported, and no certificate is made without its data
                        For Each strTable As String In {"tblApplicants", "tblResults"}
                            ' Renaming a table makes the next query fail with SQLite's "no such
                            ' table"; it is renamed back at the end of each pass, so only one
                            ' table is missing at a time.
                            Query("ALTER TABLE " & strTable & " RENAME TO tblAway")
                            Using msgs As New MessageBoxes
                                Click(frm, "btnCertificate_Click")
                                Assert.Contains("no such table: " & strTable, msgs.Texts.Single())
                            End Using
                            Query("ALTER TABLE tblAway RENAME TO " & strTable)
                        Next
                        Assert.Empty(Application.OpenForms.OfType(Of Lorvera.Certificate)())
                        ' a block of five rows of one department after a block of two departments
                        Dim dtBlocks As New DataTable
                        dtBlocks.Columns.Add("DEPT_Name")
                        For Each strName As String In {"Bar", "Bar", "Pastry", "Bar", "Bar", "Bakery", "Bakery", "Bakery", "Bakery", "Bakery"}
                            dtBlocks.Rows.Add(strName)
                        Next
                        ' The first five rows hold Bar four times and Pastry once, and the last
                        ' five are all Bakery; the expected answer is Bakery.
                        Assert.Equal("Bakery", Lorvera.Certificate.GetDepartment(dtBlocks))
                        ' with no licence file the certificate is refused, and no second one is written
                        File.Delete(Path.Combine(LicenseFolder, "license.config"))
                        Using msgs As New MessageBoxes
                            Click(frm, "btnCertificate_Click")
                            Assert.Equal({"There is no license file."}, msgs.Texts)
                        End Using
                        ' The refused attempt and the two failed ones leave only the first
                        ' certificate.
                        Assert.Single(Directory.GetFiles(Path.Combine(WorkFolder, "Certificates"), "*.pdf"))
                    End Sub)
    End Sub

    ''' <summary>
    ''' A second, unrelated form shown alongside is disposed when the Admin window closes, so
    ''' closing it ends every open window.
    ''' </summary>
    <Fact>
    Public Sub ClosingTheAdminWindowEndsTheProgram()
        OnOwnThread(Sub()
                        FreshInstallation()
                        Dim frm As New Lorvera.Admin
                        Dim frmOther As New Form
                        frm.Show()
                        frmOther.Show()
                        frm.Close()
                        Assert.True(frmOther.IsDisposed)
                    End Sub)
    End Sub

End Class
