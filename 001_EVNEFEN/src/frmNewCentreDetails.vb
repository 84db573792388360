Imports System.Data.OleDb

''' <summary>
''' Asked once for a database that has no centre yet: the centre's details become the CentreDetails
''' row, with the columns Centre Details keeps them in. While UserDetails is empty it also takes the
''' first user, a supervisor, who logs in next. UserSelection is "OK" once saved, else "Cancel".
''' </summary>
Public Class frmNewCentreDetails

    Public UserSelection As String = "Cancel"

    Private Sub frmNewCentreDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The combo index is set from the TypeOfCentre enum value, so the combo's items must stay
        ' in the enum's order. SaveCentre stores this same index as TypeOfCentre and the item's
        ' text as ServiceType.
        cmbCentreType.SelectedIndex = modPublicVars.TypeOfCentre.LongDayCare
        txtCurrentWeek.Text = clsYearWeekDates.GetYWFromDate(Today)
        ' The first-user group is shown only when UserDetails has no rows. Its Visible state later
        ' decides, in btnSave_Click, both whether the user fields are checked and whether
        ' SaveFirstUser runs at all.
        grpFirstUser.Visible = CInt(gblDBConnector.GetSQLValue("Select Count(*) From UserDetails")) = 0
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Trim(txtCentreName.Text) = "" Then
            MsgBox("Please enter the centre's name.", MsgBoxStyle.Exclamation, "New Centre")
            Exit Sub
        End If
        ' The week is checked trimmed, and SaveCentre stores it trimmed in the same way.
        If Not clsYearWeekDates.ValidateYearWeek(Trim(txtCurrentWeek.Text)) Then
            MsgBox("The current week is a year and week number, YYWW.", MsgBoxStyle.Exclamation, "New Centre")
            Exit Sub
        End If
        ' The surname is optional, and the password is not trimmed, so a password of spaces counts
        ' as entered.
        If grpFirstUser.Visible AndAlso (Trim(txtFirstName.Text) = "" OrElse Trim(txtLogin.Text) = "" OrElse txtPassword.Text = "") Then
            MsgBox("Please enter the first user's name, login and password.", MsgBoxStyle.Exclamation, "New Centre")
            Exit Sub
        End If

        ' The two inserts use separate connections with no shared transaction. If SaveFirstUser
        ' fails, the CentreDetails row is already written, the error is shown, and the form stays
        ' open with UserSelection still "Cancel".
        Try
            SaveCentre()
            If grpFirstUser.Visible Then SaveFirstUser()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "New Centre")
            Exit Sub
        End Try

        ' UserSelection is set to "OK" only here, after both inserts succeed; closing the form any
        ' other way leaves it "Cancel".
        UserSelection = "OK"
        Me.Close()
    End Sub

    Private Sub SaveCentre()
        Dim suburbGuid As String = ""
        ' With a blank suburb the SuburbGuid column gets an empty string, not a null.
        If Trim(txtSuburb.Text) <> "" Then suburbGuid = GetSuburbGuid(Trim(txtSuburb.Text), Trim(txtState.Text), Trim(txtPostCode.Text))

        ' OleDb binds each ? by position, not by name, so the AddWithValue calls below must follow
        ' this column list's order; the "@" names are only labels.
        Const sql = "Insert Into CentreDetails (CentreDetailsGUID, Name, ServiceType, TypeOfCentre, ABN, Street, SuburbGuid, Phone, EmailAddress, YearWeek, OpeningTime, ClosingTime, ShowCCSToolBar, ShowCCMSToolBar, EstimateCCS, IncludeSignatureOnReports, CCMSLogonID, CCMSPassword)
                                Values (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)"
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@CentreDetailsGUID", Guid.NewGuid.ToString)
            cmd.Parameters.AddWithValue("@Name", Trim(txtCentreName.Text))
            cmd.Parameters.AddWithValue("@ServiceType", cmbCentreType.Text)
            cmd.Parameters.AddWithValue("@TypeOfCentre", cmbCentreType.SelectedIndex)
            cmd.Parameters.AddWithValue("@ABN", Trim(txtABN.Text))
            cmd.Parameters.AddWithValue("@Street", Trim(txtStreet.Text))
            cmd.Parameters.AddWithValue("@SuburbGuid", suburbGuid)
            cmd.Parameters.AddWithValue("@Phone", Trim(txtPhone.Text))
            cmd.Parameters.AddWithValue("@EmailAddress", Trim(txtEmailAddress.Text))
            cmd.Parameters.AddWithValue("@YearWeek", Trim(txtCurrentWeek.Text))
            ' A time is stored as the text typed when IsDate accepts it, otherwise as a null. For
            ' example, "7:30" is saved as "7:30", while "abc" or a blank box gives DBNull.
            cmd.Parameters.AddWithValue("@OpeningTime", If(IsDate(txtOpeningTime.Text), CObj(txtOpeningTime.Text), DBNull.Value))
            cmd.Parameters.AddWithValue("@ClosingTime", If(IsDate(txtClosingTime.Text), CObj(txtClosingTime.Text), DBNull.Value))
            ' A new centre starts with these fixed settings, and with empty CCMS credentials until
            ' they are entered elsewhere.
            cmd.Parameters.AddWithValue("@ShowCCSToolBar", True)
            cmd.Parameters.AddWithValue("@ShowCCMSToolBar", False)
            cmd.Parameters.AddWithValue("@EstimateCCS", True)
            cmd.Parameters.AddWithValue("@IncludeSignatureOnReports", True)
            cmd.Parameters.AddWithValue("@CCMSLogonID", "")
            cmd.Parameters.AddWithValue("@CCMSPassword", "")
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Sub SaveFirstUser()
        ' The parameters must follow this column order; "@Password" and "@ISEducator" only differ
        ' from the column names because binding is by position.
        Const sql = "Insert Into UserDetails (Firstname, Surname, Login, Password1, Supervisor, InclusionSupportEducator)
                                Values (?, ?, ?, ?, ?, ?)"
        Using cn As New OleDbConnection(gblConnectionString), cmd As New OleDbCommand(sql, cn)
            cmd.Parameters.AddWithValue("@Firstname", Trim(txtFirstName.Text))
            cmd.Parameters.AddWithValue("@Surname", Trim(txtSurname.Text))
            cmd.Parameters.AddWithValue("@Login", Trim(txtLogin.Text))
            ' The password goes into Password1 exactly as typed, without trimming.
            cmd.Parameters.AddWithValue("@Password", txtPassword.Text)
            cmd.Parameters.AddWithValue("@Supervisor", True)
            cmd.Parameters.AddWithValue("@ISEducator", False)
            cn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

End Class
