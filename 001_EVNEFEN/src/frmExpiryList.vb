Imports System.Globalization

''' <summary>
''' Lists the EziDebit families paying by credit card whose card (Families.CCExpiry, month and
''' year) has expired or expires within the months chosen.
''' </summary>
Public Class frmExpiryList

    Private Sub frmExpiryList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadExpiryList()
    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadExpiryList()
    End Sub

    ''' <summary>
    ''' A card is good to the last day of its expiry month. Expiries that cannot be read are
    ''' listed too, so they can be corrected.
    ''' </summary>
    Public Sub LoadExpiryList()
        Dim months = CInt(Math.Max(Val(txtMonths.Text), 0))
        Dim limit = New Date(Today.Year, Today.Month, 1).AddMonths(months + 1).AddDays(-1)
        Dim list As New DataTable
        list.Columns.Add("FamilyName", GetType(String))
        list.Columns.Add("Phone", GetType(String))
        list.Columns.Add("Email", GetType(String))
        list.Columns.Add("CCExpiry", GetType(String))
        list.Columns.Add("Status", GetType(String))
        Dim families = gblDBConnector.GetDataTable("Select GuardiansSurname & ' ' & GuardiansFirstName as FamilyName, GuardiansMobilePhone, EMail, CCExpiry From Families " &
                                                   "Where Visible = True And EziDebit = True And EziPaymentMethod = 'C' Order By GuardiansSurname, GuardiansFirstName")
        For Each family As DataRow In families.Rows
            Dim expiry As Date
            Dim text = Trim($"{family("CCExpiry")}")
            Dim status As String
            If Not Date.TryParseExact(text, {"MM/yyyy", "M/yyyy", "MM/yy", "M/yy"}, CultureInfo.InvariantCulture, DateTimeStyles.None, expiry) Then
                status = "Expiry unknown"
            Else
                Dim lastDay = expiry.AddMonths(1).AddDays(-1)
                If lastDay < Today Then
                    status = "Expired"
                ElseIf lastDay <= limit Then
                    status = "Expiring"
                Else
                    Continue For
                End If
            End If
            list.Rows.Add(family("FamilyName"), family("GuardiansMobilePhone"), family("EMail"), text, status)
        Next
        grdExpiry.DataSource = list
        lblCount.Text = $"{list.Rows.Count} cards to renew"
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
