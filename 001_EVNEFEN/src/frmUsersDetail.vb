' Defines the fields and lifetime of a Windows Forms window for viewing and editing user records.
' The window has a users grid in a split container and tabs for the user's local details, CCS
' details, supporting documents and general details. The general-details tab holds checkbox and
' panel pairs covering owned or operated child care, previous child-care work, other business
' interests, receivership history and suitability of personnel. Private fields hold the current
' selection, the form state, the supporting-documents table and a CCS account management client.
' Option Strict Off allows late binding and implicit narrowing conversions anywhere in the file.
Option Strict Off
Imports KM6.SharedFunctions
Imports KM6.AesGcm256
Imports KM6.CCSObjects
Imports KindyManager.Services
Imports System
Imports System.String
Imports System.Security.Cryptography
Imports KM6.DPI_Client_Utilities
Imports VALLANOR.CCS.Client
Imports System.Net.Http
Imports System.ComponentModel
Imports Janus.Windows.GridEX
Imports System.Web.Services.Protocols
Imports CCSServiceProxy
Imports KM6.AnzscoSelectorWrapper
Imports KM.Common
Imports KM.Common.Address

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmUsersDetail
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is a Friend WithEvents field, so handlers can attach through Handles clauses,
    ''' and assigning a new instance to a field moves those handlers to it. Every field stays
    ''' Nothing until InitializeComponent creates and places the controls.
    ''' </summary>
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tcUserDetails As System.Windows.Forms.TabControl
    Friend WithEvents tpKMDetails As System.Windows.Forms.TabPage
    Friend WithEvents tpCCSDetails As System.Windows.Forms.TabPage
    Friend WithEvents chkSupervisor As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtKMLastName As System.Windows.Forms.TextBox
    Friend WithEvents txtKMFirstName As System.Windows.Forms.TextBox
    Friend WithEvents txtKMPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtKMUserName As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnNewUser As System.Windows.Forms.Button
    Friend WithEvents txtPersonnelId As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtProdaRA As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents clName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clCCSPersonnelId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gbCCSOptions As System.Windows.Forms.GroupBox
    Friend WithEvents btnCCSLinkNewUser As System.Windows.Forms.Button
    Friend WithEvents btnCCSLinkExistingUser As System.Windows.Forms.Button
    Friend WithEvents dtpUserDateOfBirth As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnCCSLinkUserToService As System.Windows.Forms.Button
    Friend WithEvents btnCCSAddUserToService As System.Windows.Forms.Button
    Friend WithEvents btnCCSUpdateUserDetails As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnRemoveFromCCSProvider As System.Windows.Forms.Button
    ''' <summary>
    ''' The role and WWCC lists use Janus GridEX grids, not the standard DataGridView used for the
    ''' users list, so their binding and events follow the GridEX API.
    ''' </summary>
    Friend WithEvents gdUserRoles As Janus.Windows.GridEX.GridEX
    Friend WithEvents gdUserWwcc As Janus.Windows.GridEX.GridEX
    Friend WithEvents btnSuperUserRemoveCCSData As System.Windows.Forms.Button
    Friend WithEvents tpSupportingDocuments As TabPage
    ''' <summary>
    ''' This supporting-documents tab is filled by a custom user control rather than by individual
    ''' controls declared here.
    ''' </summary>
    Friend WithEvents ctrlSupportingDocuments As ucCCSSupportingDocuments
    Friend WithEvents tpGeneralDetails As TabPage
    Friend WithEvents FlowLayoutPanel2 As FlowLayoutPanel
    Friend WithEvents chkPersonHasOwnerOperatedChildCare As CheckBox
    Friend WithEvents pnPersonOwnedOperatedChildCare As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label23 As Label
    Friend WithEvents dtpOCCSPeriodTo As DateTimePicker
    Friend WithEvents dtpOCCSPeriodFrom As DateTimePicker
    Friend WithEvents Label22 As Label
    Friend WithEvents cbOCCSState As ComboBox
    Friend WithEvents txtOCCSPostcode As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txtOCCSSuburb As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txtOCCSStreetLine2 As TextBox
    Friend WithEvents txtOCCSStreetLine1 As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents txtOCCSOtherPosition As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents cbOCCSPosition As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents txtOCCSServiceName As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents chkPersonPreviousWorkInChildCare As CheckBox
    Friend WithEvents pnPersonPreviousWorkInChildCare As Panel
    Friend WithEvents Label24 As Label
    Friend WithEvents dtpEWCCSPeriodTo As DateTimePicker
    Friend WithEvents dtpEWCCSPeriodFrom As DateTimePicker
    Friend WithEvents Label25 As Label
    Friend WithEvents cbEWCCSState As ComboBox
    Friend WithEvents txtEWCCSPostcode As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents txtEWCCSSuburb As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents txtEWCCSStreetLine2 As TextBox
    Friend WithEvents txtEWCCSStreetLine1 As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents txtEWCCSOtherPosition As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents cbEWCCSPosition As ComboBox
    Friend WithEvents Label32 As Label
    Friend WithEvents txtEWCCSServiceName As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents chkOtherBusiness As CheckBox
    Friend WithEvents pnOtherBusiness As Panel
    Friend WithEvents txtOBETypeOfInvestiment As TextBox
    Friend WithEvents txtOBERegistrationCode As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents txtOBEBusinessABN As TextBox
    Friend WithEvents Label41 As Label
    Friend WithEvents cbOBEBusinessType As ComboBox
    Friend WithEvents Label42 As Label
    Friend WithEvents txtOBEBusinessName As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents chkPreviousHistoryAdministrationReceivership As CheckBox
    Friend WithEvents chkPreviousHistoryDirectorShareHolderReceivership As CheckBox
    Friend WithEvents btnUploadGeneralDetails As Button
    Friend WithEvents chkSuitabilityOfPersonnel As CheckBox
    Friend WithEvents pnSuitabilityOfPersonnel As Panel
    Friend WithEvents txtNOSRelevantInformation As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents cbNOSReason As ComboBox
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents dtpNOSDateOfAwareness As DateTimePicker
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents lnkShowPassword As LinkLabel
    Friend WithEvents chkISEducator As CheckBox

    ''' <summary>
    ''' A WPF Dispatcher runs queued work on the thread that owns it, which is one way to return to
    ''' the UI thread from background work. It is Nothing until a value is assigned.
    ''' </summary>
    Private uiDispatcher As System.Windows.Threading.Dispatcher
    ''' <summary>
    ''' This flag starts as True, so personnel details are set to load unless something clears it
    ''' first.
    ''' </summary>
    Private shouldLoadPersonnelDetails As Boolean = True
    Private _selectedPersonnelId As String
    Private selectedUserId As String
    ''' <summary>
    ''' The current grid row is held as a DataRowView, which points at a live row in its DataView
    ''' rather than holding a copy of its values.
    ''' </summary>
    Private selectedRow As DataRowView
    ''' <summary>
    ''' The form starts in FormState.None and is in no add or edit mode until this field is changed.
    ''' </summary>
    Private currentFormState As FormState = FormState.None
    ''' <summary>
    ''' This table starts as Nothing and has no rows or schema until a DataTable is assigned.
    ''' </summary>
    Private currentSupportingDocuments As DataTable
    ''' <summary>
    ''' This client field is Nothing when the form is built, so it must be assigned before any CCS
    ''' account call goes through it.
    ''' </summary>
    Private providerServiceClient As VALLANOR.CCS.Client.AccountManagementClient

    ''' <summary>
    ''' InitializeComponent has to run first in the constructor, because every WithEvents control
    ''' field above is Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base form's Dispose still runs even if disposing the
        ' component container throws.
        Try
            ' When disposing is False, the call comes from the finalizer, so managed objects are
            ' left alone. The container can also be Nothing when no designer component was placed
            ' in it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose disposes the child controls and releases the window handle, so
            ' it must run after the form's own cleanup and must not be skipped.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
