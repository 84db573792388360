' Builds receipt and refund reports from the database and shows them in a modal report viewer.
' Each public print routine first calls loadInit to reset and reload the shared dataset, then
' picks one of six SQL queries from the option string, fills the Receipts table and runs
' SetDescriptions. It then binds a crtReceiptsCompressed report to the dataset and sets its
' formula fields from the centre details. PrintAccountReceipts joins the tables on Guid columns,
' while PrintReceipts joins Transactions on numeric ID columns and also fills approval fields by
' centre type. LoadImage puts a signature file's bytes into the centre details row before the
' viewer opens.
Imports System.IO
Module modReceipts

    Dim dtFamiliesStart As DataTable
    Dim dtFamiliesEnd As DataTable

    ''' <summary>
    ''' One dataset instance is shared by both print routines and every helper for the life of the
    ''' module, so its tables keep rows between calls until loadInit clears them.
    ''' </summary>
    Dim ds As New dsPaymentsReport

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal; for example
    ''' O'Brien becomes O''Brien.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' PrintOptions selects the query. The Receipt cases read the Receipt table with EntryType
    ''' Payment, and the Refund cases read Refunds with EntryType PaymentRefund. StartValue and
    ''' EndValue are read as numbers, dates or YearWeek text depending on the option. An option that
    ''' matches no case leaves sql as an empty string, and that empty string is still passed to
    ''' FillDataTable.
    ''' </summary>
    Public Sub PrintAccountReceipts(ByVal PrintOptions As String, ByVal StartValue As String, ByVal EndValue As String, ByVal StartFamily As String, ByVal EndFamily As String)

        ' Must run before the query so the previous report's rows are gone and CentreDetails is
        ' reloaded. The code later reads Rows(0) of dtCentreDetails, which needs at least one
        ' centre row.
        loadInit()

        ' Default heading. Only the three Refund cases replace it, and it ends up in the
        ' txtReceiptNo formula field.
        Dim rptTitle As String = "Receipt"
        Dim sql As String = ""


        Select Case PrintOptions
            Case "ReceiptByReceipt"

                ' The family range compares the concatenated "surname firstname" text with
                ' Between, which includes both ends and follows the database's text ordering. For
                ' example, with StartFamily "A" and EndFamily "M", "Jones Ann" is included but
                ' "Mason Bob" is not, because it sorts after "M". Val takes the leading number of
                ' the receipt bounds, so "12abc" gives 12 and "" gives 0.
                sql = " SELECT Receipt.ReceiptNo, Receipt.ReceiptDate, Receipt.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, AccountTransactions.Amount as ChildAmount, " &
                    "AccountTransactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((AccountTransactions INNER JOIN Receipt ON AccountTransactions.EntryGuid = Receipt.ReceiptGUID) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) ON Classifications.ClassificationsGuid = Receipt.PaymentTypeGuid) ON Families.FamilyGuid = AccountTransactions.FamilyGuid  " &
                      "WHERE AccountTransactions.EntryType  = " & EntryTypes.Payment & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and ReceiptNo  Between " & Val(StartValue) & "  and " & Val(EndValue) & " ORDER BY Receipt.ReceiptNo "

            Case "ReceiptByDate"

                ' CDate throws on text that is not a date, so this case needs StartValue and
                ' EndValue to hold dates. SqlDate formats them for the query.
                sql = " SELECT Receipt.ReceiptNo, Receipt.ReceiptDate, Receipt.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, AccountTransactions.Amount as ChildAmount, " &
                    "AccountTransactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((AccountTransactions INNER JOIN Receipt ON AccountTransactions.EntryGuid = Receipt.ReceiptGUID) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) ON Classifications.ClassificationsGuid = Receipt.PaymentTypeGuid) ON Families.FamilyGuid = AccountTransactions.FamilyGuid  " &
                      "WHERE AccountTransactions.EntryType  = " & EntryTypes.Payment & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and ReceiptDate  Between " & SqlDate(CDate(StartValue)) & " and " & SqlDate(CDate(EndValue)) & " ORDER BY Receipt.ReceiptDate "

            Case "ReceiptByWeek"

                ' YearWeek bounds are quoted and compared as text, so the range follows character
                ' order, not numeric order, and bounds must use the same format as the stored
                ' values.
                sql = " SELECT Receipt.ReceiptNo, Receipt.ReceiptDate, Receipt.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, AccountTransactions.Amount as ChildAmount, AccountTransactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((AccountTransactions INNER JOIN Receipt ON AccountTransactions.EntryGuid = Receipt.ReceiptGUID) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) ON Classifications.ClassificationsGuid = Receipt.PaymentTypeGuid) ON Families.FamilyGuid = AccountTransactions.FamilyGuid  " &
                    "WHERE AccountTransactions.EntryType  = " & EntryTypes.Payment & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                    "and Receipt.YearWeek  Between '" & SqlText(StartValue) & "' and '" & SqlText(EndValue) & "' ORDER BY Receipt.YearWeek "

            Case "RefundByRefund"

                ' RefundNo and RefundDate are aliased to ReceiptNo and ReceiptDate so refund rows
                ' fill the same Receipts columns and report fields as receipts.
                sql = " SELECT Refunds.RefundNo as ReceiptNo, Refunds.RefundDate as ReceiptDate, Refunds.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, AccountTransactions.Amount as ChildAmount, AccountTransactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((AccountTransactions INNER JOIN Refunds ON AccountTransactions.EntryGuid = Refunds.RefundsGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) ON Classifications.ClassificationsGuid = Refunds.RefundTypeGuid) ON Families.FamilyGuid = AccountTransactions.FamilyGuid  " &
                      "WHERE AccountTransactions.EntryType  = " & EntryTypes.PaymentRefund & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and Refunds.RefundNo  Between " & Val(StartValue) & "  and " & Val(EndValue) & " ORDER BY Refunds.RefundNo "

                rptTitle = "Refund"

            Case "RefundByDate"

                sql = " SELECT Refunds.RefundNo as ReceiptNo, Refunds.RefundDate as ReceiptDate, Refunds.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, AccountTransactions.Amount as ChildAmount, AccountTransactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((AccountTransactions INNER JOIN Refunds ON AccountTransactions.EntryGuid = Refunds.RefundsGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) ON Classifications.ClassificationsGuid = Refunds.RefundTypeGuid) ON Families.FamilyGuid = AccountTransactions.FamilyGuid  " &
                      "WHERE AccountTransactions.EntryType  = " & EntryTypes.PaymentRefund & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and Refunds.RefundDate  Between " & SqlDate(CDate(StartValue)) & " and " & SqlDate(CDate(EndValue)) & " ORDER BY Refunds.RefundDate "

                rptTitle = "Refund"

            Case "RefundByWeek"

                ' Unlike the receipt week case, this one sorts by RefundNo rather than YearWeek.
                sql = " SELECT Refunds.RefundNo as ReceiptNo, Refunds.RefundDate as ReceiptDate, Refunds.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, AccountTransactions.Amount as ChildAmount, AccountTransactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((AccountTransactions INNER JOIN Refunds ON AccountTransactions.EntryGuid = Refunds.RefundsGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid) ON Classifications.ClassificationsGuid = Refunds.RefundTypeGuid) ON Families.FamilyGuid = AccountTransactions.FamilyGuid  " &
                    "WHERE AccountTransactions.EntryType  = " & EntryTypes.PaymentRefund & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                    "and Refunds.YearWeek  Between '" & SqlText(StartValue) & "' and '" & SqlText(EndValue) & "' ORDER BY Refunds.RefundNo "

                rptTitle = "Refund"


        End Select

        ' Loads the selected rows into the Receipts table, which loadInit has just emptied.
        gblDBConnector.FillDataTable(ds.Receipts, sql)

        ' Turns the type IDs in the Payments table into descriptions and builds per-type totals in
        ' PaymentSummary.
        SetDescriptions()

        Dim cryRpt As New crtReceiptsCompressed
        ' The report is bound to the whole dataset, so it can read Receipts, dtCentreDetails,
        ' ReportData and the summary tables together.
        cryRpt.SetDataSource(ds)
        'NOw We get the name of the Suburb or state for the address

        Dim Addr As String = dbNullCheck(ds.dtCentreDetails.Rows(0)("SuburbGuid"))
        ' The suburb Guid comes from the first centre row. An empty value skips the lookup and
        ' leaves this text empty on the report.
        Dim SuburbText As String = ""

        ' String comparison, true for any non-empty Guid text.
        If Addr > "" Then
            Dim Suburb As DataRow = GetSuburbByGuid(Addr)

            If Not Suburb Is Nothing Then
                ' The three parts are joined with three spaces; for example Name "Town", Text1
                ' "NSW" and Text2 "2000" give "Town   NSW   2000".
                SuburbText = Suburb("Name").ToString
                SuburbText = SuburbText & "   " & Suburb("Text1").ToString
                SuburbText = SuburbText & "   " & Suburb("Text2").ToString
            End If
        End If


        ' Formula field text is itself a formula, so each literal is wrapped in single quotes. The
        ' suburb line doubles any embedded quotes so its text stays one string.
        cryRpt.DataDefinition.FormulaFields("txtReceiptNo").Text = "'" & rptTitle & "'"
        cryRpt.DataDefinition.FormulaFields("Suburb").Text = "'" & Replace(SuburbText, "'", "''") & "'"
        cryRpt.DataDefinition.FormulaFields("RegCareNo").Text = "'ServiceID: " & clsCentreDetails.CCSServiceID & "'"
        cryRpt.DataDefinition.FormulaFields("CentreABN2").Text = "'ABN:      " & clsCentreDetails.CentreABN & "'"

        'Load the Signature
        If (ds.dtCentreDetails.Rows.Count > 0) Then

            ' The signature is only loaded when a path is configured. LoadImage writes the bytes
            ' into the DigitalSignature column of the first centre row.
            If clsCentreDetails.SigPath.ToString.Length > 0 Then

                LoadImage(ds.dtCentreDetails.Rows(0), "DigitalSignature", clsCentreDetails.SigPath)

            End If

        End If


        Dim frm As frmReportsViewer

        ' ShowDialog is modal, so this routine returns only after the viewer is closed.
        frm = New frmReportsViewer(cryRpt, "Receipt Report")
        frm.ShowDialog()

    End Sub


    ''' <summary>
    ''' Uses the same six options and the same flow as PrintAccountReceipts. Here the joins use the
    ''' integer columns EntryID, ChildID, PaymentType and FamilyID of the Transactions table, and
    ''' after the report is built the approval fields are set according to the centre type.
    ''' </summary>
    Public Sub PrintReceipts(ByVal PrintOptions As String, ByVal StartValue As String, ByVal EndValue As String, ByVal StartFamily As String, ByVal EndFamily As String)

        loadInit()

        Dim rptTitle As String = "Receipt"
        Dim sql As String = ""


        Select Case PrintOptions
            Case "ReceiptByReceipt"

                sql = " SELECT Receipt.ReceiptNo, Receipt.ReceiptDate, Receipt.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, Transactions.Amount as ChildAmount, " &
                    "Transactions.Comments  " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((Transactions INNER JOIN Receipt ON Transactions.EntryID = Receipt.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID) ON Classifications.ID = Receipt.PaymentType) ON Families.ID = Transactions.FamilyID  " &
                      "WHERE Transactions.EntryType  = " & EntryTypes.Payment & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and ReceiptNo  Between " & Val(StartValue) & "  and " & Val(EndValue) & " ORDER BY Receipt.ReceiptNo "

            Case "ReceiptByDate"

                sql = " SELECT Receipt.ReceiptNo, Receipt.ReceiptDate, Receipt.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, Transactions.Amount as ChildAmount, " &
                    "Transactions.Comments   " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((Transactions INNER JOIN Receipt ON Transactions.EntryID = Receipt.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID) ON Classifications.ID = Receipt.PaymentType) ON Families.ID = Transactions.FamilyID  " &
                      "WHERE Transactions.EntryType  = " & EntryTypes.Payment & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and ReceiptDate  Between " & SqlDate(CDate(StartValue)) & " and " & SqlDate(CDate(EndValue)) & " ORDER BY Receipt.ReceiptDate "

            Case "ReceiptByWeek"

                sql = " SELECT Receipt.ReceiptNo, Receipt.ReceiptDate, Receipt.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, Transactions.Amount as ChildAmount, " &
                    "Transactions.Comments   " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((Transactions INNER JOIN Receipt ON Transactions.EntryID = Receipt.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID) ON Classifications.ID = Receipt.PaymentType) ON Families.ID = Transactions.FamilyID  " &
                    "WHERE Transactions.EntryType  = " & EntryTypes.Payment & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                    "and Receipt.YearWeek  Between '" & SqlText(StartValue) & "' and '" & SqlText(EndValue) & "' ORDER BY Receipt.YearWeek "

            Case "RefundByRefund"

                sql = " SELECT Refunds.RefundNo as ReceiptNo, Refunds.RefundDate as ReceiptDate, Refunds.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, Transactions.Amount as ChildAmount, " &
                    "Transactions.Comments   " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((Transactions INNER JOIN Refunds ON Transactions.EntryID = Refunds.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID) ON Classifications.ID = Refunds.RefundType) ON Families.ID = Transactions.FamilyID  " &
                      "WHERE Transactions.EntryType  = " & EntryTypes.PaymentRefund & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and Refunds.RefundNo  Between " & Val(StartValue) & "  and " & Val(EndValue) & " ORDER BY Refunds.RefundNo "

                rptTitle = "Refund"

            Case "RefundByDate"

                sql = " SELECT Refunds.RefundNo as ReceiptNo, Refunds.RefundDate as ReceiptDate, Refunds.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, Transactions.Amount as ChildAmount, " &
                    "Transactions.Comments   " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((Transactions INNER JOIN Refunds ON Transactions.EntryID = Refunds.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID) ON Classifications.ID = Refunds.RefundType) ON Families.ID = Transactions.FamilyID  " &
                      "WHERE Transactions.EntryType  = " & EntryTypes.PaymentRefund & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                      "and Refunds.RefundDate  Between " & SqlDate(CDate(StartValue)) & " and " & SqlDate(CDate(EndValue)) & " ORDER BY Refunds.RefundDate "

                rptTitle = "Refund"

            Case "RefundByWeek"

                sql = " SELECT Refunds.RefundNo as ReceiptNo, Refunds.RefundDate as ReceiptDate, Refunds.TotalAmount, " &
                          "[GuardiansSurname]+' '+[GuardiansFirstName] AS FamilyName, " &
                          "[Surname]+'  '+[Firstname] AS ChildsName, " &
                    "Classifications.Name AS PaymentDescription, Transactions.Amount as ChildAmount, " &
                    "Transactions.Comments   " &
                    "FROM Families INNER JOIN (Classifications INNER JOIN ((Transactions INNER JOIN Refunds ON Transactions.EntryID = Refunds.ID) INNER JOIN Children ON Transactions.ChildID = Children.ID) ON Classifications.ID = Refunds.RefundType) ON Families.ID = Transactions.FamilyID  " &
                    "WHERE Transactions.EntryType  = " & EntryTypes.PaymentRefund & " and " & "[GuardiansSurname]+' '+[GuardiansFirstName] Between '" & SqlText(StartFamily) & "' and '" & SqlText(EndFamily) & "' " &
                    "and Refunds.YearWeek  Between '" & SqlText(StartValue) & "' and '" & SqlText(EndValue) & "' ORDER BY Refunds.RefundNo "

                rptTitle = "Refund"


        End Select

        gblDBConnector.FillDataTable(ds.Receipts, sql)

        SetDescriptions()

        Dim cryRpt As New crtReceiptsCompressed
        cryRpt.SetDataSource(ds)
        'NOw We get the name of the Suburb or state for the address

        Dim Addr As Long = NumCheck(ds.dtCentreDetails.Rows(0)("SuburbID"))
        ' The suburb ID comes from NumCheck on the first centre row. A value of zero or less skips
        ' the lookup and leaves the suburb line empty.
        Dim SuburbText As String = ""

        If Addr > 0 Then
            Dim Suburb As DataRow = GetSuburbByID(Addr)

            If Not Suburb Is Nothing Then
                SuburbText = Suburb("Name").ToString
                SuburbText = SuburbText & "   " & Suburb("Text1").ToString
                SuburbText = SuburbText & "   " & Suburb("Text2").ToString
            End If
        End If

        ' In this routine RegCareNo is only set inside the Occasional branch below. The ABN label
        ' here differs in wording from the one in PrintAccountReceipts.
        cryRpt.DataDefinition.FormulaFields("CentreABN").Text = "'ABN: " & clsCentreDetails.CentreABN & "'"
        cryRpt.DataDefinition.FormulaFields("txtReceiptNo").Text = "'" & rptTitle & "'"
        cryRpt.DataDefinition.FormulaFields("Suburb").Text = "'" & Replace(SuburbText, "'", "''") & "'"

        ' Each centre type writes a short label and its approval ID into the first AppID/Approval
        ' pair. OSHC fills three pairs, and centre types not listed leave all these fields
        ' unchanged.
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.FamilyDayCare
                cryRpt.DataDefinition.FormulaFields("AppID1").Text = "'FDC'"
                cryRpt.DataDefinition.FormulaFields("Approval1").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDFDC & "'"

            Case TypeOfCentre.LongDayCare
                cryRpt.DataDefinition.FormulaFields("AppID1").Text = "'LDC'"
                cryRpt.DataDefinition.FormulaFields("Approval1").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDLDC & "'"

            Case TypeOfCentre.Occasional
                cryRpt.DataDefinition.FormulaFields("AppID1").Text = "'OCC'"
                cryRpt.DataDefinition.FormulaFields("Approval1").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDOCC & "'"
                ' When the Occasional approval ID equals this specific value, it is shown under
                ' RegCareNo instead. The first label and approval pair are then blanked with empty
                ' quoted strings.
                If clsCentreDetails.ServiceCCBApprovalIDOCC = "1-6PX-4240" Then
                    cryRpt.DataDefinition.FormulaFields("RegCareNo").Text = "'Registered Care Provider Number  " & clsCentreDetails.ServiceCCBApprovalIDOCC & "'"

                    cryRpt.DataDefinition.FormulaFields("AppID1").Text = "''"
                    cryRpt.DataDefinition.FormulaFields("Approval1").Text = "''"
                End If

            Case TypeOfCentre.OSHC
                cryRpt.DataDefinition.FormulaFields("AppID1").Text = "'BSC'"
                cryRpt.DataDefinition.FormulaFields("Approval1").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDBSC & "'"
                cryRpt.DataDefinition.FormulaFields("AppID2").Text = "'ASC'"
                cryRpt.DataDefinition.FormulaFields("Approval2").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDASC & "'"
                cryRpt.DataDefinition.FormulaFields("AppID3").Text = "'VAC'"
                cryRpt.DataDefinition.FormulaFields("Approval3").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDVAC & "'"

            Case TypeOfCentre.PreSchool
                cryRpt.DataDefinition.FormulaFields("AppID1").Text = "'PS'"
                cryRpt.DataDefinition.FormulaFields("Approval1").Text = "'" & clsCentreDetails.ServiceCCBApprovalIDPS & "'"


        End Select

        'Load the Signature
        If (ds.dtCentreDetails.Rows.Count > 0) Then

            If clsCentreDetails.SigPath.ToString.Length > 0 Then

                LoadImage(ds.dtCentreDetails.Rows(0), "DigitalSignature", clsCentreDetails.SigPath)

            End If

        End If


        Dim frm As frmReportsViewer

        frm = New frmReportsViewer(cryRpt, "Receipt Report")
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Empties five dataset tables and reloads every CentreDetails row. It then adds one blank
    ''' ReportData row and loads the payment, bank-name and refund-type classifications, renaming
    ''' Name to Description, which is the column SetDescriptions reads.
    ''' </summary>
    Private Sub loadInit()

        ds.dtCentreDetails.Clear()
        ds.Receipts.Clear()
        ds.PaymentSummary.Clear()

        ds.Classification.Clear()
        ds.ReportData.Clear()

        gblDBConnector.FillDataTable(ds.dtCentreDetails, "select * from CentreDetails")

        ' Adds a single new ReportData row with its columns left at their defaults, so the table
        ' holds exactly one row per report.
        Dim drReportData As dsPaymentsReport.ReportDataRow = ds.ReportData.NewRow
        ds.ReportData.AddReportDataRow(drReportData)

        gblDBConnector.FillDataTable(ds.Classification, "select ID, Name as Description from Classifications where (TypeID = " & TypeOfClassification.PaymentType & " or TypeID = " & TypeOfClassification.BankNameType & " or TypeID = " & TypeOfClassification.PaymentRefundType & ")")


    End Sub
    ''' <summary>
    ''' For each Payments row, this replaces the type ID with its description, negates refund
    ''' amounts and fills in the bank name for payments. It then adds the amount into a
    ''' PaymentSummary row keyed by the description text.
    ''' </summary>
    Private Sub SetDescriptions()
        'We loop through the transaction files. 
        ' Get the corresponding line in  the tables for the classification
        ' and then re-write the classification into the Fee Type file
        For Each Trans As dsPaymentsReport.PaymentsRow In ds.Payments.Rows

            ' Classification only holds the three types loaded in loadInit, so an ID of any other
            ' type, or of a removed record, finds no row.
            Dim classrows() As DataRow = ds.Classification.Select("ID = " & Trans.PaymentTypeID.ToString)

            ' Refunds marked "R" are negated so totals net off; for example a payment of 50 and a
            ' refund of 20 with the same description sum to 30. A null amount is left null.
            If Trans.PaymentRefund = "R" Then
                If Not Trans.IsAmountNull Then Trans.Amount = Trans.Amount * -1
            End If

            ' Rows with no matching classification get a fixed tag and are summed under that tag
            ' like any other description.
            If classrows.Length > 0 Then
                Trans.PaymentType = classrows(0)("Description").ToString
            Else
                ' Tag these transactions
                Trans.PaymentType = "DELETED DESCRIPTION"
            End If

            ' The bank lookup runs only for payments ("P") that have a BankID. If no
            ' classification matches, Bank keeps whatever value it already had.
            If Trans.PaymentRefund = "P" Then
                If Not Trans.IsBankIDNull Then
                    classrows = ds.Classification.Select("ID = " & Trans.BankID.ToString)
                    If classrows.Length > 0 Then Trans.Bank = classrows(0)("Description").ToString
                End If
            End If

            ' The summary is matched on description text, so two type IDs that share a name merge
            ' into one total row.
            classrows = ds.PaymentSummary.Select("PaymentType = '" & Trans.PaymentType.ToString & "'")

            If classrows.Length > 0 Then
                ' Sets a null total to zero before the amount is added.
                If IsDBNull(classrows(0)("Amount")) Then classrows(0)("Amount") = 0
                classrows(0)("Amount") += Trans.Amount

            Else
                ' I need to add it to the list
                Dim FT As dsPaymentsReport.PaymentSummaryRow = ds.PaymentSummary.NewPaymentSummaryRow

                ' A new summary row starts at this transaction's amount, and later rows with the
                ' same description add to it.
                FT.Amount = Trans.Amount
                FT.PaymentType = Trans.PaymentType.ToString

                ds.PaymentSummary.AddPaymentSummaryRow(FT)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Reads a whole file into a byte array and stores it in the named column of the given row. If
    ''' the file is missing or unreadable, the error ends in the empty Catch below, so the print
    ''' routines see no exception and the column keeps its previous value.
    ''' </summary>
    Private Sub LoadImage(ByVal objDataRow As DataRow,
                                ByVal strImageField As String,
                                ByVal FilePath As String)

        Dim fs As IO.FileStream


        Try
            'uses as signature path
            If Not File.Exists(FilePath) Then

                ' The message carries the field name, not the path. The exception is handled by
                ' the Catch of this routine.
                Throw New System.Exception("Image file not found:" + strImageField)

            End If

            fs = New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim picdata As Byte() = Nothing
            ' ReDim takes an upper bound, so the array has one more element than the file length;
            ' for example a 1000-byte file gives a 1001-byte array whose last byte stays zero.
            ' CInt limits the length to what fits in an Integer.
            ReDim picdata(CInt(fs.Length))
            fs.Read(picdata, 0, CInt(fs.Length()))
            ' The stream is closed before the bytes are stored, and the row is only written after
            ' the read has completed.
            fs.Close()
            objDataRow(strImageField) = picdata


        Catch ex As System.Exception


            Try
                Dim stream As Stream
                Dim picdata As Byte() = Nothing
                ReDim picdata(CInt(stream.Length))
                stream.Read(picdata, 0, CInt(stream.Length))
                stream.Close()
                objDataRow(strImageField) = picdata

            Catch
                ' The file was not found so ignore it
            End Try

        End Try

    End Sub


End Module
