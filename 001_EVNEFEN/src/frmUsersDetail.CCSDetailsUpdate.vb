Imports Janus.Windows.GridEX
Imports System.Data.OleDb
Imports System.Threading.Tasks

Partial Public Class frmUsersDetail
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes the edited user's details back to the UserDetails table through OleDb and keeps the
    ''' in-memory row in step with what was saved. UpdateCCSDetails saves both the login fields and
    ''' the CCS fields in one UPDATE, then copies the same values into selectedRow, so the row
    ''' matches the table without being read again. DeleteCCSDetailsFromUser sets the CCS columns to
    ''' NULL and leaves the login and contact columns as they are. FormState records which kind of
    ''' edit the form is doing, and the button handlers use it to pick between creating a user and
    ''' saving one.
    ''' </summary>
    Private Enum FormState
        None
        LinkUser
        NewCCSUser
        UpdateCCSDetails
        NewUser
    End Enum
#Region " Other User Events "
    ''' <summary>
    ''' OleDb matches parameters by position, not by name, so the AddWithValue calls must stay in
    ''' the same order as the placeholders in the SQL. Inserting a parameter out of order would
    ''' write values into the wrong columns. Any failure, including the parse of the user id,
    ''' propagates to the calling click handler.
    ''' </summary>
    Public Async Function UpdateCCSDetails() As Task
        Dim strSQL As String
        Dim strUserRole As String

        Const SQLInsert As String = "Update UserDetails Set 
                        Firstname = @Firstname, Surname = @Surname, Login = @Login, Password1 = @Password, Supervisor = @Supervisor, InclusionSupportEducator = @ISEducator
                       ,CCSPersonnelId = @PersonnelId, CCSFirstname = @CCSFirstname 
                       ,CCSLastname = @CCSLastname, CCSMiddlename = @Middlename 
                       ,CCSDateOfBirth = @DateOfBirth, CCSRoles = @CCSRoles
                       ,ContactPhone = @ContactPhone, ContactMobile = @ContactMobile, ContactEmail = @ContactEmail
                        Where Id = @UserId"

        Using Conn As New OleDbConnection(gblConnectionString)
            Using Cmd = Conn.CreateCommand()
                strSQL = SQLInsert
                Cmd.CommandText = strSQL
                Cmd.Parameters.AddWithValue("@Firstname", txtKMFirstName.Text)
                Cmd.Parameters.AddWithValue("@Surname", txtKMLastName.Text)
                Cmd.Parameters.AddWithValue("@Login", txtKMUserName.Text)
                Cmd.Parameters.AddWithValue("@Password", txtKMPassword.Text)
                Cmd.Parameters.AddWithValue("@Supervisor", chkSupervisor.Checked)
                Cmd.Parameters.AddWithValue("@ISEducator", chkISEducator.Checked)
                Cmd.Parameters.AddWithValue("@PersonnelId", txtPersonnelId.Text)
                Cmd.Parameters.AddWithValue("@CCSFirstname", txtFirstName.Text)
                Cmd.Parameters.AddWithValue("@CCSLastname", txtLastName.Text)
                Cmd.Parameters.AddWithValue("@Middlename", txtMiddleName.Text)
                ' The picker's MinDate stands for no date of birth and is stored as NULL. Any
                ' later date is saved as it is.
                Cmd.Parameters.AddWithValue("@DateOfBirth", If(dtpUserDateOfBirth.Value = dtpUserDateOfBirth.MinDate, DBNull.Value, dtpUserDateOfBirth.Value))
                ' With an empty or unbound roles grid, the roles already on the row are kept. A
                ' NULL there formats to an empty string. Otherwise each row's Role value is joined
                ' with commas, e.g. rows Admin and Staff give "Admin,Staff".
                If gdUserRoles.DataSource Is Nothing OrElse gdUserRoles.GetDataRows.Count = 0 Then
                    strUserRole = String.Format("{0}", selectedRow("CCSRoles"))
                Else
                    strUserRole = String.Join(",", gdUserRoles.GetDataRows().Select(Function(row) CType(row.DataRow, DataRowView)("Role")))
                End If
                Cmd.Parameters.AddWithValue("@CCSRoles", strUserRole)
                Cmd.Parameters.AddWithValue("@ContactPhone", txtPhoneNumber.Text)
                ' The mobile number is always cleared, both in the table and in selectedRow below.
                Cmd.Parameters.AddWithValue("@ContactMobile", DBNull.Value)
                Cmd.Parameters.AddWithValue("@ContactEmail", txtEmail.Text)

                Cmd.Parameters.AddWithValue("@UserId", Integer.Parse(selectedUserId))
                Await Conn.OpenAsync()
                Await Cmd.ExecuteNonQueryAsync()
                ' These assignments run only after the UPDATE succeeds. If the connection or query
                ' throws, selectedRow and SelectedPersonnelId keep their old values.
                SelectedPersonnelId = txtPersonnelId.Text
                selectedRow("CCSPersonnelId") = txtPersonnelId.Text
                selectedRow("CCSFirstname") = txtFirstName.Text
                selectedRow("CCSMiddlename") = txtMiddleName.Text
                selectedRow("CCSLastname") = txtLastName.Text
                selectedRow("CCSDateOfBirth") = If(dtpUserDateOfBirth.Value = dtpUserDateOfBirth.MinDate, DBNull.Value, dtpUserDateOfBirth.Value)
                selectedRow("CCSRoles") = strUserRole
                selectedRow("ContactPhone") = txtPhoneNumber.Text
                selectedRow("ContactMobile") = DBNull.Value
                selectedRow("ContactEmail") = txtEmail.Text

                selectedRow("Firstname") = txtKMFirstName.Text
                selectedRow("Surname") = txtKMLastName.Text
                selectedRow("Login") = txtKMUserName.Text
                selectedRow("Password1") = txtKMPassword.Text
                selectedRow("Supervisor") = chkSupervisor.Checked
                selectedRow("InclusionSupportEducator") = chkISEducator.Checked
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Clears only the six CCS columns for the selected user and leaves the login and contact
    ''' columns unchanged. Unlike UpdateCCSDetails, it does not touch selectedRow.
    ''' </summary>
    Public Async Function DeleteCCSDetailsFromUser() As Task
        Dim strSQL As String
        Const SQLInsert As String = "Update UserDetails Set 
                       CCSPersonnelId = @PersonnelId, CCSFirstname = @CCSFirstname
                       ,CCSLastname = @CCSLastname, CCSMiddlename = @Middlename
                       ,CCSDateOfBirth = @DateOfBirth, CCSRoles = @CCSRoles
                        Where Id = @UserId"
        Using Conn As New OleDbConnection(gblConnectionString)
            Using Cmd = Conn.CreateCommand()
                strSQL = SQLInsert
                Cmd.CommandText = strSQL
                Cmd.Parameters.AddWithValue("@PersonnelId", DBNull.Value)
                Cmd.Parameters.AddWithValue("@CCSFirstname", DBNull.Value)
                Cmd.Parameters.AddWithValue("@CCSLastname", DBNull.Value)
                Cmd.Parameters.AddWithValue("@Middlename", DBNull.Value)
                Cmd.Parameters.AddWithValue("@DateOfBirth", DBNull.Value)
                Cmd.Parameters.AddWithValue("@CCSRoles", DBNull.Value)

                Cmd.Parameters.AddWithValue("@UserId", selectedUserId)
                Await Conn.OpenAsync()
                Await Cmd.ExecuteNonQueryAsync()
            End Using
        End Using
    End Function
#End Region

End Class
