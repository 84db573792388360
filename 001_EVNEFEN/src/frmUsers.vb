' Sets up a user-maintenance form that lists user records in a grid and shows the authorised
' person tied to the centre's approval ID. All the setup runs in OnLoad, after the constructor has
' built the controls. OnLoad loads the user table, adds a blank first row and binds the table to
' the grid through a BindingSource. It then sets the type-of-care buttons and the approval ID from
' the shared CentreType. Finally it looks up the authorised person for that ID and unlocks those
' fields for one particular login ID.
Option Explicit On
Option Strict On

Imports System.Data.OleDb
Imports System.DirectoryServices
Imports EVNEFEN.clsCentreDetails


Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmbPositionType As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents lblQualification2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblRelational As System.Windows.Forms.Label
    Friend WithEvents txtLastname As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblPositionType As System.Windows.Forms.Label
    Friend WithEvents lblPhoneAsterisk As System.Windows.Forms.Label
    Friend WithEvents lblQualification1 As System.Windows.Forms.Label
    Friend WithEvents cmbQualification As System.Windows.Forms.ComboBox
    Friend WithEvents cmbRelationship As System.Windows.Forms.ComboBox
    Friend WithEvents lblLastname As System.Windows.Forms.Label
    Friend WithEvents chkGenerateFees As System.Windows.Forms.CheckBox
    Friend WithEvents chkSetup As System.Windows.Forms.CheckBox
    Friend WithEvents chkDataEntry As System.Windows.Forms.CheckBox
    Friend WithEvents chkBonds As System.Windows.Forms.CheckBox
    Friend WithEvents chkReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkTools As System.Windows.Forms.CheckBox
    Friend WithEvents butUpdateCCMS As System.Windows.Forms.Button
    Friend WithEvents lblTOC As System.Windows.Forms.Label
    Friend WithEvents butTypeOfCare1 As System.Windows.Forms.Button
    Friend WithEvents butTypeOfCare3 As System.Windows.Forms.Button
    Friend WithEvents butTypeOfCare2 As System.Windows.Forms.Button
    Friend WithEvents btnSaveKM As System.Windows.Forms.Button
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents txtCCBApprovalID As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblCCBApprovalID As System.Windows.Forms.Label
    Friend WithEvents lblDisplayTOC As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblLoginName As System.Windows.Forms.Label
    Friend WithEvents txtLoginName As System.Windows.Forms.TextBox
    Friend WithEvents txtLoginPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstname_KM As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstname_KM As System.Windows.Forms.Label
    Friend WithEvents txtLastName_KM As System.Windows.Forms.TextBox
    Friend WithEvents lblLastname_KM As System.Windows.Forms.Label
    Friend WithEvents butSynchronizeAll As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents butDelete As System.Windows.Forms.Button
    Friend WithEvents lblAuthorisedPersonID As System.Windows.Forms.Label
    Friend WithEvents lblAuthorisedPersonSurname As System.Windows.Forms.Label
    Friend WithEvents btnHelp_2 As System.Windows.Forms.Button
    Friend WithEvents btnHelp_3 As System.Windows.Forms.Button
    Friend WithEvents btnHelp_4 As System.Windows.Forms.Button
    Friend WithEvents grpTheBlock As System.Windows.Forms.GroupBox
    Friend WithEvents lblUnAuthorisedMessage As System.Windows.Forms.Label
    Friend WithEvents txtCarerCRN As System.Windows.Forms.TextBox
    Friend WithEvents lblCarerCRN As System.Windows.Forms.Label
    Friend WithEvents butAddEndDate As System.Windows.Forms.Button

    ''' <summary>
    ''' Created with the form, then replaced by a fresh DataSet in OnLoad, so the table from each
    ''' load is added to an empty set.
    ''' </summary>
    Private ds As New DataSet
    Private dt As DataTable
    Private dr As DataRow
    Private bs1 As BindingSource
    ''' <summary>
    ''' Holds the approval ID for the centre's type of care, which OnLoad then passes to
    ''' SetAuthorisedPersonDetails to look up the authorised person.
    ''' </summary>
    Private SelectedCCBApprovalID As String
    Private CancelRow As Integer = -1

    Friend WithEvents tabUsers As System.Windows.Forms.TabControl
    Friend WithEvents dgvUsers As System.Windows.Forms.DataGridView
    Friend WithEvents txtAuthorisedPersonID As System.Windows.Forms.TextBox
    Friend WithEvents gpbCarerAddress As System.Windows.Forms.GroupBox
    Friend WithEvents txtAuthorisedPersonFirstname As System.Windows.Forms.TextBox
    Friend WithEvents txtAuthorisedPersonLastname As System.Windows.Forms.TextBox


    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        Dim fnt As New Font("Sans Serif", 12, FontStyle.Regular)
        ds = New DataSet
        dt = New DataTable
        
        ' The colUserName column is Surname, two spaces, then Firstname, so the grid can show the
        ' full name in one column; rows come back sorted by surname, then first name.
        gblDBConnector.FillDataTable(dt, "Select Surname + '  ' + Firstname as colUserName, * from UserDetails Order by Surname, Firstname ")
        ' BindingSource finds the table by this name as its data member, so the name must stay the
        ' same as the string used when the BindingSource is created below.
        dt.TableName = "KM_UserDetails"
        ds.Tables.Add(dt)

        ' Puts an empty row at index 0 with a blank Surname, so the grid starts on a row that
        ' holds no user. AcceptChanges then marks it Unchanged rather than Added, so anything that
        ' reads the table's pending changes will not pick it up as a new record.
        dr = dt.NewRow
        dr("Surname") = ""
        dt.Rows.InsertAt(dr, 0)
        dr.AcceptChanges()

        bs1 = New BindingSource(ds, "KM_UserDetails")

        ' With auto-generation off, the grid shows only the columns built in the designer, each
        ' bound through its DataPropertyName. The extra fields pulled in by the query stay hidden.
        dgvUsers.AutoGenerateColumns = False
        dgvUsers.DataSource = bs1

        butTypeOfCare1.Visible = False
        butTypeOfCare2.Visible = False
        butTypeOfCare3.Visible = False
        ' Cleared before the Select Case, so the ID stays empty for OSHC and for any centre type
        ' that no case handles.
        SelectedCCBApprovalID = ""
        gpbCarerAddress.Visible = False

        Select Case CentreType
            Case TypeOfCentre.FamilyDayCare     ''' Family day Care
                butTypeOfCare1.Visible = True
                butTypeOfCare1.Text = "FDC"
                lblDisplayTOC.Text = "FDC"
                SelectedCCBApprovalID = ServiceCCBApprovalIDFDC
                txtCCBApprovalID.Text = SelectedCCBApprovalID
                gpbCarerAddress.Visible = True

            Case TypeOfCentre.LongDayCare
                butTypeOfCare1.Visible = True
                butTypeOfCare1.Text = "LDC"
                lblDisplayTOC.Text = "LDC"
                SelectedCCBApprovalID = ServiceCCBApprovalIDLDC
                txtCCBApprovalID.Text = SelectedCCBApprovalID

            Case TypeOfCentre.Occasional     ''' Occaisional Care
                butTypeOfCare1.Visible = True
                lblDisplayTOC.Text = "OCC"
                butTypeOfCare1.Text = "OCC"
                SelectedCCBApprovalID = ServiceCCBApprovalIDOCC
                txtCCBApprovalID.Text = SelectedCCBApprovalID

            Case TypeOfCentre.OSHC ''' OSHC
                butTypeOfCare1.Visible = True
                butTypeOfCare1.Text = "BSC"
                ' A VB string comparison with > "" is True only for a non-empty string. Nothing
                ' compares as an empty string here, so the button stays disabled when the ID is
                ' unset.
                butTypeOfCare1.Enabled = If(ServiceCCBApprovalIDBSC > "", True, False)
                butTypeOfCare2.Visible = True
                butTypeOfCare2.Text = "ASC"
                butTypeOfCare2.Enabled = If(ServiceCCBApprovalIDASC > "", True, False)
                butTypeOfCare3.Visible = True
                butTypeOfCare3.Text = "VAC"
                butTypeOfCare3.Enabled = If(ServiceCCBApprovalIDVAC > "", True, False)

            Case TypeOfCentre.PreSchool     ''' Preschool Care
                ' Removes the second tab page by index. This throws if the control has fewer than
                ' two pages, and any later code that reaches a page by index sees the pages
                ' shifted.
                tabUsers.TabPages.RemoveAt(1)   ''' Remove this tab
                butTypeOfCare1.Visible = True
                butTypeOfCare1.Text = "PS"
                lblDisplayTOC.Text = "PS"
                SelectedCCBApprovalID = ServiceCCBApprovalIDPS
                txtCCBApprovalID.Text = SelectedCCBApprovalID

            Case TypeOfCentre.Nanny
                butTypeOfCare1.Visible = True
                butTypeOfCare1.Text = "NAN"
                lblDisplayTOC.Text = "NAN"
                SelectedCCBApprovalID = ServiceCCBApprovalIDNAN
                txtCCBApprovalID.Text = SelectedCCBApprovalID

        End Select
        Dim msg As String = Nothing
        ' Only this exact returned text clears the fields. Any other result, including other
        ' messages, fills them from clsCentreDetails. The msg output is not read, and the
        ' unauthorised label is shown only when that text is returned.
        If modCCMS.SetAuthorisedPersonDetails(SelectedCCBApprovalID, msg) = "Current User not Authorised Yet" Then
            Me.txtAuthorisedPersonFirstname.Clear()
            Me.txtAuthorisedPersonLastname.Clear()
            Me.txtAuthorisedPersonID.Clear()
            Me.lblUnAuthorisedMessage.Visible = True
        Else
            Me.txtAuthorisedPersonFirstname.Text = clsCentreDetails.AuthorisedPersonnelFirstName
            Me.txtAuthorisedPersonLastname.Text = clsCentreDetails.AuthorisedPersonnelLastName
            Me.txtAuthorisedPersonID.Text = clsCentreDetails.AuthorisedPersonnelID
            Me.lblUnAuthorisedMessage.Visible = False
        End If
        ' Only this exact login ID unlocks the three authorised-person fields. Both Enabled and
        ' ReadOnly are changed because either one alone would still block editing. No branch locks
        ' them again, so for any other ID they keep the state set in the designer.
        If clsCentreDetails.KMLoginUserID = 100 Then
            ''' Current User is Authourised
            txtAuthorisedPersonFirstname.Enabled = True
            txtAuthorisedPersonLastname.Enabled = True
            txtAuthorisedPersonID.Enabled = True
            txtAuthorisedPersonFirstname.ReadOnly = False
            txtAuthorisedPersonLastname.ReadOnly = False
            txtAuthorisedPersonID.ReadOnly = False
        End If


    End Sub

    ''' <summary>
    ''' InitializeComponent creates and wires every control declared above. It must run before
    ''' OnLoad, which reads and changes those controls. The form's load happens later, when the form
    ''' is shown, so the controls already exist by then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub


End Class
