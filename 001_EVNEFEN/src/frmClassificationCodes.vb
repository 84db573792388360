''' <summary>
''' Keeps the Classifications table's code lists, one list per type chosen in lbClassificationType.
''' Choosing a type runs ClassificationChanged, which maps the list text to a TypeOfClassification,
''' then LoadData fills the grid with that type's visible rows and SelectClassification sets which
''' grid columns show and how they are headed. Add and Edit open a per-type editor form and hand it
''' the shared DataSet ds (and, for Edit, the selected row), so LoadData must already have run for
''' the chosen type. Delete either hides or removes the selected row, writes ds back through a data
''' adapter, then reloads the list. Ctrl+S and the sample button ask CheckClassificationDefaults for
''' default codes, and the four Select Case blocks keyed on list text must use the same strings for
''' a type to work across all of them.
''' </summary>
Public Class frmClassificationCodes
    ''' <summary>
    ''' Holds at most one table, named Classifications, which LoadData replaces on each selection.
    ''' Every editor form opened from Add or Edit gets this same DataSet, and the delete handler's
    ''' Update calls write from it, so all of them act on the rows shown in the grid.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' The grid's DataSource. LoadData replaces it with a new table on each load rather than
    ''' refilling it, so a row reference taken before a reload belongs to the old table.
    ''' </summary>
    Private classDataTable As DataTable
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Handles Ctrl+S for the selected type before normal key handling. keyData must equal Control
    ''' plus S exactly; Ctrl+Shift+S also carries the Shift flag, so it does not match and nothing
    ''' is offered.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        If keyData = (Keys.Control + Keys.S) Then
            Select Case CStr(lbClassificationType.SelectedItem)
                ' An empty Case still claims the match, so Ctrl+S does nothing here; the same is
                ' true for Bus Runs, Surcharge Credits and Schools. "Additional Fee" has no Case
                ' at all, with the same result.
                Case "Absence Codes"
                Case "Age Groups"
                    ' The user is asked first, and CheckClassificationDefaults runs only on Yes;
                    ' No leaves the table untouched. The grid is not reloaded here, so any rows
                    ' added appear only after the next selection or reload.
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.AgeGroupType)
                    End If
                Case "Bank Details"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.BankNameType)
                    End If
                Case "Bonds"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.BondType)
                    End If
                Case "Bond Refunds"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.BondRefundType)
                    End If
                Case "Excursions"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.ExcursionType)
                    End If
                Case "Immunisations"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.ImmunisationType)
                    End If
                Case "Payments"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.PaymentType)
                    End If
                Case "Payment Refunds"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.PaymentRefundType)
                    End If
                Case "Religion"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.ReligionType)
                    End If
                Case "Bus Runs"
                Case "Surcharges"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.SurchargeType)
                    End If
                Case "Surcharge Credits"
                Case "Suburbs"
                    ' Suburbs only shows an information message, because no sample codes exist for
                    ' them; the text gives the other place where they are created.
                    MsgBox("No Sample Codes for Suburbs " & vbCrLf & "New Suburbs are created from Family screen" & vbCrLf & "when a new Suburb is entered.",
                           vbOKOnly, "Sample Codes")
                Case "Waiting List Priorities"
                    If MsgBox("Would you Like to Create Sample Codes for " & CStr(lbClassificationType.SelectedItem), MsgBoxStyle.YesNo, "Sample Codes") = MsgBoxResult.Yes Then
                        Call CheckClassificationDefaults(TypeOfClassification.WaitingListPriorityType)
                    End If
                Case "Schools"
                ' Unlike the prompted types above, this type calls CheckClassificationDefaults
                ' straight away with no Yes/No question.
                Case "Reasons for Session Changes"
                    Call CheckClassificationDefaults(TypeOfClassification.ReasonsForSessionChanges)
            End Select
        End If
        ' The base call runs in every case, so Ctrl+S is still passed on to the form's normal key
        ' processing after a type has been handled.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
    Private Sub lbClassificationType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lbClassificationType.SelectedIndexChanged
        ' Every change of selection reloads the grid from the database, discarding any pending
        ' changes held in the old table.
        Call ClassificationChanged()
    End Sub
    ''' <summary>
    ''' Turns the list text into a TypeOfClassification and loads it. Text that matches no Case,
    ''' including no selection at all, does nothing and leaves the grid showing the previous type.
    ''' The delete handler also calls this to refresh the list after it writes.
    ''' </summary>
    Private Sub ClassificationChanged()
        Select Case CStr(lbClassificationType.SelectedItem)
            Case "Absence Codes" : Call SelectClassification(TypeOfClassification.AbsencesType)
            Case "Age Groups" : Call SelectClassification(TypeOfClassification.AgeGroupType)
            Case "Bank Details" : Call SelectClassification(TypeOfClassification.BankNameType)
            Case "Bonds" : Call SelectClassification(TypeOfClassification.BondType)
            Case "Bond Refunds" : Call SelectClassification(TypeOfClassification.BondRefundType)
            Case "Excursions" : Call SelectClassification(TypeOfClassification.ExcursionType)
            Case "Immunisations" : Call SelectClassification(TypeOfClassification.ImmunisationType)
            Case "Payments" : Call SelectClassification(TypeOfClassification.PaymentType)
            Case "Reasons for Session Changes" : Call SelectClassification(TypeOfClassification.ReasonsForSessionChanges)
            Case "Payment Refunds" : Call SelectClassification(TypeOfClassification.PaymentRefundType)
            Case "Religion" : Call SelectClassification(TypeOfClassification.ReligionType)
            Case "Bus Runs" : Call SelectClassification(TypeOfClassification.BusRunType)
            Case "Surcharges" : Call SelectClassification(TypeOfClassification.SurchargeType)
            Case "Surcharge Credits" : Call SelectClassification(TypeOfClassification.SurchargeCreditType)
            Case "Suburbs" : Call SelectClassification(TypeOfClassification.SuburbNamesType)
            Case "Additional Fee" : Call SelectClassification(TypeOfClassification.AdditionalFee)
            Case "Waiting List Priorities" : Call SelectClassification(TypeOfClassification.WaitingListPriorityType)
            Case "Schools" : Call SelectClassification(TypeOfClassification.SchoolsType)
        End Select
    End Sub
    ''' <summary>
    ''' Loads the rows first and then lays out the columns, since the visible set depends on the
    ''' type. Each Case sets the Visible flag of every optional column, so the layout left by one
    ''' type does not carry over to the next.
    ''' </summary>
    Private Sub SelectClassification(ByVal ct As TypeOfClassification)
        Call LoadData(ct)
        ' Code's header and widths are reset on every call because Immunisations and Waiting List
        ' Priorities rename Code to "Display Order" and widen it. Without this reset, other types
        ' would keep that header and width.
        Code.HeaderText = "Code"
        Code.Width = 80
        Description.Width = 200
        Select Case ct
            ' Additional fees are the only type here showing Amt and Code with every other
            ' optional column hidden.
            Case TypeOfClassification.AdditionalFee : Amt.Visible = True : IncludesGST.Visible = False : CCSEligible.Visible = False
                Counted.Visible = False
                Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False : Comments.Visible = False
            Case TypeOfClassification.BookingCategoryType
            Case TypeOfClassification.AbsencesType
                ' Absence codes are the only type that shows the Counted column.
                Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = True : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.PaymentType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.PaymentRefundType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.ReligionType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.BankNameType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.SchoolsType
                Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.SurchargeCreditType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.AgeGroupType, TypeOfClassification.BondType, TypeOfClassification.BondRefundType
                Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.SurchargeType : Amt.Visible = True : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = False
            ' Bus runs reuse the generic Text1 column as "Pickup Time" and show Amt and Comments.
            ' The header is set here because Suburbs and Immunisations give Text1 other headings.
            Case TypeOfClassification.BusRunType : Amt.Visible = True : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = True : Text2.Visible = False : Text1.HeaderText = "Pickup Time"
                Code.Visible = True : Maximum.Visible = False
                Comments.Visible = True
            ' Excursions are the only type that shows Maximum, alongside Amt and Comments.
            Case TypeOfClassification.ExcursionType : Amt.Visible = True : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = True
                Comments.Visible = True
            ' Suburbs hide Code and use Text1 and Text2 for State and Postcode.
            Case TypeOfClassification.SuburbNamesType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = True : Text2.Visible = True : Text1.HeaderText = "State" : Text2.HeaderText = "Postcode"
                Code.Visible = False : Maximum.Visible = False
                Comments.Visible = False
            ' Immunisations show Text1 as "Age" and move it to display position 1. Code is
            ' retitled "Display Order" and widened to 120, matching LoadData, which sorts this
            ' type by Code.
            Case TypeOfClassification.ImmunisationType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = True : Text1.HeaderText = "Age" : Text1.DisplayIndex = 1 : Text2.Visible = False : Code.Visible = True : Code.HeaderText = "Display Order" : Code.Width = 120 : Maximum.Visible = False
                Comments.Visible = False
            ' Waiting list priorities also treat Code as a display order, so LoadData sorts them
            ' by Code, and the Description column is doubled to 400 wide.
            Case TypeOfClassification.WaitingListPriorityType : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Code.HeaderText = "Display Order"
                Code.Width = 120 : Description.Width = 400 : Maximum.Visible = False
                Comments.Visible = False
            Case TypeOfClassification.ReasonsForSessionChanges : Amt.Visible = False : IncludesGST.Visible = False : CCSEligible.Visible = False : Counted.Visible = False : Text1.Visible = False : Text2.Visible = False : Code.Visible = True : Maximum.Visible = False
                Comments.Visible = True
        End Select
    End Sub
    ''' <summary>
    ''' Fetches the rows of one type and binds them to the grid. If the type has no visible rows, it
    ''' calls CheckClassificationDefaults once and queries again; if that still returns nothing, the
    ''' grid is simply empty.
    ''' </summary>
    Private Sub LoadData(ByVal ct As TypeOfClassification)
        ' The enum is joined in as its integer value, so for a type whose value is 3 the text
        ' reads "... where TypeID = 3 and Visible = -1  order by Name". Only rows stored with
        ' Visible = -1 are fetched, which is why hidden rows (see the delete handler) drop out of
        ' the list.
        Dim qry As String = "select * from Classifications where TypeID = " & ct & " and Visible = -1 "
        ' The two types whose Code column is headed "Display Order" are sorted by Code; every
        ' other type is sorted by Name.
        If ct = TypeOfClassification.ImmunisationType Or ct = TypeOfClassification.WaitingListPriorityType Then
            qry = qry & " order by Code"
        Else
            qry = qry & " order by Name"
        End If
        ' The old table must go first: a DataSet cannot hold two tables with the same name, so
        ' adding a second "Classifications" table would throw.
        ds.Tables.Clear()

        classDataTable = gblDBConnector.GetDataTable(qry)
        classDataTable.TableName = "Classifications"
        ds.Tables.Add(classDataTable)
        ' An empty result triggers the defaults check. The clear and re-query are repeated so that
        ' ds holds only the newly fetched table.
        If classDataTable.Rows.Count = 0 Then
            Call CheckClassificationDefaults(ct)
            ds.Tables.Clear()
            classDataTable = gblDBConnector.GetDataTable(qry)
            classDataTable.TableName = "Classifications"
            ds.Tables.Add(classDataTable)
        End If
        ' With AutoGenerateColumns off, only the columns defined on the form appear, so the
        ' Visible flags set in SelectClassification fully control what is shown.
        DataGridView1.AutoGenerateColumns = False
        DataGridView1.DataSource = classDataTable
    End Sub
    Private Sub btnAddClass_Click(sender As Object, e As EventArgs) Handles btnAddClass.Click
        ' Maps the list text to a type and opens that type's editor for a new entry; text that
        ' matches no Case opens nothing.
        Select Case CStr(lbClassificationType.SelectedItem)
            Case "Additional Fee" : Call AddClicked(TypeOfClassification.AdditionalFee)
            Case "Payments" : Call AddClicked(TypeOfClassification.PaymentType)
            Case "Payment Refunds" : Call AddClicked(TypeOfClassification.PaymentRefundType)
            Case "Surcharges" : Call AddClicked(TypeOfClassification.SurchargeType)
            Case "Surcharge Credits" : Call AddClicked(TypeOfClassification.SurchargeCreditType)
            Case "Bank Details" : Call AddClicked(TypeOfClassification.BankNameType)
            Case "Religion" : Call AddClicked(TypeOfClassification.ReligionType)
            Case "Absence Codes" : Call AddClicked(TypeOfClassification.AbsencesType)
            Case "Bus Runs" : Call AddClicked(TypeOfClassification.BusRunType)
            Case "Suburbs" : Call AddClicked(TypeOfClassification.SuburbNamesType)
            Case "Immunisations" : Call AddClicked(TypeOfClassification.ImmunisationType)
            Case "Waiting List Priorities" : Call AddClicked(TypeOfClassification.WaitingListPriorityType)
            Case "Age Groups" : Call AddClicked(TypeOfClassification.AgeGroupType)
            Case "Bonds" : Call AddClicked(TypeOfClassification.BondType)
            Case "Bond Refunds" : Call AddClicked(TypeOfClassification.BondRefundType)
            Case "Excursions" : Call AddClicked(TypeOfClassification.ExcursionType)
            Case "Schools" : Call AddClicked(TypeOfClassification.SchoolsType)
            Case "Reasons for Session Changes" : Call AddClicked(TypeOfClassification.ReasonsForSessionChanges)
        End Select
    End Sub
    ''' <summary>
    ''' Opens the editor form for type ct with the shared ds and no row. Each form except Reasons
    ''' for Session Changes is modal: ShowDialog blocks until the user closes it, and the form is
    ''' then disposed.
    ''' </summary>
    Private Sub AddClicked(ByVal ct As TypeOfClassification)
        Select Case ct
            Case TypeOfClassification.AdditionalFee
                ' Passes Nothing as the row, where EditClicked passes the selected row.
                frmAdditionalFee.OpenDialog(ds, Nothing)
            Case TypeOfClassification.PaymentType
                ' The same pattern repeats for each type below: build the type's form around ds,
                ' show it modally, then dispose it once it returns.
                Dim paymentEdit As New frmPaymentCodes(ds)
                Call paymentEdit.ShowDialog()
                Call paymentEdit.Dispose()
            Case TypeOfClassification.PaymentRefundType
                Dim paymentEdit As New frmPaymentRefundCodes(ds)
                Call paymentEdit.ShowDialog()
                Call paymentEdit.Dispose()
            Case TypeOfClassification.SurchargeCreditType
                Dim paymentEdit As New frmSurchargeCreditCodes(ds)
                Call paymentEdit.ShowDialog()
                Call paymentEdit.Dispose()
            Case TypeOfClassification.SurchargeType
                Dim paymentEdit As New frmSurchargeCodes(ds)
                Call paymentEdit.ShowDialog()
                Call paymentEdit.Dispose()
            Case TypeOfClassification.BankNameType
                Dim bankDetails As New frmBankDetails(ds)
                Call bankDetails.ShowDialog()
                Call bankDetails.Dispose()
            Case TypeOfClassification.ReligionType
                Dim religion As New frmReligion(ds)
                Call religion.ShowDialog()
                Call religion.Dispose()
            Case TypeOfClassification.AbsencesType
                Dim absences As New frmAbsenceCode(ds)
                Call absences.ShowDialog()
                Call absences.Dispose()
            Case TypeOfClassification.BusRunType
                Dim busformEdit As New frmBusRuns(ds)
                Call busformEdit.ShowDialog()
                Call busformEdit.Dispose()
            Case TypeOfClassification.SuburbNamesType
                Dim suburbname As New frmSuburb(ds)
                Call suburbname.ShowDialog()
                Call suburbname.Dispose()
            Case TypeOfClassification.ImmunisationType
                Dim immunisation As New frmImmunisation(ds)
                Call immunisation.ShowDialog()
                Call immunisation.Dispose()
            Case TypeOfClassification.WaitingListPriorityType
                Dim waitinglist As New frmWaitingListPriority(ds)
                Call waitinglist.ShowDialog()
                Call waitinglist.Dispose()
            Case TypeOfClassification.AgeGroupType
                Dim ageGroup As New frmAgeGroups(ds)
                Call ageGroup.ShowDialog()
                Call ageGroup.Dispose()
            Case TypeOfClassification.BondType
                Dim bondCode As New frmBondCodes(ds)
                Call bondCode.ShowDialog()
                Call bondCode.Dispose()
            Case TypeOfClassification.BondRefundType
                Dim bondCode As New frmBondRefundCodes(ds)
                Call bondCode.ShowDialog()
                Call bondCode.Dispose()
            Case TypeOfClassification.ExcursionType
                Dim Excursions As New frmExcursions(ds)
                Call Excursions.ShowDialog()
                Call Excursions.Dispose()
            Case TypeOfClassification.SchoolsType
                Dim schoolsType As New frmSchools(ds)
                Call schoolsType.ShowDialog()
                Call schoolsType.Dispose()
            Case TypeOfClassification.ReasonsForSessionChanges
                Dim reasons As New frmReasonsForSessionChanges(ds)
                ' This form is shown as an MDI child without ShowDialog, so Show returns at once
                ' and the code after End Select runs while the form is still open. It is not
                ' disposed here.
                reasons.MdiParent = frmMDIParent
                reasons.Show()
        End Select
        ' A form closed after a refused save leaves its new row in ds; it is dropped here, so the
        ' next entry's Update does not send it. Saved rows were accepted by their Update.
        ds.RejectChanges()
    End Sub
    Private Sub btnEditClass_Click(sender As Object, e As EventArgs) Handles btnEditClass.Click
        ' Same mapping as the Add button, this time opening the selected row for editing.
        Select Case CStr(lbClassificationType.SelectedItem)
            Case "Payments" : Call EditClicked(TypeOfClassification.PaymentType)
            Case "Payment Refunds" : Call EditClicked(TypeOfClassification.PaymentRefundType)
            Case "Surcharges" : Call EditClicked(TypeOfClassification.SurchargeType)
            Case "Surcharge Credits" : Call EditClicked(TypeOfClassification.SurchargeCreditType)
            Case "Bank Details" : Call EditClicked(TypeOfClassification.BankNameType)
            Case "Religion" : Call EditClicked(TypeOfClassification.ReligionType)
            Case "Absence Codes" : Call EditClicked(TypeOfClassification.AbsencesType)
            Case "Bus Runs" : Call EditClicked(TypeOfClassification.BusRunType)
            Case "Suburbs" : Call EditClicked(TypeOfClassification.SuburbNamesType)
            Case "Immunisations" : Call EditClicked(TypeOfClassification.ImmunisationType)
            Case "Waiting List Priorities" : Call EditClicked(TypeOfClassification.WaitingListPriorityType)
            Case "Age Groups" : Call EditClicked(TypeOfClassification.AgeGroupType)
            Case "Bonds" : Call EditClicked(TypeOfClassification.BondType)
            Case "Bond Refunds" : Call EditClicked(TypeOfClassification.BondRefundType)
            Case "Excursions" : Call EditClicked(TypeOfClassification.ExcursionType)
            Case "Schools" : Call EditClicked(TypeOfClassification.SchoolsType)
            Case "Reasons for Session Changes" : Call EditClicked(TypeOfClassification.ReasonsForSessionChanges)
            Case "Additional Fee" : Call EditClicked(TypeOfClassification.AdditionalFee)
        End Select
    End Sub
    ''' <summary>
    ''' Opens the type's editor on the first selected grid row. When no row is selected, nothing
    ''' opens. Unlike AddClicked, no RejectChanges follows, so any unsaved change stays in ds until
    ''' the next LoadData replaces the table.
    ''' </summary>
    Private Sub EditClicked(ByVal ct As TypeOfClassification)
        Dim drEdit As DataRow = Nothing

        If DataGridView1.SelectedRows.Count > 0 Then
            ' The cast works because the grid is bound to a DataTable, whose bound items are
            ' DataRowView objects. Row gives the DataRow inside ds that the editor then changes.
            drEdit = DirectCast(DataGridView1.SelectedRows(0).DataBoundItem, DataRowView).Row
        End If
        ' Each branch hands the editor both ds and the chosen row; the forms are handled as in
        ' AddClicked, modal and disposed, except Reasons for Session Changes.
        If drEdit IsNot Nothing Then
            Select Case ct
                Case TypeOfClassification.AdditionalFee
                    frmAdditionalFee.OpenDialog(ds, drEdit)
                Case TypeOfClassification.PaymentType
                    Dim paymentEdit As New frmPaymentCodes(ds, drEdit)
                    Call paymentEdit.ShowDialog()
                    Call paymentEdit.Dispose()
                Case TypeOfClassification.PaymentRefundType
                    Dim paymentEdit As New frmPaymentRefundCodes(ds, drEdit)
                    Call paymentEdit.ShowDialog()
                    Call paymentEdit.Dispose()
                Case TypeOfClassification.SurchargeCreditType
                    Dim paymentEdit As New frmSurchargeCreditCodes(ds, drEdit)
                    Call paymentEdit.ShowDialog()
                    Call paymentEdit.Dispose()
                Case TypeOfClassification.SurchargeType
                    Dim paymentEdit As New frmSurchargeCodes(ds, drEdit)
                    Call paymentEdit.ShowDialog()
                    Call paymentEdit.Dispose()
                Case TypeOfClassification.BankNameType
                    Dim bankDetails As New frmBankDetails(ds, drEdit)
                    Call bankDetails.ShowDialog()
                    Call bankDetails.Dispose()
                Case TypeOfClassification.ReligionType
                    Dim religion As New frmReligion(ds, drEdit)
                    Call religion.ShowDialog()
                    Call religion.Dispose()
                Case TypeOfClassification.AbsencesType
                    Dim absences As New frmAbsenceCode(ds, drEdit)
                    Call absences.ShowDialog()
                    Call absences.Dispose()
                Case TypeOfClassification.BusRunType
                    Dim busformEdit As New frmBusRuns(ds, drEdit)
                    Call busformEdit.ShowDialog()
                    Call busformEdit.Dispose()
                Case TypeOfClassification.SuburbNamesType
                    Dim suburbname As New frmSuburb(ds, drEdit)
                    Call suburbname.ShowDialog()
                    Call suburbname.Dispose()
                Case TypeOfClassification.ImmunisationType
                    Dim immunisation As New frmImmunisation(ds, drEdit)
                    Call immunisation.ShowDialog()
                    Call immunisation.Dispose()
                Case TypeOfClassification.WaitingListPriorityType
                    Dim waitinglist As New frmWaitingListPriority(ds, drEdit)
                    Call waitinglist.ShowDialog()
                    Call waitinglist.Dispose()
                Case TypeOfClassification.AgeGroupType
                    Dim ageGroup As New frmAgeGroups(ds, drEdit)
                    Call ageGroup.ShowDialog()
                    Call ageGroup.Dispose()
                Case TypeOfClassification.BondType
                    Dim bondCode As New frmBondCodes(ds, drEdit)
                    Call bondCode.ShowDialog()
                    Call bondCode.Dispose()
                Case TypeOfClassification.BondRefundType
                    Dim bondCode As New frmBondRefundCodes(ds, drEdit)
                    Call bondCode.ShowDialog()
                    Call bondCode.Dispose()
                Case TypeOfClassification.ExcursionType
                    Dim Excursions As New frmExcursions(ds, drEdit)
                    Call Excursions.ShowDialog()
                    Call Excursions.Dispose()
                Case TypeOfClassification.SchoolsType
                    Dim schoolsType As New frmSchools(ds, drEdit)
                    Call schoolsType.ShowDialog()
                    Call schoolsType.Dispose()
                Case TypeOfClassification.ReasonsForSessionChanges
                    ' Shown modeless as an MDI child, as in AddClicked, so this method returns
                    ' while the form is still open.
                    Dim reasons As New frmReasonsForSessionChanges(ds, drEdit)
                    reasons.MdiParent = frmMDIParent
                    reasons.Show()
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected entry after confirmation, by one of two routes. Surcharges,
    ''' Immunisations and Excursions are only hidden; every other type is first checked with
    ''' ClassificationInUse and deleted only if that returns no message. The list is reloaded at the
    ''' end whatever happened.
    ''' </summary>
    Private Sub btnDeleteClass_Click(sender As Object, e As EventArgs) Handles btnDeleteClass.Click
        Dim drDel As DataRow = Nothing
        ' Starts as "Delete" and is changed to "Hide" only by the three hidden types.
        Dim result As String = "Delete"
        ' The question is asked before the selection is checked, so answering Yes with no row
        ' selected changes nothing and only reloads the list.
        If MsgBox("Are you sure you wish to remove this item?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete?") = MsgBoxResult.Yes Then
            If DataGridView1.SelectedRows.Count > 0 Then
                drDel = DirectCast(DataGridView1.SelectedRows(0).DataBoundItem, DataRowView).Row
            End If
            If drDel IsNot Nothing Then
                ' def receives ClassificationInUse's message; an empty result means the entry may
                ' be deleted. The three "Hide" types leave def empty because the check is not made
                ' for them.
                Dim def As String = ""
                Select Case CStr(lbClassificationType.SelectedItem)
                    Case "Additional Fee"
                        def = ClassificationInUse(TypeOfClassification.AdditionalFee, drDel)
                    Case "Payments"
                        def = ClassificationInUse(TypeOfClassification.PaymentType, drDel)
                    Case "Payment Refunds"
                        def = ClassificationInUse(TypeOfClassification.PaymentRefundType, drDel)
                    Case "Surcharges"
                        ' Surcharges are hidden rather than deleted, with no in-use check.
                        result = "Hide"
                    Case "Surcharge Credits"
                        def = ClassificationInUse(TypeOfClassification.SurchargeCreditType, drDel)
                    Case "Bank Details"
                        def = ClassificationInUse(TypeOfClassification.BankNameType, drDel)
                    Case "Religion"
                        def = ClassificationInUse(TypeOfClassification.ReligionType, drDel)
                    Case "Absence Codes"
                        def = ClassificationInUse(TypeOfClassification.AbsencesType, drDel)
                    Case "Bus Runs"
                        def = ClassificationInUse(TypeOfClassification.BusRunType, drDel)
                    Case "Suburbs"
                        def = ClassificationInUse(TypeOfClassification.SuburbNamesType, drDel)
                    Case "Immunisations"
                        result = "Hide"
                    Case "Waiting List Priorities"
                        def = ClassificationInUse(TypeOfClassification.WaitingListPriorityType, drDel)
                    Case "Age Groups"
                        def = ClassificationInUse(TypeOfClassification.AgeGroupType, drDel)
                    Case "Bonds"
                        def = ClassificationInUse(TypeOfClassification.BondType, drDel)
                    Case "Bond Refunds"
                        def = ClassificationInUse(TypeOfClassification.BondRefundType, drDel)
                    Case "Excursions"
                        result = "Hide"
                    Case "Schools"
                        def = ClassificationInUse(TypeOfClassification.SchoolsType, drDel)
                    Case "Reasons for Session Changes"
                        def = ClassificationInUse(TypeOfClassification.ReasonsForSessionChanges, drDel)
                End Select
                ' Hiding keeps the row in the database with Visible set to False. Because LoadData
                ' fetches only rows with Visible = -1, the entry disappears from this list after
                ' the reload.
                If result = "Hide" Then
                    drDel.Item("Visible") = False
                    Dim dbCon As IDbConnection = gblDBConnector.GetDbConnection
                    Try
                        ' The adapter is built over a full select of Classifications, and
                        ' Update(ds) sends whatever pending changes ds holds for the table it
                        ' maps, not only the change just made.
                        Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(dbCon, _
                                                                            "Select * from Classifications", "Classifications")
                        da.Update(ds)
                    Finally
                        dbCon.Close()
                    End Try
                Else
                    ' Any non-empty message compares greater than "", so it is shown and the row
                    ' is kept; a Nothing result compares as "" and lets the delete go ahead.
                    If def > "" Then
                        Call MsgBox(def)
                    Else
                        ' Delete only marks the row as deleted in ds; the DELETE statement is sent
                        ' to the database by the Update below.
                        drDel.Delete()
                        Dim dbCon As IDbConnection = gblDBConnector.GetDbConnection
                        Try
                            Dim da As IDbDataAdapter = gblDBConnector.BuildDataAdapter(dbCon, _
                                                                                "Select * from Classifications", "Classifications")
                            da.Update(ds)
                        Finally
                            dbCon.Close()
                        End Try
                    End If
                End If
            End If
        End If
        ' Reloads from the database on every path, including a No answer, a refused delete and a
        ' hide. This rebuilds the grid and column layout from the stored state.
        Call ClassificationChanged()
    End Sub
    ''' <summary>
    ''' Calls CheckClassificationDefaults once for each of the 19 types listed, with no prompt. The
    ''' list includes BookingCategoryType, ClassType and SubsidyType, which have no entry in the
    ''' type list, and omits AdditionalFee and SchoolsType. The grid is not reloaded afterwards.
    ''' </summary>
    Private Sub butSample_Click(sender As Object, e As EventArgs) Handles butSample.Click
        Call CheckClassificationDefaults(TypeOfClassification.AbsencesType)
        Call CheckClassificationDefaults(TypeOfClassification.AgeGroupType)
        Call CheckClassificationDefaults(TypeOfClassification.BankNameType)
        Call CheckClassificationDefaults(TypeOfClassification.BondRefundType)
        Call CheckClassificationDefaults(TypeOfClassification.BondType)
        Call CheckClassificationDefaults(TypeOfClassification.BookingCategoryType)
        Call CheckClassificationDefaults(TypeOfClassification.ClassType)
        Call CheckClassificationDefaults(TypeOfClassification.ExcursionType)
        Call CheckClassificationDefaults(TypeOfClassification.ImmunisationType)
        Call CheckClassificationDefaults(TypeOfClassification.PaymentRefundType)
        Call CheckClassificationDefaults(TypeOfClassification.PaymentType)
        Call CheckClassificationDefaults(TypeOfClassification.ReligionType)
        Call CheckClassificationDefaults(TypeOfClassification.BusRunType)
        Call CheckClassificationDefaults(TypeOfClassification.SubsidyType)
        Call CheckClassificationDefaults(TypeOfClassification.SuburbNamesType)
        Call CheckClassificationDefaults(TypeOfClassification.SurchargeCreditType)
        Call CheckClassificationDefaults(TypeOfClassification.SurchargeType)
        Call CheckClassificationDefaults(TypeOfClassification.WaitingListPriorityType)
        Call CheckClassificationDefaults(TypeOfClassification.ReasonsForSessionChanges)
    End Sub
    Private Sub frmClassificationCodes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The sample button is shown only when the upper-cased login password equals this fixed
        ' text. Because of UCase, the comparison ignores letter case in the password.
        butSample.Visible = UCase(clsCentreDetails.KMLoginPassword) = "<SAMPLE_DATA_PASSWORD>"
        ' Both sides are strings, so the test compares character by character: "1901" >= "1827"
        ' holds because '9' > '8'. Values with a different number of digits may not order as
        ' numbers would.
        If clsCentreDetails.CentreYearWeek >= "1827" Then
            CCSEligible.HeaderText = "CCS Eligible"

        End If
    End Sub
End Class
