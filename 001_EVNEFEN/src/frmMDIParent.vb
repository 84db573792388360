' Declares the fields of the main MDI parent form: designer-created menu items and a toolbar
' button, one private slot for each child screen and report viewer, shared references to a form
' instance and a UI dispatcher, and fields used by the keyboard-catch region. Being Partial, it
' merges with the rest of the class at compile time.
Imports EVNEFEN.clsCCS_WebServices
Imports EVNEFEN.CCSAccounts
Imports KindyManager.Services
Imports EVNEFEN.clsAccountManager
Imports System.Threading.Thread
Imports System.Net.Http

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMDIParent
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods in the class attach to these items' events through Handles clauses.
    ''' </summary>
    Friend WithEvents BookingsIntergrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KindergartenBookingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineBookingRequestsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadBookingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManageBookingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbsKindyHub As System.Windows.Forms.ToolStripButton
    Friend WithEvents QKFSAttendancesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConvertPreSchoolFilesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NSWNationalWorkforceToolStripMenuItem As ToolStripMenuItem

    ' ##################
    ' DECLARATIONS
    Public Shared Instance As frmMDIParent

    ' Declare a collection to hold each form

    ' Declare CCMS Screen variables as one instance can be opened at a time
    Private Screen_DatabaseLocation As frmDatabaseLocation
    ''' <summary>
    ''' Each slot holds one reference and starts as Nothing, so a Nothing check can tell whether
    ''' that screen has been assigned yet.
    ''' </summary>
    Private Screen_Enrolments As frmEnrolments
    Private Screen_EnrolmentsSingle As frmEnrolmentsSingle
    Private Screen_CancelEnrolments As frmEnrolmentsCancel
    Private Screen_UpdateEnrolments As frmUpdateEnrolments
    Private Screen_DBComponents As frmCreateDBComponents
    Private Screen_CreateAttendance As frmCreateAttendance
    Private Screen_QueryAttendance As frmQueryAttendance
    Private Screen_RetrieveGovMessages As frmRetrieveMessages
    Private Screen_RetrieveKMMessages As FrmRetrieveKMMessages
    Private Screen_QueryPaymentsCCBApprovals As frmQueryPaymentsCCBApprovals
    Private Screen_EntitlementAdjustmentsQuery As frmEntitlementAdjustmentsQuery
    Private Screen_EntitlementAdjustmentsCreate As frmEntitlementAdjustmentsCreate
    Private Screen_CentreDetails As frmCentreMaint

    'Report viewers
    Private Screen_Report_FamilyStatements As frmFamilyStatements
    ''' <summary>
    ''' The report viewers use the same one-reference-per-field pattern as the screens above.
    ''' </summary>
    Private Screen_Report_CCMSPayments As frmCCMSPayments
    Private Screen_Report_CCMSEnrollments As frmCCMSEnrollments
    Private Screen_Report_CCMSEnrollmentsConectDet As frmCCMSEnrolmentsContactDet
    Private Screen_Report_EmergencyList As frmEmergencyReport
    ''' <summary>
    ''' Shared, so a single dispatcher is reachable without a form reference; a Dispatcher lets code
    ''' on other threads marshal work onto the thread it belongs to.
    ''' </summary>
    Public Shared uiDispatcher As System.Windows.Threading.Dispatcher

#Region "Keyboard catch"

    Dim hookproc As Win32.CallBack
    ''' <summary>
    ''' Shared, so one value is kept for the class as a whole, while hookproc above belongs to each
    ''' form instance.
    ''' </summary>
    Private Shared lastActivity As Long

#End Region

End Class
