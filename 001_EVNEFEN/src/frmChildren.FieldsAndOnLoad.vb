' Partial form class holding the children window's state fields and its startup sequence. OnLoad
' runs the base load, places the window, loads data and sets field sizes, then shows or hides
' controls from centre settings. Next it selects the placeholder row with the global child guid
' briefly cleared. FormStatus stays "Loading" through all of this and becomes "Unchanged" only at
' the end.
Imports Janus.Windows.GridEX
Imports EVNEFEN.SendCCSMessage
Imports EVNEFEN.CCMSCPOFRInterface
Imports System.Data.SqlClient
Imports KindyManager.Infrastructure.DataAccess
Imports KindyManager.Infrastructure.Mapping
Imports KindyManager.Domain.Model
Imports KindyManager.Infrastructure.Logging
Imports System.Drawing.Printing
Imports KindyManager.Services.Model
Imports KindyManager.Services
Imports KindyManager.Services.Classes
Imports KindyManager.Reports
Imports System.ServiceModel

Partial Public Class frmChildren
    Inherits System.Windows.Forms.Form

    Private ds As DataSet = New DataSet
    Private dsImmunisations As DataSet = New DataSet
    ''' <summary>
    ''' Set to "Loading" again in OnLoad and switched to "Unchanged" as its last step.
    ''' </summary>
    Private FormStatus As String = "Loading"
    Private blnDisplayImmunisation As Boolean = False
    Private blnDisplayWaitingList As Boolean = False
    Private blnDisplaySchools As Boolean = False
    Private CCSEnrolmentExists As Object = False
    Private isAdding As Boolean = False
    Private CancelRow As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        ' Calling the base first raises the Load event, so its handlers run before the rest of
        ' this setup.
        MyBase.OnLoad(e)
        Me.Top = 10
        Me.Left = 10
        FormStatus = "Loading"
        LoadData()
        SetFieldSizes()

        butBond.Visible = clsCentreDetails.ProgramConverted = ""
        ' The upper-cased login value makes the match case-insensitive, and the same test drives
        ' all six admin-only controls.
        chkActive.Visible = UCase(clsCentreDetails.KMLoginPassword) = "ADMIN_PASSWORD_PLACEHOLDER"
        txtFamilyGuid.Visible = UCase(clsCentreDetails.KMLoginPassword) = "ADMIN_PASSWORD_PLACEHOLDER"
        lblFamilyGuid.Visible = UCase(clsCentreDetails.KMLoginPassword) = "ADMIN_PASSWORD_PLACEHOLDER"
        txtChildGuid.Visible = UCase(clsCentreDetails.KMLoginPassword) = "ADMIN_PASSWORD_PLACEHOLDER"
        lblChildGuid.Visible = UCase(clsCentreDetails.KMLoginPassword) = "ADMIN_PASSWORD_PLACEHOLDER"
        butDisplayChildGuid.Visible = UCase(clsCentreDetails.KMLoginPassword) = "ADMIN_PASSWORD_PLACEHOLDER"
        ' The enrolments grid and its group box are hidden whenever RunOldReports returns True.
        grdEnrolments.Visible = Not RunOldReports()
        GroupBox1.Visible = Not RunOldReports()
        chkIsEligibleForPreSchoolHours.Visible = clsCentreDetails.CentreType = TypeOfCentre.LongDayCare
        chkIsSchoolAge.Visible = clsCentreDetails.CentreType = TypeOfCentre.LongDayCare
        ' Start on the blank placeholder row the way New does. The child guid is kept for
        ' SyncWithChildID, which opens the window on the child other screens last chose.
        Dim syncChildGuid As Guid = gblChildGuid
        gblChildGuid = Guid.Empty
        SelectRow(dr)
        gblChildGuid = syncChildGuid

        ' Set last, so every startup step above still runs while the form is marked "Loading".
        Me.FormStatus = "Unchanged"
    End Sub

End Class
