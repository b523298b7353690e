Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports System.Threading
Imports System.Xml
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a working folder laid out like the program's own (its database, fonts and
''' pictures), a thread of its own for each test, the message boxes a test raises, and the exam
''' window as it stands after a good licence check.
''' </summary>
Friend Module TestSupport
    Friend ReadOnly RepositoryFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", ".."))
    Friend ReadOnly WorkFolder As String = Path.Combine(Path.GetTempPath(), "lorvera-tests-" & Guid.NewGuid().ToString("N"))
    Friend ReadOnly DatabaseFile As String = Path.Combine(WorkFolder, "Lorvera_v2.mdb")
    Friend ReadOnly LicenseFolder As String = Path.Combine(WorkFolder, "License")

    Sub New()
        Dim strProgramFolder As String = Path.Combine(RepositoryFolder, "src", "bin", "Debug")
        Directory.CreateDirectory(Path.Combine(WorkFolder, "IMAGES"))
        For Each strFile As String In {"ANTQUAB.TTF", "BKANT.TTF", "logo.png"}
            File.Copy(Path.Combine(strProgramFolder, strFile), Path.Combine(WorkFolder, strFile))
        Next
        For Each strFile As String In Directory.GetFiles(Path.Combine(strProgramFolder, "IMAGES"))
            File.Copy(strFile, Path.Combine(WorkFolder, "IMAGES", Path.GetFileName(strFile)))
        Next
        ' The program finds its database, licence, pictures and certificates from here.
        Environment.CurrentDirectory = WorkFolder
        AppDomain.CurrentDomain.SetData("DataDirectory", WorkFolder)
    End Sub

    ''' <summary>
    ''' A new database from the program's script, and no licence file.
    ''' </summary>
    Friend Sub FreshInstallation()
        If File.Exists(DatabaseFile) Then File.Delete(DatabaseFile)
        Using conn As New SqliteConnection("Data Source=" & DatabaseFile)
            conn.Open()
            Using cmd As New SqliteCommand(File.ReadAllText(Path.Combine(RepositoryFolder, "src", "Lorvera_v2.sql")), conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        If Directory.Exists(LicenseFolder) Then Directory.Delete(LicenseFolder, True)
    End Sub

    Friend Function Query(ByVal strSql As String) As DataTable
        Dim dt As New DataTable
        Using conn As New SqliteConnection("Data Source=" & DatabaseFile)
            conn.Open()
            Using da As New SqliteDataAdapter(strSql, conn)
                da.Fill(dt)
            End Using
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' A licence file as the provider writes it, without its signature: what the exam reads once the
    ''' check at the start has passed.
    ''' </summary>
    Friend Function LicenseXml(ByVal numCredits As Integer, ByVal strLocation As String) As String
        Return "<?xml version=""1.0"" encoding=""utf-8""?><Lorvera><installation><serial>TEST-SERIAL</serial>" &
               "<location>" & strLocation & "</location><organization>Test Hotel</organization></installation>" &
               "<license><number>TEST-1</number><credits>" & numCredits & "</credits><warn>10</warn></license>" &
               "<redeemed></redeemed></Lorvera>"
    End Function

    Friend Sub WriteLicense(ByVal strXml As String)
        Directory.CreateDirectory(LicenseFolder)
        File.WriteAllText(Path.Combine(LicenseFolder, "license.config"), strXml)
    End Sub

    ''' <summary>
    ''' The document signed the way the provider signs, but with a key of the test's own.
    ''' </summary>
    Friend Function SignedByAnotherKey(ByVal strXml As String) As String
        Dim xdoc As New XmlDocument With {.PreserveWhitespace = True}
        xdoc.LoadXml(strXml)
        Dim signedXml As New SignedXml(xdoc) With {.SigningKey = New RSACryptoServiceProvider(1024)}
        Dim reference As New Reference("")
        reference.AddTransform(New XmlDsigEnvelopedSignatureTransform())
        signedXml.AddReference(reference)
        Dim xdocSigner As New XmlDocument
        xdocSigner.LoadXml("<my:SignerData xmlns:my=""https://www.lorvera.example""><my:SignerID>Lorvera</my:SignerID></my:SignerData>")
        signedXml.AddObject(New DataObject With {.Id = "signer", .Data = xdocSigner.ChildNodes})
        signedXml.KeyInfo = New KeyInfo()
        signedXml.KeyInfo.AddClause(New RSAKeyValue(CType(signedXml.SigningKey, RSA)))
        signedXml.ComputeSignature()
        xdoc.DocumentElement.AppendChild(xdoc.ImportNode(signedXml.GetXml(), True))
        Return xdoc.OuterXml
    End Function

    ''' <summary>
    ''' Runs a test on a thread of its own, so that what one test's forms leave in the message queue
    ''' (Application.Exit included) does not reach the next; the forms are disposed at the end.
    ''' </summary>
    Friend Sub OnOwnThread(ByVal action As Action)
        Dim exError As Exception = Nothing
        Dim thr As New Thread(Sub()
                                  Try
                                      action()
                                  Catch ex As Exception
                                      exError = ex
                                  Finally
                                      For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                          frm.Dispose()
                                      Next
                                  End Try
                              End Sub)
        thr.SetApartmentState(ApartmentState.STA)
        thr.Start()
        If Not thr.Join(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The test did not end.")
        If exError IsNot Nothing Then Throw New Exception(exError.ToString())
    End Sub

    ''' <summary>
    ''' Shows a form whose Load calls Application.Exit: Mono closes the form there, and Show then fails.
    ''' </summary>
    Friend Sub ShowClosedByExit(ByVal frm As Form)
        Assert.Throws(Of ObjectDisposedException)(Sub() frm.Show())
    End Sub

    Friend Function Member(ByVal target As Object, ByVal strName As String) As Object
        Return target.GetType().GetField(strName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Friend Function Run(ByVal target As Object, ByVal strName As String, ParamArray args() As Object) As Object
        Try
            Return target.GetType().GetMethod(strName, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' What a click on the control runs: its handler in the form.
    ''' </summary>
    Friend Sub Click(ByVal frm As Form, ByVal strHandler As String, Optional ByVal sender As Object = Nothing)
        Run(frm, strHandler, sender, EventArgs.Empty)
    End Sub

    Friend Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(frm) frm.Visible)
    End Function

    ''' <summary>
    ''' The exam window as it stands after a good licence check. Its Load runs up to the check (with no
    ''' licence file it opens the Admin window, closed here), then what Load runs on a good licence,
    ''' and a licence file with credits is there for what the exam reads of it. Shown by Splash, it is
    ''' the window Splash keeps.
    ''' </summary>
    Friend Function OpenExamWindow(Optional ByVal blnShownBySplash As Boolean = False) As Lorvera.Lorvera
        Dim frm As New Lorvera.Lorvera
        Using New MessageBoxes
            If blnShownBySplash Then
                SplashExamWindow = frm
                Dim frmSplash As New Lorvera.Splash
                frmSplash.Show()
            Else
                frm.Show()
            End If
        End Using
        OpenForm(Of Lorvera.Admin)().Dispose()
        frm.Show()
        frm.cbDay.SelectedIndex = 0
        frm.cbMonth.SelectedIndex = 0
        frm.cbYear.SelectedIndex = 0
        frm.LoadDepartments()
        WriteLicense(LicenseXml(3, "Lima"))
        Return frm
    End Function

    ''' <summary>
    ''' The one exam window that Splash keeps for the whole process; a test that starts Splash puts a
    ''' new one there first, since the window another test left is closed.
    ''' </summary>
    Friend Property SplashExamWindow As Lorvera.Lorvera
        Get
            Return CType(SplashExamWindowField.GetValue(Nothing), Lorvera.Lorvera)
        End Get
        Set(value As Lorvera.Lorvera)
            SplashExamWindowField.SetValue(Nothing, value)
        End Set
    End Property

    Private ReadOnly SplashExamWindowField As FieldInfo = GetType(Lorvera.Splash).GetField("frmMain", BindingFlags.NonPublic Or BindingFlags.Static)

    Friend Sub FillDetails(ByVal frm As Lorvera.Lorvera)
        frm.txtFName.Text = "Maria"
        frm.txtLName.Text = "Lopez"
        frm.txtDocumentNo.Text = "X1234567"
        frm.txtPosition.Text = "Waiter"
        frm.txtNationality.Text = "Peruvian"
        frm.cbDay.SelectedItem = "5"
        frm.cbMonth.SelectedItem = "3"
        frm.cbYear.SelectedItem = 1989
    End Sub

    ''' <summary>
    ''' From the details to the first question: details, position level, about the test, department.
    ''' </summary>
    Friend Sub StartExam(ByVal frm As Lorvera.Lorvera, ByVal btnPosition As Button, ByVal btnDepartment As Button)
        FillDetails(frm)
        Click(frm, "btnNextStep_Click")
        Click(frm, "btnPos_Click", btnPosition)
        Click(frm, "btnNextStep_Click")
        Click(frm, "btnNextStep_Click")
        Click(frm, If(btnDepartment.Parent Is frm.pnlSelectDepartment2, "btnDept2_Click", "btnDept_Click"), btnDepartment)
        Click(frm, "btnNextStep_Click")
    End Sub

    Friend Function Questions(ByVal frm As Lorvera.Lorvera) As DataTable
        Return CType(Member(frm, "g_dtQuestions"), DataTable)
    End Function
End Module

''' <summary>
''' Closes each message box that opens while it lives, and keeps its text.
''' </summary>
Friend Class MessageBoxes
    Implements IDisposable

    Friend ReadOnly Texts As New List(Of String)
    Private WithEvents tmrWatch As New System.Windows.Forms.Timer With {.Interval = 50}

    Friend Sub New()
        tmrWatch.Start()
    End Sub

    Private Sub tmrWatch_Tick(sender As Object, e As EventArgs) Handles tmrWatch.Tick
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If frm.GetType().Name = "MessageBoxForm" AndAlso frm.Visible Then
                Texts.Add(CStr(frm.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)))
                frm.Close()
            End If
        Next
    End Sub

    Friend ReadOnly Property All As String
        Get
            Return String.Join(" | ", Texts)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        tmrWatch.Dispose()
    End Sub
End Class
