' Builds the summary form of the family statement, in which each child's transactions for the
' period become one row per child per week in dtFamilyStatementSummary, with Fees, CCB, Paid,
' Surcharges, Total and a running Balance. InitReport creates the report and an empty
' FamilyStatementSummary dataset. FillDataAllSelectedFamily or FillDataByFamilyID then reads
' transactions into dtFamilyStatementTrans. ProcessEnrolmentID derives one dtFamilyStatementLarge
' row per child, and an Add_OB method sets each child's OpeningBalance, bond, absence text and
' class suffix before writing the weekly rows. LoadData, SetBPAY and SetLayout fill centre details
' and show or hide report sections from the class's flags.
Imports EVNEFEN.modDateRoutines
Imports EVNEFEN.modLibrary

''' <summary>
''' Supplies the StatementMaker overrides for the summary report; rpt, ReportData, mSessionClass and
''' the Show flags are not declared in this class and are shared by all the methods below.
''' </summary>
Public Class StatementMakerSummary
    Inherits StatementMaker

    ''' <summary>
    ''' Creates a new report and an empty typed dataset, so each call drops data from any earlier
    ''' run. It also caches session-to-classification rows for the class lookup in both Add_OB
    ''' methods.
    ''' </summary>
    Protected Overrides Sub InitReport()
        rpt = New crtFamilyStatementsSummary
        ReportData = New FamilyStatementSummary

        ' Each cached row pairs a Sessions.ID with its classification Code and Name; the Add_OB
        ' methods select on ID and read Name.
        mSessionClass = Vars.gblDBConnector.GetDataTable("Select Sessions.ID,Sessions.ClassID,Classifications.Code,Classifications.Name from Sessions, Classifications where Sessions.ClassID = Classifications.ID")
    End Sub
    ''' <summary>
    ''' Hides the three BPay objects when ShowBPAY is False and leaves them as designed otherwise.
    ''' </summary>
    Protected Overrides Sub SetBPAY()
        If ShowBPAY = False Then
            Try
                rpt.ReportDefinition.ReportObjects("PictureBpay").ObjectFormat.EnableSuppress = True
                rpt.ReportDefinition.ReportObjects("BPayBillerCode1").ObjectFormat.EnableSuppress = True
                rpt.ReportDefinition.ReportObjects("BPayReferenceNumber1").ObjectFormat.EnableSuppress = True
            Catch ex As Exception
                ' If an object name is missing from the report, the error is shown and the objects
                ' after it stay visible, while those already hidden stay hidden.
                MsgBox(ex.Message, , "Adding BPay Logo")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' In envelope layout GroupHeaderSection1 is shown and GroupHeaderSection4 hidden; when
    ''' EnvelopLayout is False neither section is touched, so the report's designed state applies.
    ''' The family reference and EasyPay footers are always set from their flags, both ways.
    ''' </summary>
    Protected Overrides Sub SetLayout()
        If EnvelopLayout Then
            rpt.ReportDefinition.Sections("GroupHeaderSection1").SectionFormat.EnableSuppress = False
            rpt.ReportDefinition.Sections("GroupHeaderSection4").SectionFormat.EnableSuppress = True
        End If

        If ShowFamilyReference Then
            rpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.EnableSuppress = False
        Else
            rpt.ReportDefinition.Sections("GroupFooterSection7").SectionFormat.EnableSuppress = True
        End If

        If ShowEasyPay Then
            rpt.ReportDefinition.Sections("GroupFooterSection6").SectionFormat.EnableSuppress = False
        Else
            rpt.ReportDefinition.Sections("GroupFooterSection6").SectionFormat.EnableSuppress = True
        End If

    End Sub

    ''' <summary>
    ''' Loads centre details, passes the first centre row to LoadImage for the signature and logo,
    ''' and sets sections and formula fields from the signatory data in clsCentreDetails.
    ''' </summary>
    Protected Overrides Sub LoadData()
        '*** Need to reset ReportData here otherwise earlier CentreSummary is taken
        Dim strSQL As String = "SELECT        CentreDetails.Name, 'ABN: ' & CentreDetails.ABN AS CentreABN, CentreDetails.Street, Classifications.Name AS Suburb, Classifications.Text1 AS State, " &
                               " Classifications.Text2 AS PostCode, CentreDetails.Phone, CentreDetails.Fax, Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, " &
                               " 'Phone: ' & CentreDetails.Phone & '   Fax: ' & CentreDetails.Fax AS CentrePhoneFaxDetails, CentreDetails.TypeOfCentre, CentreDetails.CCBApprovalIDLDC, CentreDetails.CCBApprovalIDPS, " &
                               " iif(IsNull(CentreDetails.CCBApprovalIDBSC), NULL, ' BSC : ' & CentreDetails.CCBApprovalIDBSC) AS CCBApprovalIDBSC, " &
                               " iif(IsNull(CentreDetails.CCBApprovalIDASC), NULL, ' ASC : ' & CentreDetails.CCBApprovalIDASC) AS CCBApprovalIDASC, " &
                               " iif(IsNull(CentreDetails.CCBApprovalIDVAC), NULL, ' VAC : ' & CentreDetails.CCBApprovalIDVAC) AS CCBApprovalIDVAC, CentreDetails.CCBApprovalIDOCC, " &
                               " StatementMessage, BPayBillerCode" &
                               " FROM            (CentreDetails LEFT OUTER JOIN Classifications ON CentreDetails.SuburbGuid = Classifications.ClassificationsGuid)"
        ' Clearing first leaves only this query's rows in the table, whose IIf columns give the '
        ' BSC : ' style labels only when an approval ID is present, so a missing ID stays NULL
        ' instead of becoming a bare label.
        CType(ReportData, FamilyStatementSummary).dtCentreDetails.Clear()
        ' With constraints off, the fill is not checked against the dataset's keys and non-null
        ' rules.
        ReportData.EnforceConstraints = False
        Vars.gblDBConnector.FillDataTable(CType(ReportData, FamilyStatementSummary).dtCentreDetails, strSQL)

        Dim bSigPathExists As Boolean
        Dim bSigPositionExists As Boolean
        Dim sPosName As String = ""
        ' Without a centre row both flags stay False and sPosName stays empty, so both sections
        ' below are hidden and the title falls back to the default.
        If CType(ReportData, FamilyStatementSummary).dtCentreDetails.Rows.Count > 0 Then
            Me.LoadImage(CType(ReportData, FamilyStatementSummary).dtCentreDetails.Rows(0), "DigitalSignature", clsCentreDetails.SigPath)
            Me.LoadImage(CType(ReportData, FamilyStatementSummary).dtCentreDetails.Rows(0), "DigitalLogo", clsCentreDetails.StatementLogoPath)

            ' A signature path counts only when it is non-blank after trimming; it is cancelled
            ' further down if there is no position or name to print with it.
            If Trim(clsCentreDetails.SigPath) <> "" Then
                bSigPathExists = True
            Else
                bSigPathExists = False
            End If

            bSigPositionExists = False
            ' The title is the position, then ' : ' and the name. With only a position it is just
            ' the position, and with only a name it starts with ' : '. For example, position
            ' Manager and name N give 'Manager : N'.
            If Trim(clsCentreDetails.SignatoryPosition) <> "" Then
                sPosName = clsCentreDetails.SignatoryPosition
                bSigPositionExists = True
            End If
            If Trim(clsCentreDetails.SignatoryName) <> "" Then
                sPosName = sPosName & " : " & clsCentreDetails.SignatoryName
                bSigPositionExists = True
            End If

            ' A signature image with no title text to go with it is treated as absent.
            If bSigPositionExists = False Then
                bSigPathExists = False
            End If

        End If

        ' GroupFooterSection5 is hidden only when both the signature and BPay are absent, so it
        ' stays visible if either is to be shown.
        If Not bSigPathExists Then
            If ShowBPAY = False Then
                rpt.ReportDefinition.Sections("GroupFooterSection5").SectionFormat.EnableSuppress = True
            End If
        End If

        ' The signatory title section is hidden when neither a position nor a name was set.
        If Not bSigPositionExists Then rpt.ReportDefinition.Sections("GroupFooterSection3").SectionFormat.EnableSuppress = True

        If sPosName = "" Then
            sPosName = "Authorized Signature"
        End If

        ' The formula text is a single-quoted literal, so quotes inside are doubled: Director's
        ' becomes 'Director''s'.
        Me.rpt.DataDefinition.FormulaFields("SignatureTitle").Text = "'" & sPosName.Replace("'", "''") & "'"

        Me.rpt.DataDefinition.FormulaFields("FamilyStatement").Text = "'" & Me.FamilyStatementHeader & "'"
    End Sub

    ''' <summary>
    ''' For every child of the families in ReportSelection, sets the matching large row's
    ''' OpeningBalance, AbsenceTxt, Bond and class suffix. It then walks the sorted transactions to
    ''' build weekly summary rows with a running balance per child. ProcessEnrolmentID must already
    ''' have built the large table from the same transactions; children with no large row are read
    ''' but get nothing written.
    ''' </summary>
    Private Sub Add_OB_To_Dataset(ByVal table As DataTable, ByVal FromDate As Date)

        Dim largeTable As EVNEFEN.FamilyStatementSummary.dtFamilyStatementLargeDataTable
        ' The untyped table is assigned to the typed variable, so it must be a
        ' dtFamilyStatementLargeDataTable or the assignment fails at run time.
        largeTable = table
        Dim transTable As FamilyStatementSummary.dtFamilyStatementTransDataTable
        transTable = CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans

        ' This separate OleDb connection feeds the child reader and is closed and disposed in the
        ' Finally block, whether or not the build fails.
        Dim lConn As New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Dim lComm As New System.Data.OleDb.OleDbCommand
        Dim lSQLRdr As System.Data.OleDb.OleDbDataReader
        Dim lStrSQL As String
        Dim lOB As Decimal
        ' Inner joins to ReportSelection and Children limit the reader to children of selected
        ' families, and the left join keeps families that have no suburb classification.
        lStrSQL = " SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " &
                      " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, " &
                      " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " &
                      " Children.Surname & ' ' & Children.FirstName AS ChildsName, Children.ID AS CHILDID, Children.ChildrenGuid, Children.FamilyID, Children.YTDAbsences, Families.BPayReferenceNumber, Children.ChildrenGuid, Children.FamilyGuid " &
                      " FROM            (((Families LEFT OUTER JOIN " &
                      " Classifications ON Families.GuardiansSuburbID = Classifications.ID) INNER JOIN " &
                      " ReportSelection ON Families.ID = ReportSelection.SelectedID) INNER JOIN " &
                      " Children ON Children.FamilyID = Families.ID)" &
                      " Order By Families.GuardiansFirstName, Families.GuardiansSurname,Children.FirstName,Children.Surname"

        Dim dateOpening As DateTime

        ' For centres other than PreSchool, the count starts at the Monday of the CCMS start week.
        ' For PreSchool, Nothing gives DateTime.MinValue as the start.
        If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            dateOpening = GetMondayDateFromYW(clsCentreDetails.CCMSStartWeek)
        Else
            dateOpening = Nothing
        End If

        ' determined by CFS1296
        Dim svcCode As String
        Dim cId As Integer
        Dim childID As Integer
        Dim childrenGuid As Guid

        Try
            lComm.Connection = lConn
            lComm.CommandText = lStrSQL
            lConn.Open()

            lSQLRdr = lComm.ExecuteReader()

            svcCode = ""

            ' There is one reader row per child of each selected family, in guardian and then
            ' child name order.
            While lSQLRdr.Read()
                ' The value is taken up to the day before FromDate, so transactions inside the
                ' statement period are left for the weekly rows below to add.
                lOB = Calc_OB(lSQLRdr.Item("ChildID"), dateOpening, DateAdd(DateInterval.Day, -1, FromDate))
                childID = lSQLRdr.Item("ChildID")
                Guid.TryParse(lSQLRdr.Item("ChildrenGuid").ToString, childrenGuid)

                Dim rows As DataRow()
                ' Only the first large row for the child is updated; ProcessEnrolmentID adds one
                ' row per child.
                rows = largeTable.Select("ChildID =" & lSQLRdr.Item("ChildID"))
                If rows.Length > 0 Then
                    ' Need to take into account the number of absences
                    Dim dr As FamilyStatementSummary.dtFamilyStatementLargeRow = rows(0)
                    dr.AbsenceTxt = NumCheck(lSQLRdr.Item("YTDAbsences"))

                    dr.OpeningBalance = lOB
                    ' svcCode is reset for each child so that a previous child's class is not
                    ' carried over.
                    svcCode = ""
                    ' With ShowClass on, the child's first transaction with EntryType 2 or 15 and
                    ' a positive EntryID supplies an ID that is matched against Sessions.ID in
                    ' mSessionClass. A found classification Name is appended, so ChildsName X with
                    ' Name Y becomes 'X (Y)'.
                    If ShowClass Then

                        Dim sRows As DataRow()
                        sRows = transTable.Select("ChildID = " & childID & " and (EntryType = 2 or EntryType = 15) and EntryID > 0")
                        If Not sRows Is Nothing AndAlso sRows.Length() > 0 Then
                            cId = sRows(0)("EntryID")
                            Dim cRows() = mSessionClass.Select("ID = " & cId)
                            If Not cRows Is Nothing AndAlso cRows.Length() > 0 Then
                                svcCode = cRows(0)("Name")
                            End If
                        End If

                    End If

                    If svcCode <> "" Then
                        dr.ChildsName = String.Concat(dr.ChildsName, " (", svcCode, ")")
                    End If

                    Dim lBond As Decimal

                    lBond = CalcBond(childrenGuid)
                    dr.Bond = lBond

                    dr = Nothing
                End If
            End While

            Dim YearWeekNumber As String = ""


            '*** Build the Transactions
            Dim LastYearWeek As String = ""
            ' The value -1 marks that no child has been seen yet, so the first transaction always
            ' opens a row.
            Dim LastChildID As Integer = -1
            Dim LastSummarydr As DataRow = Nothing
            Dim OpeningFees As Integer = 0
            Dim RunningBalance As Decimal = 0
            Dim sid As Integer
            Dim Absences As Integer = 0

            ' Sorting by guardian, family, child name, child ID and then date keeps each child's
            ' transactions together and in date order, which the week grouping depends on. Because
            ' a change of child or week starts a new row, interleaved rows would split one week
            ' into several rows.
            transTable.DefaultView.Sort = "[GuardiansSurname],[GuardiansFirstName],[FamilyID],[ChildsName],[ChildID],[TransDate]"

            For Each drv As DataRowView In transTable.DefaultView()
                ' Each transaction is bucketed by its year-week key, and rows of the same child
                ' with the same key accumulate into one summary row.
                YearWeekNumber = clsYearWeekDates.getYearWeekNumber(drv.Item("TransDate"), 0)
                sid = drv.Item("ChildID")

                Dim Summarydr As EVNEFEN.FamilyStatementSummary.dtFamilyStatementSummaryRow
                ' A new row starts at the first transaction, at a new week or at a new child. The
                ' previous row is first closed with the running balance and absence count as they
                ' stand, so its Balance is the balance at the end of that week.
                If YearWeekNumber <> LastYearWeek OrElse LastChildID <> sid OrElse LastChildID = -1 Then
                    If Not LastSummarydr Is Nothing Then
                        LastSummarydr("Balance") = RunningBalance
                        LastSummarydr("Abs") = Absences
                        Absences = 0
                    End If

                    ' On a new child, the running balance restarts from that child's
                    ' OpeningBalance on the large row, and a non-zero value also gets an 'Opening'
                    ' row ahead of the first week. If reading that value fails, the error is
                    ' ignored and the child starts at zero.
                    If LastChildID <> sid OrElse LastChildID = -1 Then
                        RunningBalance = 0
                        Absences = 0
                        Dim largeRows As DataRow() = CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Select("ChildID = " & sid)
                        If largeRows.Length > 0 Then
                            Try
                                RunningBalance = Val(largeRows(0)("OpeningBalance"))
                                If RunningBalance <> 0 Then
                                    Summarydr = CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.NewRow()
                                    Summarydr.Balance = RunningBalance
                                    Summarydr.CCB = 0
                                    Summarydr.CHILDID = sid
                                    ' OpeningFees is never changed in this method, so this only
                                    ' sets Fees to zero.
                                    Summarydr.Fees = OpeningFees
                                    Summarydr.Hours = 0
                                    Summarydr.Paid = 0
                                    Summarydr.Receipt = ""
                                    Summarydr.Surcharges = 0
                                    Summarydr.Total = 0
                                    Summarydr.YearWeek = ""
                                    Summarydr.WeekEnding = "Opening"
                                    Summarydr.Item("Abs") = 0
                                    CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.Rows.Add(Summarydr)
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    ' The week row starts at zero; its Balance and Abs are written when the next
                    ' row starts or after the loop.
                    Summarydr = CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.NewRow()
                    Summarydr.Balance = 0
                    Summarydr.CCB = 0
                    Summarydr.CHILDID = sid
                    Summarydr.Fees = OpeningFees
                    Summarydr.Hours = 0
                    Summarydr.Paid = 0
                    Summarydr.Receipt = ""
                    Summarydr.Surcharges = 0
                    Summarydr.Total = 0
                    Summarydr.YearWeek = YearWeekNumber
                    ' WeekEnding is the Monday of the year-week plus six days, giving the Sunday,
                    ' turned to text with CStr in the current culture's short date format.
                    Summarydr.WeekEnding = CStr(GetMondayDateFromYW(YearWeekNumber).AddDays(6))
                    Summarydr.Item("Abs") = 0
                    CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.Rows.Add(Summarydr)
                Else
                    ' For the same child and the same week, the code keeps adding to the open row.
                    Summarydr = LastSummarydr
                End If
                LastSummarydr = Summarydr
                LastYearWeek = YearWeekNumber
                LastChildID = sid

                Dim dr As FamilyStatementSummary.dtFamilyStatementTransRow = drv.Row()
                Dim total As Decimal = 0
                ' The excursion cost is added to the amount when present; if either read throws,
                ' the transaction counts as zero.
                Try
                    If IsDBNull(drv.Row.Item("ExcursionCost")) Then
                        total = DecCheck(dr.Amount)
                    Else
                        total = DecCheck(dr.Amount) + DecCheck(dr.ExcursionCost)
                    End If

                Catch ex As Exception
                    total = 0
                End Try
                With dr
                    Select Case .EntryType
                        ' CCB-type entries add to CCB and lower both the balance and Total.
                        ' Example week with opening 100: Fees 50, CCB 20 and a Payment 30 give
                        ' Total 30 and Balance 100, because Total carries fees, surcharges and CCB
                        ' but not payments.
                        Case EntryTypes.CCB, EntryTypes.CCBSpecial, EntryTypes.CCBJet, EntryTypes.CCR
                            Summarydr.CCB = Summarydr.CCB + total
                            RunningBalance = RunningBalance - total
                            Summarydr.Total = Summarydr.Total - total
                        ' Fees and transport add hours, amount and balance. Each entry flagged
                        ' Absent, or with session type 'Hrs Absence' or 'Hrs Additional Absence',
                        ' adds one to the week's absence count.
                        Case EntryTypes.Fees, EntryTypes.Transport
                            Try
                                Summarydr.Hours = Summarydr.Hours + DecCheck(dr.Hours)
                            Catch ex As Exception
                                Summarydr.Hours = Summarydr.Hours + 0
                            End Try
                            Summarydr.Fees = Summarydr.Fees + total
                            RunningBalance = RunningBalance + total
                            Summarydr.Total = Summarydr.Total + total
                            If .Absent OrElse .SessionType = "Hrs Absence" OrElse .SessionType = "Hrs Additional Absence" Then
                                Absences += 1
                            End If
                        ' Payments raise Paid and lower the balance but leave Total unchanged.
                        Case EntryTypes.Payment
                            Summarydr.Paid = Summarydr.Paid + total
                            RunningBalance = RunningBalance - total

                            ' Retrieve the receipt
                            Try
                                ' This trims the Description on the transaction row itself, so the
                                ' trimmed text stays in dtFamilyStatementTrans.
                                .Description = Trim(.Description)

                                Dim rno As String = ""
                                ' The receipt number is looked up by the payment's EntryID and
                                ' kept only when positive; with several payments in one week the
                                ' last one wins. Lookup errors are ignored and leave Receipt as it
                                ' was.
                                rno = Vars.gblDBConnector.GetSQLValue("Select ReceiptNo from Receipt Where ID = " & .EntryID)
                                If Val(rno) > 0 Then
                                    Summarydr.Receipt = rno
                                End If

                            Catch ex As Exception

                            End Try

                        ' A payment refund takes back from Paid and raises the balance, without
                        ' changing Total.
                        Case EntryTypes.PaymentRefund
                            Summarydr.Paid = Summarydr.Paid - total
                            RunningBalance = RunningBalance + total
                        Case EntryTypes.Surcharge
                            Summarydr.Surcharges = Summarydr.Surcharges + total
                            RunningBalance = RunningBalance + total

                            Summarydr.Total = Summarydr.Total + total
                        ' A surcharge refund is counted in Paid rather than in Surcharges, and it
                        ' lowers both the balance and Total.
                        Case EntryTypes.SurchargeRefund
                            Summarydr.Paid = Summarydr.Paid + total
                            RunningBalance = RunningBalance - total

                            Summarydr.Total = Summarydr.Total - total
                    End Select
                    LastYearWeek = YearWeekNumber
                    LastChildID = sid
                End With

            Next
            ' Closes the last open row, which the loop itself only does when a later row starts.
            If Not LastSummarydr Is Nothing Then
                LastSummarydr("Balance") = RunningBalance
                LastSummarydr("Abs") = Absences
            End If
        Catch ex As Exception
            ' Any error stops the build with a message, and rows already added stay in the
            ' dataset.
            MsgBox("You Failed - Adding a new Row for OBs")
        Finally
            lConn.Close()
            lConn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Works like Add_OB_To_Dataset, but for one family. Email fields are copied onto the large
    ''' rows, only Amount counts (ExcursionCost is not added), and Transport entries add nothing.
    ''' Each child's Calc_OB value is also kept so that a family with no transactions still gets
    ''' Opening rows.
    ''' </summary>
    Protected Overrides Sub Add_OB_To_Dataset_By_FamilyID(ByVal table As DataTable, ByVal FromDate As Date, ByVal FamilyId As Long)

        Dim largeTable As EVNEFEN.FamilyStatementSummary.dtFamilyStatementLargeDataTable
        largeTable = table
        Dim transTable As FamilyStatementSummary.dtFamilyStatementTransDataTable
        transTable = CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans

        Dim lConn As New System.Data.OleDb.OleDbConnection(gblConnectionString)
        Dim lComm As New System.Data.OleDb.OleDbCommand
        Dim lSQLRdr As System.Data.OleDb.OleDbDataReader
        Dim lStrSQL As String
        Dim lOB As Decimal
        ' The Families.ID filter narrows the reader to one family, which must also be in
        ' ReportSelection because of the inner join.
        lStrSQL = " SELECT Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " &
                  " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, " &
                  " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " &
                  " Children.Surname & ' ' & Children.FirstName AS ChildsName, Children.ID AS CHILDID, Children.ChildrenGuid, Children.FamilyID, Children.YTDAbsences," &
                  " Families.BPayReferenceNumber, Families.Email, Families.Email2, Families.IncludeEmail1, Families.IncludeEmail2, Children.ChildrenGuid " &
                  " FROM            (((Families LEFT OUTER JOIN " &
                  " Classifications ON Families.GuardiansSuburbID = Classifications.ID) INNER JOIN " &
                  " ReportSelection ON Families.ID = ReportSelection.SelectedID) INNER JOIN " &
                  " Children ON Children.FamilyID = Families.ID)" &
                  " where Families.ID = " & FamilyId &
                  " Order By Families.GuardiansFirstName, Families.GuardiansSurname,Children.FirstName,Children.Surname"

        Dim dateOpening As DateTime

        If clsCentreDetails.CentreType <> TypeOfCentre.PreSchool Then
            dateOpening = GetMondayDateFromYW(clsCentreDetails.CCMSStartWeek)
        Else
            dateOpening = Nothing
        End If

        ' determined by CFS1296
        Dim svcCode As String
        Dim cId As Integer
        Dim childID As Integer
        Dim childrenGuid As Guid
        Dim bondAmount As Decimal
        ' Holds each child's ID and Calc_OB value in reader order, including children without a
        ' large row, for the no-transaction case at the end.
        Dim obList As New List(Of KeyValuePair(Of Integer, Decimal))

        Try
            lComm.Connection = lConn
            lComm.CommandText = lStrSQL
            lConn.Open()

            lSQLRdr = lComm.ExecuteReader()

            svcCode = ""
            bondAmount = 0

            While lSQLRdr.Read()
                lOB = Calc_OB(lSQLRdr.Item("ChildID"), dateOpening, DateAdd(DateInterval.Day, -1, FromDate))
                childID = lSQLRdr.Item("ChildID")
                Guid.TryParse(lSQLRdr.Item("ChildrenGuid").ToString, childrenGuid)
                obList.Add(New KeyValuePair(Of Integer, Decimal)(childID, lOB))

                Dim rows As DataRow()
                rows = largeTable.Select("ChildID =" & lSQLRdr.Item("ChildID"))
                If rows.Length > 0 Then
                    ' Need to take into account the number of absences
                    Dim dr As FamilyStatementSummary.dtFamilyStatementLargeRow = rows(0)

                    ' The email fields are copied here because ProcessEnrolmentID does not copy
                    ' them, and GetEmail reads Email from the first large row.
                    dr.Email = lSQLRdr.Item("Email").ToString
                    dr.Email2 = lSQLRdr.Item("Email2").ToString
                    dr.IncludeEmail1 = lSQLRdr.Item("IncludeEmail1").ToString
                    dr.IncludeEmail2 = lSQLRdr.Item("IncludeEmail2").ToString

                    dr.AbsenceTxt = NumCheck(lSQLRdr.Item("YTDAbsences"))

                    dr.OpeningBalance = lOB
                    svcCode = ""
                    If ShowClass Then

                        Dim sRows As DataRow()
                        sRows = transTable.Select("ChildID = " & childID & " and (EntryType = 2 or EntryType = 15) and EntryID > 0")
                        If Not sRows Is Nothing AndAlso sRows.Length() > 0 Then
                            cId = sRows(0)("EntryID")
                            Dim cRows() = mSessionClass.Select("ID = " & cId)
                            If Not cRows Is Nothing AndAlso cRows.Length() > 0 Then
                                svcCode = cRows(0)("Name")
                            End If
                        End If

                    End If

                    If svcCode <> "" Then
                        dr.ChildsName = String.Concat(dr.ChildsName, " (", svcCode, ")")
                    End If


                    bondAmount = CalcBond(childrenGuid)
                    dr.Bond = bondAmount

                    dr = Nothing
                End If
            End While

            Dim YearWeekNumber As String = ""


            '*** Build the Transactions
            Dim LastYearWeek As String = ""
            Dim LastChildID As Integer = -1
            Dim LastSummarydr As DataRow = Nothing
            Dim OpeningFees As Integer = 0
            Dim RunningBalance As Decimal = 0
            Dim sid As Integer
            Dim Absences As Integer = 0

            transTable.DefaultView.Sort = "[GuardiansSurname],[GuardiansFirstName],[FamilyID],[ChildsName],[ChildID],[TransDate]"
            ' chkOBval starts True and every pass of the loop sets it False, so it is still True
            ' after the loop only when there are no transactions.
            Dim chkOBval As Boolean = True
            For Each drv As DataRowView In transTable.DefaultView()

                chkOBval = False
                YearWeekNumber = clsYearWeekDates.getYearWeekNumber(drv.Item("TransDate"), 0)
                sid = drv.Item("ChildID")

                Dim Summarydr As EVNEFEN.FamilyStatementSummary.dtFamilyStatementSummaryRow
                If YearWeekNumber <> LastYearWeek OrElse LastChildID <> sid OrElse LastChildID = -1 Then
                    If Not LastSummarydr Is Nothing Then
                        LastSummarydr("Balance") = RunningBalance
                        LastSummarydr("Abs") = Absences
                        Absences = 0
                    End If

                    If LastChildID <> sid OrElse LastChildID = -1 Then
                        RunningBalance = 0
                        Absences = 0
                        Dim largeRows As DataRow() = CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Select("ChildID = " & sid)
                        If largeRows.Length > 0 Then
                            Try
                                RunningBalance = Val(largeRows(0)("OpeningBalance"))
                                If RunningBalance <> 0 Then
                                    Summarydr = CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.NewRow()
                                    Summarydr.Balance = RunningBalance
                                    Summarydr.CCB = 0
                                    Summarydr.CHILDID = sid
                                    Summarydr.Fees = OpeningFees
                                    Summarydr.Hours = 0
                                    Summarydr.Paid = 0
                                    Summarydr.Receipt = ""
                                    Summarydr.Surcharges = 0
                                    Summarydr.Total = 0
                                    Summarydr.YearWeek = ""
                                    Summarydr.WeekEnding = "Opening"
                                    Summarydr.Item("Abs") = 0
                                    CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.Rows.Add(Summarydr)
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                    End If

                    Summarydr = CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.NewRow()
                    Summarydr.Balance = 0
                    Summarydr.CCB = 0
                    Summarydr.CHILDID = sid
                    Summarydr.Fees = OpeningFees
                    Summarydr.Hours = 0
                    Summarydr.Paid = 0
                    Summarydr.Receipt = ""
                    Summarydr.Surcharges = 0
                    Summarydr.Total = 0
                    Summarydr.YearWeek = YearWeekNumber
                    Summarydr.WeekEnding = CStr(GetMondayDateFromYW(YearWeekNumber).AddDays(6))
                    Summarydr.Item("Abs") = 0
                    CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.Rows.Add(Summarydr)
                Else
                    Summarydr = LastSummarydr
                End If
                LastSummarydr = Summarydr
                LastYearWeek = YearWeekNumber
                LastChildID = sid

                Dim dr As FamilyStatementSummary.dtFamilyStatementTransRow = drv.Row()

                Dim total As Decimal = 0
                Dim totalHrs As Decimal = 0

                ' A null Amount or Hours counts as zero; the raw column is checked before the
                ' typed accessor is used.
                If IsDBNull(drv.Row.Item("Amount")) Then
                    total = 0
                Else
                    total = DecCheck(dr.Amount)
                End If

                If IsDBNull(drv.Row.Item("Hours")) Then
                    totalHrs = 0
                Else
                    totalHrs = DecCheck(dr.Hours)
                End If

                With dr
                    Select Case .EntryType
                        Case EntryTypes.CCB, EntryTypes.CCBSpecial, EntryTypes.CCBJet, EntryTypes.CCR
                            Summarydr.CCB = Summarydr.CCB + total
                            RunningBalance = RunningBalance - total
                            Summarydr.Total = Summarydr.Total - total
                        Case EntryTypes.Fees
                            Summarydr.Fees = Summarydr.Fees + total
                            Summarydr.Hours = Summarydr.Hours + totalHrs
                            RunningBalance = RunningBalance + total
                            Summarydr.Total = Summarydr.Total + total
                            If .Absent OrElse .SessionType = "Hrs Absence" OrElse .SessionType = "Hrs Additional Absence" Then
                                Absences = Absences + 1
                            End If

                        ' Transport entries match this case and add nothing to any column or to
                        ' the running balance.
                        Case EntryTypes.Transport
                        Case EntryTypes.Payment
                            Summarydr.Paid = Summarydr.Paid + total
                            RunningBalance = RunningBalance - total

                            ' Retrieve the receipt
                            Try
                                ' The receipt value is converted to Long; a non-numeric result
                                ' throws and is ignored, which leaves Receipt unchanged.
                                Dim rno As Long = 0
                                rno = Vars.gblDBConnector.GetSQLValue("Select ReceiptNo from Receipt Where ID = " & .EntryID)
                                If rno > 0 Then
                                    Summarydr.Receipt = rno
                                End If

                            Catch ex As Exception

                            End Try

                        Case EntryTypes.PaymentRefund
                            Summarydr.Paid = Summarydr.Paid - total
                            RunningBalance = RunningBalance + total
                        Case EntryTypes.Surcharge
                            Summarydr.Surcharges = Summarydr.Surcharges + total
                            RunningBalance = RunningBalance + total

                            Summarydr.Total = Summarydr.Total + total
                        Case EntryTypes.SurchargeRefund
                            Summarydr.Paid = Summarydr.Paid + total
                            RunningBalance = RunningBalance - total

                            Summarydr.Total = Summarydr.Total - total


                    End Select
                    LastYearWeek = YearWeekNumber
                    LastChildID = sid
                End With

            Next
            If Not LastSummarydr Is Nothing Then
                LastSummarydr("Balance") = RunningBalance
                LastSummarydr("Abs") = Absences

            End If

            ' no transactions but has Ob value
            If chkOBval Then
              ' Only non-zero values get an 'Opening' row, keyed by child ID like the rows built
              ' in the loop.
              For Each kv As KeyValuePair(Of Integer, Decimal) In obList
               If kv.Value <> 0 Then

                Dim drs As EVNEFEN.FamilyStatementSummary.dtFamilyStatementSummaryRow = CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.NewRow()
                drs.Balance = kv.Value
                drs.CCB = 0
                drs.CHILDID = kv.Key
                drs.Fees = OpeningFees
                drs.Hours = 0
                drs.Paid = 0
                drs.Receipt = ""
                drs.Surcharges = 0
                drs.Total = 0
                drs.YearWeek = ""
                drs.WeekEnding = "Opening"
                drs.Item("Abs") = 0

                CType(ReportData, FamilyStatementSummary).dtFamilyStatementSummary.Rows.Add(drs)
               End If
              Next
            End If
        Catch ex As Exception
            MsgBox("You Failed - Adding a new Row for OBs")
        Finally
            lConn.Close()
            lConn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the large table with one row per child. It walks the transactions in FamilyID,
    ''' ChildID order and adds a row whenever ChildID differs from the last one, copying family,
    ''' address and name fields from that child's first transaction.
    ''' </summary>
    Protected Overrides Sub ProcessEnrolmentID(ByVal table As DataTable)
        Dim transTable As FamilyStatementSummary.dtFamilyStatementTransDataTable
        transTable = table
        ' Sorting groups each child's rows together, so comparing with the last child ID is enough
        ' to skip repeats.
        transTable.DefaultView.Sort = "[FamilyID],[ChildID]"
        Dim LastSub As Integer = -1

        Dim largeTable As FamilyStatementSummary.dtFamilyStatementLargeDataTable
        largeTable = CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementLarge
        ' Clearing first keeps rows from an earlier family or run out of the new report.
        largeTable.Rows.Clear()
        For i As Integer = 0 To transTable.Rows.Count - 1
            Dim dr As FamilyStatementSummary.dtFamilyStatementTransRow = transTable.DefaultView(i).Row
            If dr("ChildID") <> LastSub Then

                Dim r As FamilyStatementSummary.dtFamilyStatementLargeRow = largeTable.NewRow
                ' A null Address2, Description or InvoiceTo becomes an empty string. Suburb, State
                ' and PostCode are always left blank here, and the address is carried in Address2.
                r.Address2 = IIf(Not dr.IsAddress2Null, dr.Address2, "")
                If dr.IsBPayReferenceNumberNull Then
                    r.BPayReferenceNumber = ""
                Else
                    r.BPayReferenceNumber = dr.BPayReferenceNumber
                End If
                r.CHILDID = dr.CHILDID
                r.ChildsName = dr.ChildsName
                r.Description = IIf(Not dr.IsDescriptionNull, dr.Description, "")
                r.FamilyID = dr.FamilyID
                r.GuardiansFirstName = dr.GuardiansFirstName
                r.GuardiansStreet = dr.GuardiansStreet
                r.GuardiansSurname = dr.GuardiansSurname
                r.GuardiansTitle = dr.GuardiansTitle
                r.ID = dr.ID
                r.InvoiceTo = IIf(Not dr.IsInvoiceToNull, dr.InvoiceTo, "")
                r.PostCode = ""
                r.State = ""
                r.Suburb = ""
                largeTable.Rows.Add(r)

                LastSub = r.CHILDID
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the adapter's large-table rows for the current report selection.
    ''' </summary>
    Protected Overrides Function GetSelectedID() As DataTable
        Return New dsReportsTableAdapters.dtFamilyStatementLargeTableAdapter().GetDataBySelectedID()
    End Function


    ''' <summary>
    ''' Fills transactions for every family in ReportSelection from FromDate to ToDate, then derives
    ''' the large table and the balances. The order matters because ProcessEnrolmentID reads the
    ''' transactions and Add_OB_To_Dataset reads both tables.
    ''' </summary>
    Protected Overrides Sub FillDataAllSelectedFamily()
        Dim lStrSQL As String

        ' Dates are written as #MM/dd/yyyy# literals with escaped slashes so the separator stays
        ' '/' in any culture, and BETWEEN includes both end dates. Rows with a non-empty ISCaseID
        ' are left out, as are rows whose EntryType and FeeGenerated joined as text read '20' and
        ' rows whose EntryType, a space and Amount read '15 0'.
        lStrSQL = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " &
                  " Families.PartnersFirstname, Families.PartnersSurname, " &
                  " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, IncludeEmail1, IncludeEmail2, " &
                  " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " &
                  " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " &
                  " Transactions.Hours, " &
                  " Transactions.Amount, " &
                  " Transactions.CCBAmount, " &
                  " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, " &
                  " Transactions.Description, Transactions.EnrolmentID, Transactions.Absent, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Families.BPayReferenceNumber, Transactions.SessionType, " &
                  " EntryType & FeeGenerated AS FeesPlusGenerated " &
                  " FROM            ((((Families LEFT OUTER JOIN" &
                  " Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN" &
                  " ReportSelection ON Families.ID = ReportSelection.SelectedID) INNER JOIN" &
                  " Children ON Children.FamilyID = Families.ID) INNER JOIN" &
                  " Transactions ON Children.ID = Transactions.ChildID)" &
                  " WHERE       ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) and (EntryType & FeeGenerated <> '20')  " &
                  " AND ((EntryType & ' ' & Amount <> '15 0' )) " &
                  " ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName,  Transactions.TransDate "

        If clsCentreDetails.CentreType = TypeOfCentre.PreSchool Then
            lStrSQL = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " &
                      " Families.PartnersFirstname, Families.PartnersSurname, " &
                      " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo, Families.BPayReferenceNumber, Families.Email, Families.Email2, IncludeEmail1, IncludeEmail2, " &
                      " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " &
                      " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " &
                      " Transactions.Hours, " &
                      " Transactions.Amount, " &
                      " Transactions.CCBAmount, " &
                      " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, " &
                      " Transactions.Description, Transactions.EnrolmentID, Transactions.Absent, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Families.BPayReferenceNumber, Transactions.SessionType, " &
                      " EntryType & FeeGenerated AS FeesPlusGenerated " &
                      " FROM            ((((Families LEFT OUTER JOIN" &
                      " Classifications ON Families.GuardiansSuburbGuid = Classifications.ClassificationsGuid) INNER JOIN" &
                      " ReportSelection ON Families.ID = ReportSelection.SelectedID) INNER JOIN" &
                      " Children ON Children.FamilyID = Families.ID) INNER JOIN" &
                      " Transactions ON Children.ID = Transactions.ChildID)" &
                      " WHERE       ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) and (EntryType & FeeGenerated <> '20')  " &
                      " AND ((EntryType & ' ' & Amount <> '15 0' )) " &
                      " ORDER BY Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname, Children.Surname & ' ' & Children.FirstName,  Transactions.TransDate "
        End If

        ' Clearing before the fill stops transactions from an earlier run mixing in.
        CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans.Clear()
        Vars.gblDBConnector.FillDataTable(CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans, lStrSQL)

        ProcessEnrolmentID(CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans)

        Add_OB_To_Dataset(CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementLarge, FromDate)

    End Sub
    ''' <summary>
    ''' Runs the same pipeline for a single family, then refreshes the report. The query has no
    ''' ORDER BY because ProcessEnrolmentID and Add_OB_To_Dataset_By_FamilyID sort the view
    ''' themselves, and the suburb is joined by GuardiansSuburbID rather than by Guid.
    ''' </summary>
    Protected Overrides Sub FillDataByFamilyID(ByVal familyId As Integer)
        Dim lStrSQL As String

        lStrSQL = "SELECT        Families.ID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname, Families.GuardiansStreet, " &
                    " Families.PartnersFirstname, Families.PartnersSurname, " &
                    " Families.GuardiansTitle & ' ' & Families.GuardiansFirstName & ' ' & Families.GuardiansSurname AS InvoiceTo," &
                  " Families.BPayReferenceNumber, Families.Email, Families.Email2, Families.IncludeEmail1, Families.IncludeEmail2, " &
                  " Classifications.Name & ' ' & Classifications.Text1 & ' ' & Classifications.Text2 AS Address2, Classifications.Name as Suburb, Classifications.Text1 as State, Classifications.Text2  as PostCode, " &
                  " Transactions.SessionName, Children.Surname & ' ' & Children.FirstName AS ChildsName, Transactions.YearWeek, Transactions.TransDate, " &
                  " Transactions.Hours, " &
                  " Transactions.Amount, " &
                  " Transactions.CCBAmount, " &
                  " Transactions.Surcharge, Children.ID AS CHILDID, Children.FamilyID, Transactions.EntryType, Transactions.EntryID, " &
                  " Transactions.Description, Transactions.EnrolmentID, Transactions.Absent, Children.YTDAbsences AS YTD, Transactions.ExcursionCost, Families.BPayReferenceNumber, Transactions.SessionType" &
                  " FROM            ((((Families LEFT OUTER JOIN" &
            " Classifications ON Families.GuardiansSuburbID = Classifications.ID) INNER JOIN" &
            " ReportSelection ON Families.ID = ReportSelection.SelectedID) INNER JOIN" &
            " Children ON Children.FamilyID = Families.ID) INNER JOIN" &
            " Transactions ON Children.ID = Transactions.ChildID)" &
            " WHERE   (Families.ID = " & familyId & ") AND " &
            "    ((Transactions.ISCaseID is NULL or Transactions.ISCaseID = '') and Transactions.TransDate BETWEEN #" & FromDate.ToString("MM\/dd\/yyyy") & "# AND #" & ToDate.ToString("MM\/dd\/yyyy") & "#) and (EntryType & FeeGenerated <> '20')  " &
        " AND ((EntryType & ' ' & Amount <> '15 0' )) "

        CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans.Clear()
        Vars.gblDBConnector.FillDataTable(CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans, lStrSQL)

        ProcessEnrolmentID(CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementTrans)

        Add_OB_To_Dataset_By_FamilyID(CType(Me.ReportData, FamilyStatementSummary).dtFamilyStatementLarge, FromDate, familyId)
        rpt.Refresh()
    End Sub
    ''' <summary>
    ''' Fills the transaction table through the generated adapter for one family and the FromDate to
    ''' ToDate range, without rebuilding the large or summary tables.
    ''' </summary>
    Protected Overrides Sub FillFamilyDetails(ByVal familyid As Integer)
        Dim da As New FamilyStatementSummaryTableAdapters.dtFamilyStatementTransTableAdapter
        da.FillByFamilyID(CType(ReportData.Tables("dtFamilyStatementTrans"), FamilyStatementSummary.dtFamilyStatementTransDataTable), familyid, FromDate, ToDate)
    End Sub
    ''' <summary>
    ''' True when ProcessEnrolmentID produced at least one child row; the getters below read row 0
    ''' and so need this to be True.
    ''' </summary>
    Protected Overrides Function HasRecord() As Boolean
        Return CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Rows.Count > 0
    End Function

    ''' <summary>
    ''' Builds Surname_FirstName.pdf from the guardian fields on the first child row.
    ''' </summary>
    Protected Overrides Function GetFileName() As String
        Return CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Rows(0).Item("GuardiansSurname") & "_" & CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Rows(0).Item("GuardiansFirstName") & ".pdf"
    End Function
    ''' <summary>
    ''' Returns the first row's Email as text, where a database null becomes an empty string.
    ''' </summary>
    Protected Overrides Function GetEmail() As String
        Return CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Rows(0).Item("Email").ToString
    End Function
    ''' <summary>
    ''' Gives the first name and then the surname of the guardian on the first child row.
    ''' </summary>
    Protected Overrides Function GetGuardiansName() As String
        Return CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Rows(0).Item("GuardiansFirstName") & " " & CType(ReportData, FamilyStatementSummary).dtFamilyStatementLarge.Rows(0).Item("GuardiansSurname")
    End Function
End Class
