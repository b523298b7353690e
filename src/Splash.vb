''' <summary>
''' Shows either a new Admin form or the shared Lorvera form, depending on whether "-admin" appears
''' among the command-line arguments, and then hides the splash. The same routing runs in both the
''' load handler and the timer tick. The shared Lorvera instance is created along with the class,
''' and CreateNewExam replaces it.
''' </summary>
Public NotInheritable Class Splash
    Public Shared Global_blnCreateNewExam As Boolean = False
    Shared frmMain As New Lorvera


    Private Sub Splash_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim cmdLineArgs() As String = System.Environment.GetCommandLineArgs()
        Dim blnShowAdmin As Boolean = False

        ' Turning the timer off stops the tick handler from repeating this routing after the load
        ' handler has already done it.
        tmrSplash.Enabled = False

        For Each strArg In cmdLineArgs
            ' The match is exact and case-sensitive, so "-Admin" or "/admin" leaves the main form
            ' as the choice.
            If blnShowAdmin = False And strArg.Equals("-admin") Then
                blnShowAdmin = True
            End If
        Next

        If blnShowAdmin Then
            Dim frmAdmin As New Admin
            frmAdmin.Show()
            Me.Hide()
        Else
            frmMain.Show()
            Me.Hide()
        End If
    End Sub

    Private Sub tmrSplash_Tick(sender As Object, e As EventArgs) Handles tmrSplash.Tick
        Dim cmdLineArgs() As String = System.Environment.GetCommandLineArgs()
        Dim blnShowAdmin As Boolean = False

        tmrSplash.Enabled = False

        For Each strArg In cmdLineArgs
            If blnShowAdmin = False And strArg.Equals("-admin") Then
                blnShowAdmin = True
            End If
        Next

        If blnShowAdmin Then
            Dim frmAdmin As New Admin
            frmAdmin.Show()
            Me.Hide()
        Else
            frmMain.Show()
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Closes the current form before replacing the shared reference, then clears
    ''' Global_blnCreateNewExam once the fresh instance is showing.
    ''' </summary>
    Public Shared Sub CreateNewExam()
        frmMain.Close()
        frmMain = New Lorvera
        frmMain.Show()

        Global_blnCreateNewExam = False


    End Sub

    Private Sub MainLayoutPanel_Paint(sender As Object, e As PaintEventArgs) Handles MainLayoutPanel.Paint

    End Sub
End Class
