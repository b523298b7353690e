''' <summary>
''' The program's start: Splash opens the exam window, which checks the database and the licence.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartWithoutLicenseOpensTheAdminWindow()
        OnOwnThread(Sub()
                        FreshInstallation()
                        ' Splash keeps one exam window in a shared field, and the one an earlier
                        ' test left is disposed, so a new one goes there before Splash starts.
                        SplashExamWindow = New Lorvera.Lorvera
                        Using msgs As New MessageBoxes
                            Dim frmSplash As New Lorvera.Splash
                            ' Showing Splash opens the exam window, which with no licence file
                            ' raises the not-found message and opens the Admin window.
                            frmSplash.Show()
                            Assert.NotNull(OpenForm(Of Lorvera.Admin)())
                            Assert.Equal("The file was not found." & vbCrLf & "Please contact the system admininstrator.", msgs.All)
                            Assert.Equal("There is no license file.", OpenForm(Of Lorvera.Admin)().lblLicense.Text)
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub StartANewTestClosesTheExamWindowAndShowsANewOne()
        OnOwnThread(Sub()
                        FreshInstallation()
                        ' Opened through Splash, the old window is the one Splash keeps, so the
                        ' test can check that it gets replaced.
                        Dim frmOld As Lorvera.Lorvera = OpenExamWindow(True)
                        Dim frmSplash As Lorvera.Splash = Application.OpenForms.OfType(Of Lorvera.Splash)().Single()
                        ' Removing the licence that OpenExamWindow wrote makes the new window's
                        ' check fail and open Admin again.
                        Directory.Delete(LicenseFolder, True)
                        Using msgs As New MessageBoxes
                            Click(frmOld, "btnStartNewExam_Click")
                            Assert.Equal("The file was not found." & vbCrLf & "Please contact the system admininstrator.", msgs.All)
                        End Using
                        ' Starting a new test disposes only the old window: Splash survives and
                        ' holds a new visible window, and the create-new flag is back to False.
                        Assert.True(frmOld.IsDisposed)
                        Assert.False(frmSplash.IsDisposed)
                        Assert.NotSame(frmOld, SplashExamWindow)
                        Assert.True(SplashExamWindow.Visible)
                        Assert.NotNull(OpenForm(Of Lorvera.Admin)())
                        Assert.False(Lorvera.Splash.Global_blnCreateNewExam)
                    End Sub)
    End Sub

    <Fact>
    Public Sub StartWithoutDatabaseReportsTheDatabaseError()
        OnOwnThread(Sub()
                        FreshInstallation()
                        ' Without the database file the exam window's Load ends the program, and
                        ' the first message names the connection that failed.
                        File.Delete(DatabaseFile)
                        Using msgs As New MessageBoxes
                            Dim frm As New Lorvera.Lorvera
                            ShowClosedByExit(frm)
                            Assert.StartsWith("(Lorvera.vb) There is an issue with the Database connectivity on Provider=Microsoft.Jet.OLEDB.4.0;", msgs.Texts(0))
                        End Using
                    End Sub)
    End Sub

    <Fact>
    Public Sub LicenseSignedByAnotherKeyIsCorruptedAndEndsTheProgram()
        OnOwnThread(Sub()
                        FreshInstallation()
                        ' The licence is signed in the provider's layout but with the test's own
                        ' key, so the check rejects it as corrupted.
                        WriteLicense(SignedByAnotherKey(LicenseXml(5, "Lima")))
                        Using msgs As New MessageBoxes
                            Dim frm As New Lorvera.Lorvera
                            ShowClosedByExit(frm)
                            Assert.Equal("The file is corrupted." & vbCrLf & "Please contact the system admininstrator.", msgs.All)
                            Assert.True(frm.IsDisposed)
                            ' No departments are loaded when the licence check fails.
                            Assert.Equal(0, CType(Member(frm, "g_dtDepartments"), DataTable).Rows.Count)
                        End Using
                    End Sub)
    End Sub

End Class
