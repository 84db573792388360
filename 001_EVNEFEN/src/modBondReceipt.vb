''' <summary>
''' Builds and shows a Crystal Reports receipt for bond transactions held in a caller-supplied
''' DataTable. PrintBondReceipts first loads the centre details into a typed report dataset and
''' stops with a message if they cannot be read. It then adds the caller's table to that dataset and
''' fills in docket number and amount columns per row. Finally it sets the report's formula fields
''' and suppression flags and opens the report in a modal viewer. LoadImage puts the centre's
''' signature file into the centre row only for bond payments.
''' </summary>
Module modBondReceipt

    ''' <summary>
    ''' Call to print the bond receipts.
    ''' </summary>
    Public Sub PrintBondReceipts(ByVal Bonds As DataTable)

        Dim TypeOfReceipt As String = ""
        Dim crtBondReceipts As crtBondReceipts
        Dim dsRpt As New dsPaymentsReport
        Dim SignatureOf As String = ""
        Dim ReceivedFrom As String = ""
        Dim ChildsName As String = ""


        ' A failed query and an empty result both end with the same message and no report, so the
        ' code below can rely on row 0 existing.
        Try
            dsRpt.dtCentreDetails.Clear()
            gblDBConnector.FillDataTable(dsRpt.dtCentreDetails, "SELECT CentreDetails.*, CentreDetails.ABN as CentreABN, Classifications.[Name] & ' ' & [Text1] & ' ' & [Text2] AS Address2 FROM CentreDetails INNER JOIN Classifications ON CentreDetails.SuburbGuid = Classifications.ClassificationsGuid")
        Catch ex As Exception
            MsgBox("Centre Details not completed", MsgBoxStyle.OkOnly, "Note")
            Exit Sub
        End Try

        If dsRpt.dtCentreDetails.Rows.Count = 0 Then
            MsgBox("Centre Details not completed", MsgBoxStyle.OkOnly, "Note")
            Exit Sub
        End If


        Call GetData("[Name] & ' ' & [Text1] & ' ' & [Text2]", "Classifications", "ClassificationsGuid = '" & dbNullCheck(dsRpt.dtCentreDetails.Rows(0).Item("SuburbGuid")).Replace("'", "''") & "'")

        ' Removing any table already named Bonds lets the caller's table take that name in the
        ' report dataset.
        If dsRpt.Tables.Contains("Bonds") Then
            dsRpt.Tables.Remove("Bonds")
        End If

        ' These columns are added to the caller's own table, which then becomes part of dsRpt; a
        ' DataTable may belong to only one DataSet, so Bonds must not already sit in another.
        Bonds.Columns.Add("PrintDocketNo", GetType(String))
        If Not Bonds.Columns.Contains("Amount") Then
            Bonds.Columns.Add("Amount", GetType(Decimal))
        End If
        Bonds.TableName = "Bonds"
        dsRpt.Tables.Add(Bonds)
        For Each row As DataRow In dsRpt.Tables("Bonds").Rows
            ' Guardian name is looked up through the child's family; single quotes in the GUID are
            ' doubled before it is placed in the SQL text.
            Dim EntityName As String = dbNullCheck(gblDBConnector.GetSQLValue("SELECT Families.GuardiansFirstName & ' ' &  Families.GuardiansSurname as FullName FROM Children INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGuid WHERE Children.ChildrenGuid  = '" & dbNullCheck(row("ChildGuid")).Replace("'", "''") & "'"))
            ChildsName = dbNullCheck(gblDBConnector.GetSQLValue("SELECT Children.Firstname FROM Children WHERE Children.ChildrenGuid  = '" & dbNullCheck(row("ChildGuid")).Replace("'", "''") & "'"))

            ' The label variables are overwritten on each row, so the last row with EntryType
            ' 11–14 decides the report-wide labels; e.g. rows of type 13 then 11 give a "Bond
            ' Invoice" receipt. Other types leave PrintDocketNo and Amount empty and the labels
            ' unchanged.
            Select Case NumCheck(row("EntryType"))
                Case 11
                    row("PrintDocketNo") = dbNullCheck(row("BondInvoiceNo"))
                    row("Amount") = row("Bond")
                    TypeOfReceipt = "Bond Invoice"
                    SignatureOf = " "
                    ReceivedFrom = "To:  " & EntityName
                Case 12
                    row("PrintDocketNo") = dbNullCheck(row("BondRefundNo"))
                    row("Amount") = row("Payments")
                    TypeOfReceipt = "Bond Refund"
                    SignatureOf = "Signature of Guardian Receiving Refund"
                    ReceivedFrom = "Received By:  "
                Case 13
                    row("PrintDocketNo") = dbNullCheck(row("BondPaymentNo"))
                    row("Amount") = row("Payments")
                    TypeOfReceipt = "Bond Payment"
                    SignatureOf = "Signature "
                    ReceivedFrom = "Received From:  " & EntityName
                Case 14
                    row("PrintDocketNo") = dbNullCheck(row("BondCreditNo"))
                    row("Amount") = row("Bond")
                    TypeOfReceipt = "Bond Credit"
                    SignatureOf = " "
                    ReceivedFrom = "Applied To:   "
            End Select
        Next

        If dsRpt.dtCentreDetails.Rows.Count > 0 Then
            ' The signature image is loaded only when a path is configured and the final receipt
            ' type is Bond Payment, matching the suppression rule below.
            If clsCentreDetails.SigPath.ToString.Length > 0 Then
                If TypeOfReceipt = "Bond Payment" Then
                    LoadImage(dsRpt.dtCentreDetails.Rows(0), "DigitalSignature", clsCentreDetails.SigPath)
                End If
            End If
        End If

        crtBondReceipts = New crtBondReceipts
        crtBondReceipts.SetDataSource(dsRpt)

        ' Each value is wrapped in single quotes to form a formula string literal; ReceivedFrom
        ' and ChildsName hold looked-up names, so their quotes are doubled.
        crtBondReceipts.DataDefinition.FormulaFields("TypeOfReceipt").Text = "'" & TypeOfReceipt & "'"
        crtBondReceipts.DataDefinition.FormulaFields("SignatureOf").Text = "'" & SignatureOf & "'"
        crtBondReceipts.DataDefinition.FormulaFields("ReceivedFrom").Text = "'" & ReceivedFrom.Replace("'", "''") & "'"

        ' The signature shows only on payments, and the amount-due field and label show only on
        ' invoices.
        crtBondReceipts.GroupHeaderSection2.ReportObjects("DigitalSignature1").ObjectFormat.EnableSuppress = (TypeOfReceipt <> "Bond Payment")
        crtBondReceipts.GroupHeaderSection2.ReportObjects("AmountDue").ObjectFormat.EnableSuppress = (TypeOfReceipt <> "Bond Invoice")
        crtBondReceipts.GroupHeaderSection2.ReportObjects("txtAmountDueLabel").ObjectFormat.EnableSuppress = (TypeOfReceipt <> "Bond Invoice")

        ' ChildsName holds the child from the last row processed, whatever its entry type.
        crtBondReceipts.DataDefinition.FormulaFields("ChildsName").Text = "'Child: " & ChildsName.Replace("'", "''") & "'"

        Dim frm As New frmReportsViewer(crtBondReceipts, "Bond Receipts")
        frm.ShowDialog()


    End Sub

    Private Sub LoadImage(ByVal objDataRow As DataRow, ByVal strImageField As String, ByVal FilePath As String)

        ' Every failure in either branch is caught here, so PrintBondReceipts never sees an
        ' exception from this method.
        Try
            ' Check to see that file exists.
            If Not System.IO.File.Exists(FilePath) Then
                Throw New Exception("Image file not found:" & strImageField)
            End If

            Dim fs As New System.IO.FileStream(FilePath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim images() As Byte = Nothing
            ' ReDim takes an upper bound, so this gives fs.Length + 1 bytes; a 500-byte file
            ' yields a 501-byte array whose first 500 bytes are filled.
            ReDim images((Fix(fs.Length + 1) - 1))
            fs.Read(images, 0, Convert.ToInt32(fs.Length))
            fs.Close()
            ' Put it into the DataRow
            objDataRow.Item(strImageField) = images
        Catch ex As Exception
            ' Errors getting image at path, try using a blank image
            Try
                Dim s As IO.Stream = Nothing
                Dim images() As Byte = Nothing
                ReDim images((Fix(s.Length + 1) - 1))
                s.Read(images, 0, Convert.ToInt32(s.Length))
                s.Close()
                'put in table
                objDataRow.Item(strImageField) = images
            Catch exx As Exception
                ' ...do nothing
            End Try
        End Try
    End Sub


End Module
