' Prepares the user-detail form when it loads: it resolves the account-management client, captures
' the UI dispatcher and defers the heavy setup to LoadForms until the form is loaded. LoadForms
' hides the CCS tabs, fills the user grid from UserDetails and binds the grids and combo boxes to
' lookup tables. The SelectedPersonnelId setter raises the shouldLoadPersonnelDetails flag, which
' is shared with the rest of the class.
Imports KindyManager.Services
Imports VALLANOR.CCS.Client
Partial Public Class frmUsersDetail
    Inherits System.Windows.Forms.Form

    Public Property SelectedPersonnelId As String
        Get
            Return Me._selectedPersonnelId
        End Get
        Set
            ' The flag is raised for an empty value or a changed id, and it is never cleared here.
            ' With the current id "A", setting "A" leaves the flag unchanged, while setting "B" or
            ' "" raises it.
            If String.IsNullOrEmpty(value) Or Not value = _selectedPersonnelId Then
                shouldLoadPersonnelDetails = True
            End If
            _selectedPersonnelId = value
        End Set
    End Property

    Private Sub frmUsersDetail_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        providerServiceClient = Autofac.ResolutionExtensions.Resolve(Of VALLANOR.CCS.Client.AccountManagementClient)(Bootstrap.Container)
        ' The dispatcher is captured during Load, on the UI thread, so other code can marshal work
        ' back to it.
        uiDispatcher = System.Windows.Threading.Dispatcher.CurrentDispatcher

        If clsCentreDetails.IsIxririoPassword Then
            btnSuperUserRemoveCCSData.Visible = True
        End If

        Me.ctrlSupportingDocuments.SetDocumentTypes(VALLANOR.CCS.Client.Constants.CCSConstants.DocumentTypesAccountManagement)

        FormExtensions.RunOnLoaded(Me, Sub() Me.LoadForms())
    End Sub

    Private Sub LoadForms()
        Call HideCCSTabs()

        Call RefreshUserList()

        ' The states and positions are each built once, and every control gets its own Copy, so no
        ' two bindings share a table instance.
        Dim states = CollectionExtensions.ToDataTable(modCCSMetadata.GetStates)
        Dim positions = CollectionExtensions.ToDataTable(VALLANOR.CCS.Client.Constants.CCSConstants.PersonnelPositions.Names)

        gdUserWwcc.DataSource = GetUserWwccTableTemplate()
        gdUserWwcc.DropDowns("ddIssuingState").DataSource = states.Copy()

        gdUserRoles.DropDowns("ddRoles").DataSource = CollectionExtensions.ToDataTable(VALLANOR.CCS.Client.Constants.CCSConstants.PersonnelRoles.Names)
        gdUserRoles.DropDowns("ddPositions").DataSource = positions.Copy()
        gdUserRoles.DataSource = GetUserRolesTableTemplate()


        cbEWCCSPosition.DataSource = positions.Copy()
        cbOCCSPosition.DataSource = positions.Copy()

        cbEWCCSState.DataSource = states.Copy()
        cbOCCSState.DataSource = states.Copy()


        cbOBEBusinessType.DataSource = CollectionExtensions.ToDataTable(VALLANOR.CCS.Client.Constants.CCSConstants.PersonnelBusinessTypes)

        cbNOSReason.DataSource = CollectionExtensions.ToDataTable(VALLANOR.CCS.Client.Constants.CCSConstants.NotificationOfSuitabilityReason)
    End Sub

    ''' <summary>
    ''' This returns an empty table whose column names the roles grid binds to. Only the two dates
    ''' are typed, as DateTime.
    ''' </summary>
    Private Function GetUserRolesTableTemplate() As DataTable
        Dim table As New DataTable()
        table.Columns.Add("Role")
        table.Columns.Add("Position")
        table.Columns.Add("PositionText")
        table.Columns.Add("StartDate", GetType(DateTime))
        table.Columns.Add("EndDate", GetType(DateTime))
        table.Columns.Add("action")
        Return table
    End Function

    Private Function GetUserWwccTableTemplate() As DataTable
        Dim table As New DataTable()
        table.Columns.Add("cardNumber")
        table.Columns.Add("expiryDate", GetType(DateTime))
        table.Columns.Add("issuingState")
        Return table
    End Function

    Private Sub RefreshUserList()
        ' Load the table for All Users
        Me.dgvUsers.AutoGenerateColumns = False

        ' With AutoGenerateColumns off, only the designer's columns appear. Name is built in SQL,
        ' so "Ann" and "Lee" give "Ann Lee".
        Me.dgvUsers.DataSource = Vars.gblDBConnector.GetDataTable("Select ID As UserId, Firstname, Surname, FirstName + ' ' + Surname as Name, Login, Password1, Supervisor, CCSPersonnelId, CCSFirstname, CCSLastname, CCSMiddlename, CCSDateOfBirth, CCSRoles, ContactPhone, ContactMobile, ContactEmail, InclusionSupportEducator From UserDetails Order By Firstname, Surname")
    End Sub

End Class
