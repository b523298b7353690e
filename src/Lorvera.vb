' Windows Forms window that keeps the state of a stepped process in private fields: a connection
' string, the selected department and position, a step counter, data tables for modules,
' departments, questions and results, a current question index, applicant details, review and
' dev-mode flags, start and finish times and a points ceiling of 150.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Lorvera
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lnkGoToReview As System.Windows.Forms.LinkLabel

    Private g_strConnString As String = String.Empty
    Private g_numSelectedDepartment As Integer = 0
    Private g_drSelectedDepartment As DataRow = Nothing
    Private g_numSelectedPosition As Integer = 0
    ''' <summary>
    ''' The step counter starts at 1, while the question index starts at 0.
    ''' </summary>
    Private g_numCurrentStep As Integer = 1
    Private g_dtModules As New DataTable
    Private g_dtDepartments As New DataTable
    Private g_numCurrentQuestion As Integer = 0
    Private g_blnQuestionsInitiated As Boolean = False
    Private g_numApplicantID As Integer = 0
    Private g_blnIsValidApplicant As Boolean = False
    Private g_numUnAnsweredQuestions As Integer = 0
    Private g_blnIsInReviewMode As Boolean = False
    Private g_dtQuestions As New DataTable
    Private g_dtResult As New DataTable
    Private g_datStart As Date
    Private g_datFinish As Date

    Private g_blnIsDevMode As Boolean = False
    Private g_numDevModeDefaultSelectedAnswer As Integer = 0

    Private g_numMaxPoints As Integer = 150

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the components throws.
        Try
            ' The contained components are released only on an explicit Dispose call, and only
            ' when the container was assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
