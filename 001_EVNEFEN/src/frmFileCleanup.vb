' Holds the control fields, a few state fields, the constructor and the disposal logic for a
' Windows Forms form. The constructor runs InitializeComponent, and the Dispose override releases
' the components container before the base form cleans up.
Option Explicit On
Imports System.Math
Imports Autofac
Imports Autofac.Integration.WebApi
Imports DataAccessCCS
Imports KindyManager.ProviderLog
Imports KindyManager.Utilities
Imports VALLANOR.CCS.Client
Imports KmCommonCode
Imports KindyManager.Services

Imports System.DirectoryServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFileCleanup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any handler bound to one with a Handles clause follows
    ''' the field: it is attached when the field is assigned and detached when the field is
    ''' replaced.
    ''' </summary>
    Friend WithEvents btnDeleteAllThePayments As Button
    Friend WithEvents lblDeleteCCSPaymentsStatusReport As Label
    Friend WithEvents lblInclusionSupportStatus As Label
    Friend WithEvents pbarInclusionSupport As ProgressBar
    Friend WithEvents chkInclusionSupport As CheckBox
    Friend WithEvents lblCCSPayments As Label
    Friend WithEvents chkCCSPayments As CheckBox
    Friend WithEvents pgbCCSPayments As ProgressBar
    Friend WithEvents tpDatabaseCleanup As TabPage
    Friend WithEvents UcDatabaseCleanupRoutines1 As ucDatabaseCleanupRoutines
    Friend WithEvents btnDeleteCCSPaymentsRecord As Button
    Friend WithEvents lblGlobalLabel As Label
    Friend WithEvents pgbGlobal As ProgressBar
    Friend WithEvents btnDeletePaymentsForSingleWeek As Button
    Friend WithEvents txtRemovePaymentForYW As TextBox
    Friend WithEvents butNewDatabase As Button
    Friend WithEvents txtDestinationDatabase As TextBox
    Friend WithEvents txtOriginalDatabase As TextBox
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents butStartTransfer As Button
    Friend WithEvents ProgressBar2 As ProgressBar
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents butOriginalDatabase As Button
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents chkNewGuidFields As CheckBox
    Friend WithEvents pgbNewGuidFields As ProgressBar
    Friend WithEvents lblCheckNewGuids As Label
    Friend WithEvents tabKindyHub As TabPage
    Friend WithEvents butUpdateKindyHub As Button
    Friend WithEvents GridEX1 As Janus.Windows.GridEX.GridEX
    Friend WithEvents butRefreshChildren As Button

    Dim _centreGuid As String

    ''' <summary>
    ''' This is created by its field initializer, so it is never Nothing once the constructor body
    ''' runs. Keys are compared by CheckBox reference, and calling Add twice with the same box
    ''' throws.
    ''' </summary>
    Dim dicCheckboxRequirements As New Dictionary(Of CheckBox, CheckBox())

    ''' <summary>
    ''' A Dispatcher to return on from this form to the UI thread
    ''' This can be used when the form is obtained from the Windows FormFactory and is run on an alternative thread
    ''' </summary>
    ''' <remarks></remarks>
    Dim uiDispatcher As System.Windows.Threading.Dispatcher

    ''' <summary>
    ''' Until InitializeComponent assigns them, the WithEvents control fields are Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' When disposing is False, the call comes from finalization, so managed components are
            ' left alone. The AndAlso check skips the call when no container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
