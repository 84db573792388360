' Builds statement rows in ReportData.dtTransactionDetails for a range of year-week strings, one
' family and one child at a time. For each family it reads the guardian name, address and BPay
' reference, then for each visible child the absence count, an optional bond figure, an opening
' balance and the in-range transactions in date order. Each transaction moves a per-child running
' balance and a family-wide balance, and AddRowInfo appends a row that repeats the guardian and
' child header values. Progress is reported once per family through an optional callback.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Data

Public Class CCSStatementMaker
  Inherits CCSFamilyStatementBase

  ''' <summary>
  ''' Appends one flattened statement row, so every row carries its own family and child header
  ''' values. Balance is the child's running balance and FamilyBalance is the family total so far.
  ''' </summary>
  Private Sub AddRowInfo(
          transDate As Date, Description As String, WasAbsent As String, Hours As Decimal, Fees As Decimal, FeeRelief As Decimal,
          Payments As Decimal, Balance As Decimal, InvoiceTo As String, GuardiansAddress1 As String,
          GuardiansAddress2 As String, ChildsBond As String, ChildsAbsences As String, ChildsName As String, GuardiansBpay As String,
          FamilyBalance As Decimal
      )
    Dim drAdd As DataRow = ReportData.dtTransactionDetails.NewRow
    ' The row joins the table before its columns are set, so a failing assignment below leaves a
    ' part-filled row in the table.
    ReportData.dtTransactionDetails.Rows.Add(drAdd)
    drAdd("TransDate") = transDate.ToShortDateString
    ' Mid from position 1 with length 50 keeps at most 50 characters, so a 60-character
    ' description keeps only its first 50.
    drAdd("Description") = Mid(Description, 1, 50)
    drAdd("Absent") = WasAbsent
    drAdd("Hours") = Hours
    drAdd("Fees") = Fees
    drAdd("Payments") = Payments
    drAdd("FeeRelief") = FeeRelief
    drAdd("Balance") = Balance
    drAdd("FamilyBalance") = FamilyBalance
    drAdd("InvoiceTo") = InvoiceTo
    drAdd("GuardiansAddress1") = GuardiansAddress1
    drAdd("GuardiansAddress2") = GuardiansAddress2
    drAdd("ChildsBond") = ChildsBond
    drAdd("ChildsAbsences") = ChildsAbsences
    drAdd("ChildsName") = ChildsName
    drAdd("BPayReferenceNumber") = GuardiansBpay
  End Sub

  ''' <summary>
  ''' FamilyIds keys are the family GUIDs queried below; the values are used only in the progress
  ''' message.
  ''' </summary>
  Public Overrides Sub GetFamilyDataReport(FamilyIds As Dictionary(Of Guid, String), startWeek As String, endWeek As String, Optional ByVal progressUpdate As Action(Of String, Integer) = Nothing)
    Dim ReportRows As New List(Of DataSet)
    Const FirstName As String = "FirstName"
    Const LastName As String = "LastName"
    Try
      Dim GuardiansName As String = ""
      Dim GuardiansStreet As String = ""
      Dim GuardiansSuburb As String = ""
      Dim GuardiansBpay As String = ""
      Dim dtFamilyDetails As New dsReports.dtCCSFamilyDetailStatementDataTable
      Dim drFamilyDetails As dsReports.dtCCSFamilyDetailStatementRow
      Dim TransDate As Date
      Dim Description As String
      Dim TimeInInfo As String
      Dim TimeOutInfo As String
      Dim WasAbsent As String = ""
      Dim startDate As Date = GetMondayDateFromYW(startWeek)
      ' The range runs from the Monday of startWeek to six days after the Monday of endWeek; if
      ' that Monday is the 3rd, endDate is the 9th.
      Dim endDate As Date = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(endWeek))
      Dim Hours As Decimal
      Dim Fees As Decimal
      Dim FeeRelief As Decimal
      Dim Payments As Decimal
      Dim FilterString As String = String.Join("','", FamilyIds.Select(Function(x) x.ToString).ToList)
      Dim ChildsBond As Decimal = 0
      Dim FirstChildBondDisplay As String = ""
      Dim ChildsAbsences As Integer = 0
      Dim FirstChildAbsencesDisplay As String = ""
      Dim FamilyBalance As Decimal = 0
      Dim BalForward As Decimal = 0
      Dim RunningBalance As Decimal = 0
      Dim PriorWeek As Date
      Dim DayOfWeek As String = ""
      Dim ChildsName As String
      Dim CurrentFamily As String

      Dim SQLFamily As String = ""
      ' LoadCount starts at 1 for the first family and is passed to progressUpdate, which is
      ' skipped when Nothing.
      Dim LoadCount = 0
      For Each rowFamily In FamilyIds
        Dim dr As DataRow
        Dim CurrentFamilyId As Guid = rowFamily.Key
        LoadCount += 1
        progressUpdate?.Invoke($"Generating report for {rowFamily.Value}", LoadCount)

        ' The right join keeps the family even without a matching suburb classification; Suburb,
        ' State and PostCode then come back null and format as empty text.
        SQLFamily = " SELECT Families.FamilyGUID, Families.GuardiansTitle, Families.GuardiansFirstName, Families.GuardiansSurname,  " _
            & "Families.GuardiansStreet, Families.GuardiansSuburbGuid, Classifications.Name as Suburb, Classifications.Text1 as State, " _
            & "Classifications.Text2 as PostCode,  Families.BPayReferenceNumber  " _
            & "FROM Classifications Right JOIN Families On Classifications.ClassificationsGUID = Families.GuardiansSuburbGuid  " _
            & "WHERE Families.FamilyGuid = '" & CurrentFamilyId.ToString & "' "

        ' Rows(0) requires the family to exist; an unknown id raises an error that ends the whole
        ' report.
        dr = gblDBConnector.GetDataTable(SQLFamily).Rows(0)
        ' Formatting with "{0}" turns database nulls into empty strings instead of failing a
        ' string conversion.
        GuardiansName = String.Format("{0}", dr("GuardiansSurname")) & " " _
            & String.Format("{0}", dr("GuardiansFirstName"))
        GuardiansStreet = String.Format("{0}", dr("GuardiansStreet"))
        GuardiansSuburb = String.Format("{0}", dr("Suburb")) & "  " _
            & String.Format("{0}", dr("State")) & "  " _
            & String.Format("{0}", dr("PostCode"))
        GuardiansBpay = String.Format("{0}", dr("BPayReferenceNumber"))

        ' Reset per family only, so the balance builds up across all of that family's children.
        FamilyBalance = 0
        ' The string comparison is true for any non-empty prefix, which is then joined to the
        ' reference with a space.
        If String.Format("{0}", ReportData.dtCentreDetails.Rows(0)("BPayCustomerPrefix")) > "" Then
          GuardiansBpay = String.Format("{0}", ReportData.dtCentreDetails.Rows(0)("BPayCustomerPrefix")) & " " & GuardiansBpay
        End If

        SQLFamily = " SELECT distinct Children.ChildrenGUID, Children.Surname, Children.FirstName, Children.Visible, Children.FamilyGuid  " _
            & "From Children  " _
          & " WHERE Children.Visible = -1 And  FamilyGuid = '" & CurrentFamilyId.ToString & "'"
        Dim dtRows = gblDBConnector.GetDataTable(SQLFamily)
        For Each dr In dtRows.Rows
          Dim ChildsID = dr("ChildrenGUID")
          ChildsName = dr("Surname") & " " & dr("FirstName")
          ' The absence count comes from the child's enrolment that is not marked inactive and is
          ' shown on every row for this child.
          ChildsAbsences = NumCheck(gblDBConnector.GetSQLValue("Select AbsenceCount From CCSEnrolments Where ChildGuid = '" & ChildsID & "' and IsInactiveInKm  = False "))
          FirstChildAbsencesDisplay = "YTD Absences :" & ChildsAbsences

          ' Balances restart for each child, so the Balance column shows only that child's own
          ' history.
          ChildsBond = 0
          BalForward = 0
          RunningBalance = 0
          ' When ShowBond is off, the bond text is not updated for this child.
          If ShowBond Then
            ChildsBond = CalcBond(Guid.Parse(ChildsID))
            FirstChildBondDisplay = "Bond Held :" & ChildsBond.ToString("C2")
          End If

          ' Fee entries are included only when FeeGenerated is -1; every other entry type is
          ' included. Dates are written as #MM/dd/yyyy# in the invariant culture, so the query
          ' text does not depend on the local date format. Between includes both end dates.
          SQLFamily = " Select * from AccountTransactions Where  " _
              & "(EntryType <> " & EntryTypes.Fees & " " _
              & "Or (FeeGenerated=-1 And EntryType= " & EntryTypes.Fees & ") )  " _
              & " And  TransDate between #" & startDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# And #" & endDate.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# " _
              & "And  ChildGUID  = '" & ChildsID & "'" _
              & " Order By TransDate "
          Dim dtTransactions = gblDBConnector.GetDataTable(SQLFamily)
          ' The opening balance is taken as at the day before the start week's Monday; a Monday of
          ' the 10th gives a balance as at the 9th.
          PriorWeek = CDate(clsYearWeekDates.GetMondayDateFromYW(startWeek).ToShortDateString)
          BalForward = Calc_OB_CCS(Guid.Parse(ChildsID), PriorWeek.AddDays(-1))
          ' A child with no transactions and a zero opening balance gets no rows at all, not even
          ' an opening balance row.
          If dtTransactions.Rows.Count > 0 OrElse BalForward <> 0 Then ' can ignore child if no transactions and opening balance = 0
            DayOfWeek = DateAdd(DateInterval.Day, 6, clsYearWeekDates.GetMondayDateFromYW(startWeek)).ToShortDateString
            RunningBalance += BalForward
            FamilyBalance += BalForward
            ' The opening row is dated startDate, has zero amounts and shows the brought-forward
            ' figure as its balance.
            AddRowInfo(startDate, "Opening Balance", "", 0, 0, 0, 0, BalForward,
                       GuardiansName, GuardiansStreet, GuardiansSuburb, FirstChildBondDisplay,
                       FirstChildAbsencesDisplay, ChildsName, GuardiansBpay, FamilyBalance)
            Dim CCSHours As Decimal = 0
            For Each drWeekDetail In dtTransactions.Rows
              ' Amounts and texts are reset for every transaction so a value from the previous row
              ' cannot carry into an entry type that does not set it.
              TransDate = DateCheck(drWeekDetail("TransDate"))
              Description = ""
              Fees = 0
              CCSHours = 0
              Payments = 0
              FeeRelief = 0
              WasAbsent = ""
              TimeInInfo = ""
              TimeOutInfo = ""

              ' An entry type matching none of the cases still produces a row, with an empty
              ' description and zero amounts but the current balances.
              Select Case NumCheck(drWeekDetail("EntryType"))
                Case EntryTypes.Fees
                  ' A fee with an excursion gets an extra excursion row before its own row, adding
                  ' the excursion cost to both balances. TryParse leaves 0 when the value does not
                  ' parse.
                  If Not String.IsNullOrEmpty(drWeekDetail("ExcursionGuid").ToString) Then
                    Dim CurExcursionDesc = "(Excursion) " & GetData("Name", "Classifications", "ClassificationsGuid = '" & drWeekDetail("ExcursionGuid").ToString & "'")
                    Dim CurExCost As Decimal = 0
                    Decimal.TryParse(drWeekDetail("ExcursionCost").ToString, CurExCost)
                    RunningBalance += CurExCost
                    FamilyBalance += CurExCost
                    AddRowInfo(TransDate, CurExcursionDesc, WasAbsent, 0, CurExCost, FeeRelief, Payments, RunningBalance, GuardiansName, GuardiansStreet, GuardiansSuburb, FirstChildBondDisplay, FirstChildAbsencesDisplay, ChildsName, GuardiansBpay, FamilyBalance)
                  End If
                  ' A third-party amount lowers both balances and appears in the Payments column
                  ' of its own extra row.
                  If Not String.IsNullOrEmpty(drWeekDetail("ThirdPartyGUID").ToString) Then
                    Dim currTPDesc = "(Third Party Payment)" & GetData("Name", "Classifications", "ClassificationsGuid = '" & drWeekDetail("ThirdPartyGUID").ToString & "'")
                    Dim currTPCost As Decimal = 0
                    Decimal.TryParse(drWeekDetail("ThirdPartyAmount").ToString, currTPCost)
                    RunningBalance -= currTPCost
                    FamilyBalance -= currTPCost
                    AddRowInfo(TransDate, currTPDesc, WasAbsent, 0, 0, FeeRelief, currTPCost, RunningBalance, GuardiansName, GuardiansStreet, GuardiansSuburb, FirstChildBondDisplay, FirstChildAbsencesDisplay, ChildsName, GuardiansBpay, FamilyBalance)
                  End If

                  ' A time is shown only when DateCheck returns a date later than MinValue. "H:mm"
                  ' is 24-hour time, such as 7:05 or 17:30.
                  If DateCheck(drWeekDetail("SignedTimeIn")) > Date.MinValue Then
                    TimeInInfo = Format(DateCheck(drWeekDetail("SignedTimeIn")), "H:mm")
                  End If
                  If DateCheck(drWeekDetail("SignedTimeOut")) > Date.MinValue Then
                    TimeOutInfo = Format(DateCheck(drWeekDetail("SignedTimeOut")), "H:mm")
                  End If
                  ' If either time is present, both are appended, with an empty side for the
                  ' missing one, for example "Care (7:05 - )".
                  If TimeInInfo > "" Or TimeOutInfo > "" Then
                    Description = drWeekDetail("Description").ToString() & " (" & TimeInInfo & " - " & TimeOutInfo & ")"
                  Else
                    Description = drWeekDetail("Description").ToString()
                  End If

                  Decimal.TryParse(drWeekDetail("SessionHours").ToString, CCSHours)
                  Decimal.TryParse(drWeekDetail("Amount").ToString, Fees)
                  RunningBalance += Fees
                  FamilyBalance += Fees
                  ' The absence marker is "(A)" or a single space.
                  WasAbsent = IIf(BoolCheck(drWeekDetail("Absent")), "(A)", " ")
                Case EntryTypes.Surcharge
                  Description = drWeekDetail("Description").ToString()
                  Decimal.TryParse(drWeekDetail("Amount").ToString, Fees)
                  RunningBalance += Fees
                  FamilyBalance += Fees
                ' Fee relief is indented by three spaces in the description and lowers both
                ' balances.
                Case EntryTypes.CCB
                  Description = "   " & drWeekDetail("Description").ToString()
                  Decimal.TryParse(drWeekDetail("Amount").ToString, FeeRelief)
                  RunningBalance -= FeeRelief
                  FamilyBalance -= FeeRelief
                ' Payments lower the balance, payment refunds raise it, and surcharge refunds
                ' lower it, all shown in the Payments column. For example, a balance of 100 drops
                ' to 60 after a payment of 40 and returns to 100 after a refund of 40.
                Case EntryTypes.Payment
                  Decimal.TryParse(drWeekDetail("Amount").ToString, Payments)
                  RunningBalance -= Payments
                  FamilyBalance -= Payments
                  Description = drWeekDetail("Description").ToString()
                Case EntryTypes.PaymentRefund
                  Description = drWeekDetail("Description").ToString()
                  Decimal.TryParse(drWeekDetail("Amount").ToString, Payments)
                  RunningBalance += Payments
                  FamilyBalance += Payments
                Case EntryTypes.SurchargeRefund
                  Description = drWeekDetail("Description").ToString()
                  Decimal.TryParse(drWeekDetail("Amount").ToString, Payments)
                  RunningBalance -= Payments
                  FamilyBalance -= Payments
                Case Else
              End Select
              ' This main row is written for every transaction, after any excursion or third-party
              ' row added above.
              AddRowInfo(TransDate, Description, WasAbsent, CCSHours, Fees, FeeRelief, Payments, RunningBalance,
                         GuardiansName, GuardiansStreet, GuardiansSuburb, FirstChildBondDisplay,
                         FirstChildAbsencesDisplay, ChildsName, GuardiansBpay, FamilyBalance)
            Next

          End If
        Next
      Next
    Catch ex As Exception
      ' Any failure ends the whole report, and rows already added stay in the table.
      Throw ex
    End Try
  End Sub

End Class
