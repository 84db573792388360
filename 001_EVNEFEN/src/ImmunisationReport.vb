Imports Janus.Windows.GridEX
Imports KM.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports KindyManager.Reports
Imports System.IO
Imports System.IO.Compression
Imports System.Net.Mail
Imports System.Security.AccessControl

''' <summary>
''' Builds an immunisation grid for a week's classes or for one child, then either previews it or
''' exports it to PDF and emails it. The caller sets the email properties and then calls
''' PrintImmReport. That method reads the visible immunisation classifications to get the disease
''' rows and age-group columns, loads the children, and fills one row per child and disease with
''' Yes, N/A, No, X or blank. The rows are copied by position into the typed report table's Age1 to
''' Age12 columns, can be filtered down to rows needing a reminder, and are bound to the Crystal
''' report. The three private functions supply the month counts used for the displayed ages and for
''' the overdue comparisons.
''' </summary>
Public Class ImmunisationReport
    ''' <summary>
    ''' Backing value for SW only; PrintImmReport takes its week from the SelectedWeekNumber
    ''' parameter instead of reading this field.
    ''' </summary>
    Dim SelectedWeek As String
    Dim ListOfClasses As ListBox
    ''' <summary>
    ''' First recipient, used on every non-preview run and written to ImmunisationLog, so the caller
    ''' sets it through Email1 before calling PrintImmReport.
    ''' </summary>
    Private EmailAddess1 As String = ""
    ''' <summary>
    ''' Second recipient, emailed only when it is non-blank and Include2ndEmailAddress is True, but
    ''' logged in every case.
    ''' </summary>
    Private EmailAddess2 As String = ""
    ''' <summary>
    ''' Subject and message are sent with single quotes removed, but logged with quotes doubled so
    ''' they fit inside SQL string literals.
    ''' </summary>
    Private EmailSubject As String = ""
    Private EmailMessage As String = ""
    ''' <summary>
    ''' Gate for the second email; it defaults to False, so the partner is skipped unless the caller
    ''' sets ChkInclude2ndEmailAddress.
    ''' </summary>
    Private Include2ndEmailAddress As Boolean

    '  Declaraction for ProgressBar
    Public Event GiveProgress(ByVal UpToStage As Single, ByVal pbMessage As String)

    Public Property SW() As String
        Get
            Return SelectedWeek
        End Get
        Set(ByVal value As String)
            SelectedWeek = value
        End Set
    End Property
    ''' <summary>
    ''' The email settings are write-only; they are read only inside the non-preview branch of
    ''' PrintImmReport.
    ''' </summary>
    Public WriteOnly Property Email1() As String
        Set(ByVal value As String)
            EmailAddess1 = value
        End Set
    End Property

    Public WriteOnly Property Email2() As String
        Set(ByVal value As String)
            EmailAddess2 = value
        End Set
    End Property

    Public WriteOnly Property EmailSub() As String
        Set(ByVal value As String)
            EmailSubject = value
        End Set
    End Property

    Public WriteOnly Property EmailMess() As String
        Set(ByVal value As String)
            EmailMessage = value
        End Set
    End Property

    Public WriteOnly Property ChkInclude2ndEmailAddress() As Boolean
        Set(ByVal value As Boolean)
            Include2ndEmailAddress = value
        End Set
    End Property

    ''' <summary>
    ''' sqlClasses is pasted into an IN (...) list and must match
    ''' Classifications.ClassificationsGuid or Classifications.ID, depending on the week branch
    ''' taken. PrintRange "All" selects children by class and week; any other value loads only
    ''' ChildGuidtoPrint. ReportDestination "Preview" opens the viewer, and any other value exports
    ''' a PDF and emails it.
    ''' </summary>
    Public Sub PrintImmReport(ByVal sqlClasses As String, PrintRange As String, ChildGuidtoPrint As String, SelectedWeekNumber As String, _
                              ByVal UseReminderFormat As Boolean, Optional ReportDestination As String = "Preview")

        ' Visible immunisation classifications, one row per scheduled disease and age-group pair;
        ' it later serves as the lookup for whether a cell applies at all.
        Dim ClassesOfInterest As New DataTable
        Dim Diseases As New ArrayList
        Dim AgeGroups As New ArrayList
        ' Working table with one row per child per disease, plus one text column per age group
        ' named by the age-group label itself.
        Dim ReportRows As New DataTable
        Dim ChildrenDetails As New DataTable
        Dim AllImmunisations As New DataTable

        '***********   PDF    *********************************
        Dim FileName As String = ""
        ' The export options are created and used only in the non-preview branch.
        Dim DiskOpts As DiskFileDestinationOptions
        Dim PdfOpts As PdfRtfWordFormatOptions
        '***************************************************

        Dim i As Integer
        Dim RSql As String

        ' Progress stages run 1 (gathering), 2 (processing), then 4 for preview, or 3 and then 4
        ' after a successful first email; DoEvents lets the form repaint between stages.
        RaiseEvent GiveProgress(1, "Gathering Data")
        My.Application.DoEvents()

        ' Next we obtain a list of Classes used in Kindymanager
        ' These will be listed in the top line of the final report
        gblDBConnector.FillDataTable(ClassesOfInterest, "SELECT Name as Disease, Text1 as AgeGroup FROM Classifications WHERE TypeID = " & TypeOfClassification.ImmunisationType & " and Visible = -1 ORDER BY Code")

        ' Load up the Diseases and Age groups into Arraylists
        For Each r As DataRow In ClassesOfInterest.Rows
            ' Contains keeps first occurrences only, so the ORDER BY Code fixes the disease order
            ' and the left-to-right order of the age columns.
            If Not Diseases.Contains(r.Item("Disease")) Then Diseases.Add(r.Item("Disease"))
            If Not AgeGroups.Contains(r.Item("AgeGroup")) Then AgeGroups.Add(r.Item("AgeGroup"))
        Next

        ' Create new datatable to hold the class, infant / Child and the diseases
        ReportRows.Columns.Add("ClassName", GetType(String))
        ReportRows.Columns.Add("ChildName", GetType(String))
        ReportRows.Columns.Add("FamilyName", GetType(String))
        ReportRows.Columns.Add("ChildGuid", GetType(String))
        ReportRows.Columns.Add("Disease", GetType(String))
        ReportRows.Columns.Add("DisplayNoOfMonths", GetType(String))
        ReportRows.Columns.Add("CalculatedNoOfMonths", GetType(Integer))
        ReportRows.Columns.Add("NeedsToBeReminded", GetType(String))
        ReportRows.Columns.Add("ImmNotes", GetType(String))
        i = 0
        For Each fld As String In AgeGroups
            ' Each distinct label becomes a column name, and later code indexes rows by the same
            ' label, so Child_Immunisations' ImmAge must equal it exactly for a status to land in
            ' the column.
            ReportRows.Columns.Add(AgeGroups(i), GetType(String))
            i += 1
        Next

        ' The check runs before any child query, because an empty sqlClasses would leave "IN ()"
        ' in the SQL.
        If Trim(sqlClasses) = "" And PrintRange = "All" Then
            MsgBox("No Classes Selected", MsgBoxStyle.Exclamation, "Missing Something ?")
            Exit Sub
        End If

        If PrintRange = "All" Then
            ' The week is compared as text, so a value such as "1901" takes the
            ' AccountTransactions/Sessions query joined by GUID, while lower values take the
            ' BookingDetails query joined by ID; both return ClassName.
            If SelectedWeekNumber > "1826" Then
                'This message applies to KindyManager V1.8.2-6
                RSql = " SELECT DISTINCT [Surname]+' '+[Firstname] AS ChildName, Children.ChildrenGuid, Children.DOB, " & _
                 " Children.Visible, Children.ImmNotes, " & _
                 " AccountTransactions.YearWeek, " & _
                 " Classifications.Name AS ClassName, Classifications.TypeID  " & _
                 " FROM ((AccountTransactions INNER JOIN Sessions ON AccountTransactions.EntryGuid = Sessions.SessionsGuid) INNER JOIN Classifications ON Sessions.ClassGuid = Classifications.ClassificationsGuid) INNER JOIN Children ON AccountTransactions.ChildGuid = Children.ChildrenGuid " & _
                 " WHERE AccountTransactions.YearWeek = '" & Replace(SelectedWeekNumber, "'", "''") & "'" & _
                 " And Classifications.TypeID = " & TypeOfClassification.ClassType & " " & _
                 " And Children.Visible = -1 and Classifications.ClassificationsGuid in (" & sqlClasses & ") ORDER BY [Surname]+' '+[Firstname] "
            Else
                'This message applies to KindyManager V1.7
                RSql = " SELECT DISTINCT [Surname]+' '+[Firstname] AS ChildName, Children.ID, Children.ChildrenGuid, Children.DOB, " & _
                 " Children.Visible, Children.ImmNotes, " & _
                 " BookingDetails.YearWeek, " & _
                 " Classifications.Name AS ClassName, Classifications.TypeID  " & _
                 " FROM ((BookingDetails INNER JOIN Sessions ON BookingDetails.SessionID = Sessions.ID) INNER JOIN Classifications ON Sessions.ClassID = Classifications.ID) INNER JOIN Children ON BookingDetails.ChildID = Children.ID " & _
                 " WHERE BookingDetails.YearWeek = '" & Replace(SelectedWeekNumber, "'", "''") & "'" & _
                 " And Classifications.TypeID = " & TypeOfClassification.ClassType & " " & _
                 " And Children.Visible = -1 and Classifications.ID in (" & sqlClasses & ") ORDER BY [Surname]+' '+[Firstname] "
            End If
        Else
            ' The single-child query has no class or week filter and no ClassName column, which is
            ' why ClassName is set to a blank on the Single path.
            RSql = " SELECT DISTINCT [Surname]+' '+[Firstname] AS ChildName, Children.ChildrenGuid, Children.DOB, " & _
             " Children.Visible, Children.ImmNotes " & _
             " FROM Children  " & _
             " WHERE Children.ChildrenGuid = '" & Replace(ChildGuidtoPrint, "'", "''") & "'" & _
             " ORDER BY [Surname]+' '+[Firstname] "
        End If
        ' Now obtain the Child details
        gblDBConnector.FillDataTable(ChildrenDetails, RSql)

        ' Now obtain all the immunisations for every child
        RSql = " SELECT DISTINCT [Surname]+' ' +[Firstname] AS ChildName, Children.Visible, Children.ChildrenGuid , " & _
                "  Child_Immunisations.ImmunisationStatus,  Classifications.Name AS Disease, Classifications.Text1 AS ImmAge " & _
                " FROM (Child_Immunisations INNER JOIN Children ON Child_Immunisations.ChildGuid = Children.ChildrenGuid) INNER JOIN Classifications ON Child_Immunisations.ClassificationGuid = Classifications.ClassificationsGuid " & _
                " WHERE Children.Visible = -1 " & _
                " ORDER BY [Surname] + ' ' + [Firstname], Classifications.Name, Classifications.Text1 "
        ' All visible children's immunisation records are loaded once here and filtered in memory
        ' for each child and disease below.
        gblDBConnector.FillDataTable(AllImmunisations, RSql)

        Dim ParentContactNo As String = ""
        Dim ParentName As String = ""

        ' Each child row yields one report row per disease; a child booked into two selected
        ' classes comes back once per class and so gets two sets of rows.
        For Each r As DataRow In ChildrenDetails.Rows
            ' Need to obtain the parents details from the families data tables
            ' along with the Children details
            Dim ThisChildDetails As DataTable =
                gblDBConnector.GetDataTable(" Select Children.Surname, Children.FirstName, Children.ChildrenGuid, Families.GuardiansSurname, Families.GuardiansFirstName, Families.Email, Families.Email2, Families.GuardiansHomePhone, Families.GuardiansMobilePhone  " & _
                                             " From Children INNER JOIN Families On Children.FamilyGuid = Families.FamilyGUID " & _
                                             " Where Children.ChildrenGuid = '" + String.Format("{0}", r.Item("ChildrenGuid")) + "' ")

            ' The mobile number is preferred; if it is blank after trimming, the home number
            ' replaces it. All family values are read from the first matching family row.
            ParentContactNo =
                String.Format("Ph:({0})", ThisChildDetails.Select().FirstOrDefault()("GuardiansMobilePhone").ToString())
            If ThisChildDetails.Select().FirstOrDefault()("GuardiansMobilePhone").ToString().Trim() = "" Then
                ParentContactNo = String.Format("Ph:({0})", ThisChildDetails.Select().FirstOrDefault()("GuardiansHomePhone").ToString())
            End If

            ' Guardian surname and first name, apostrophes stripped, are padded with spaces and
            ' followed by the phone, for example "Surname  First    Ph:(...)".
            ParentName = String.Format("{0}  ", ThisChildDetails.Select().FirstOrDefault()("GuardiansSurname").ToString().Replace("'", "")) &
                         String.Format("{0}    ", ThisChildDetails.Select().FirstOrDefault()("GuardiansFirstname").ToString().Replace("'", "")) &
                         ParentContactNo

            ' FileName is rebuilt for each child, so the PDF exported later is named after the
            ' last child row, ending in today's date as yyyyMMdd.
            If ReportDestination = "Email" Then
                FileName = String.Format("{0}_", ThisChildDetails.Select().FirstOrDefault()("Surname").ToString().Replace("'", ""))
                FileName &= String.Format("{0}_", ThisChildDetails.Select().FirstOrDefault()("FirstName").ToString().Replace("'", ""))
                FileName &= String.Format("{0}_", ThisChildDetails.Select().FirstOrDefault()("GuardiansSurname").ToString().Replace("'", ""))
                FileName &= String.Format("{0}_", ThisChildDetails.Select().FirstOrDefault()("GuardiansFirstname").ToString().Replace("'", ""))
                FileName &= String.Format("{0:yyyyMMdd}.PDF", Date.Today)

                Dim EmailTo As String = String.Format("{0}", EmailAddess1) + IIf(String.Format("{0}", EmailAddess2) > "", String.Format(", {0}", EmailAddess2), "")
            End If
            ' The month count is computed once per child and reused for every disease row and
            ' every overdue comparison.
            Dim IntMonthsOfAge As Integer = CalculatedNoOfMonths(r.Item("DOB"))

            ' for each child ensure there is a row with every disease
            For Each di As String In Diseases
                ' Create row to be added to reporting datatable
                Dim NewR As DataRow = ReportRows.NewRow()
                ' Single-child rows have no ClassName column to read, so a blank is stored to keep
                ' the report's class grouping field non-null.
                If PrintRange = "Single" Then
                    NewR("ClassName") = " "
                Else
                    NewR("ClassName") = r.Item("ClassName").ToString.Replace("'", "")
                End If
                NewR("ChildName") = r.Item("ChildName").ToString.Replace("'", "")
                NewR("FamilyName") = ParentName
                NewR("ChildGuid") = r.Item("ChildrenGuid").ToString.Replace("'", "")

                NewR("Disease") = di
                NewR("DisplayNoOfMonths") = DisplayNoOfMonths(r.Item("DOB"))
                NewR("CalculatedNoOfMonths") = IntMonthsOfAge

                NewR("ImmNotes") = r.Item("ImmNotes").ToString.Replace("'", "")

                ' Set status for columns dynamically based on the values contained in AgeGroup
                ' Else just put an X to indicate that the child is not eligible for this disease
                Dim Found() As DataRow = AllImmunisations.Select("ChildrenGuid = '" & r.Item("ChildrenGuid").ToString.Replace("'", "") & "' and Disease = '" & di & "'")
                If Found.Length > 0 Then
                    For Each dur As DataRow In Found
                        Dim Age As String
                        For Each ag As String In AgeGroups
                            Age = ag
                            ' An age-group pair not listed in ClassesOfInterest is not scheduled
                            ' for this disease, so its cell gets " X " instead of a status.
                            If ClassesOfInterest.Select("Disease = '" & di & "' and AgeGroup = '" & ag & "'").Length > 0 Then
                                If Age = dur.Item("ImmAge").ToString Then
                                    ' Yes and N/A are copied as they are. Any other status shows
                                    ' "No" only once the child is older than the column age;
                                    ' otherwise the cell stays empty. For example, a child of 18
                                    ' months with a non-Yes status gets "No" under "12 Months" (18
                                    ' > 12), but the cell stays empty under "18 Months" (18 > 18
                                    ' is false).
                                    If String.Format("{0}", dur.Item("ImmunisationStatus")) = "Yes" Or _
                                       String.Format("{0}", dur.Item("ImmunisationStatus")) = "N/A" Then
                                        ' Add the Immunisation status from table Child_Immunisations
                                        NewR(Age) = dur.Item("ImmunisationStatus")
                                    Else
                                        ' Any exception from the heading comparison is swallowed,
                                        ' leaving the cell empty.
                                        Try
                                            ' Age the Child is turning this week e.g.  24 Months
                                            If IntMonthsOfAge > CalcHeadingAgeInMonths(ag) Then
                                                ' Add the Immunisation status from table Child_Immunisations
                                                NewR(Age) = "No"
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    End If
                                End If
                            Else
                                NewR(Age) = " X "
                            End If
                        Next
                    Next
                Else
                    ' With no records for this disease, only unscheduled columns get " X ";
                    ' scheduled ones stay DBNull and count as due in reminder mode.
                    For Each ag As String In AgeGroups
                        Dim Age As String = ag
                        If ClassesOfInterest.Select("Disease = '" & di & "' and AgeGroup = '" & ag & "'").Length <= 0 Then
                            NewR(Age) = " X "
                        End If
                    Next
                End If
                ' One row is added per disease, even when every age cell is empty.
                ReportRows.Rows.Add(NewR)
            Next
        Next


        '**********************************************************************************
        ' Create Dataset for reporting service
        Dim DS As New DataSet
        ' The typed table has fixed Age1 to Age12 columns, so the variable age groups must be
        ' mapped onto them by position.
        Dim ReportData As New dsReportListings.ImmunisationReportDataTable
        Dim AddRow As DataRow
        ' AgeCol is the 1-based position of the current age group within AgeGroups.
        Dim AgeCol As Integer = 1   ' Used to populate the Age1, Age2 etc from dsReportListings.ImmunisationReport.xsd
        ' Begin populating The dataTable according to the design of the dataset
        RaiseEvent GiveProgress(2, "Processing")
        My.Application.DoEvents()
        ' Each working row is copied into the typed table; in reminder mode only flagged rows are
        ' kept.
        For Each dr As DataRow In ReportRows.Rows
            AddRow = ReportData.NewRow
            AddRow("ClassName") = dr("ClassName")
            ' The display name joins child, age and parent details, for example a 30-month-old
            ' gives "Name  (30 Months)        Surname  First    Ph:(...)".
            AddRow("ChildName") = dr("ChildName").ToString.Replace("'", "") & "  (" & dr("CalculatedNoOfMonths") & " Months)        " & dr("FamilyName").ToString.Replace("'", "")
            AddRow("Disease") = dr("Disease")
            AddRow("DisplayNoOfMonths") = dr("DisplayNoOfMonths")
            AddRow("CalculatedNoOfMonths") = dr("CalculatedNoOfMonths")
            ' Notes are prefixed only when present; otherwise the column stays DBNull.
            If dr("Immnotes").ToString.Length > 0 Then
                AddRow("Immnotes") = "NOTES: " & dr("Immnotes").ToString.Replace("'", "")
            End If

            ' AgeCol is reset for each row so the first label always fills Age1.
            AgeCol = 1
            For Each ag As String In AgeGroups
                ' The first label fills Age1 and so on up to Age12; labels beyond the twelfth
                ' match no Case and are not copied.
                Select Case AgeCol
                    Case 1
                        AddRow("Age1") = dr(ag)
                        ' In reminder mode a row is flagged when a cell is empty or "No" and the
                        ' child has reached that column's age. This test uses <=, whereas the cell
                        ' fill used >, so an 18-month-old's empty "18 Months" cell is flagged
                        ' here.
                        If UseReminderFormat = True Then
                            ' Pick up the expected immunisations age
                            ' and compare agains the age of the child
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    ' Cases 2 to 12 repeat the same copy and reminder test for their own column.
                    Case 2
                        AddRow("Age2") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 3
                        AddRow("Age3") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 4
                        AddRow("Age4") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 5
                        AddRow("Age5") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 6
                        AddRow("Age6") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 7
                        AddRow("Age7") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 8
                        AddRow("Age8") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 9
                        AddRow("Age9") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 10
                        AddRow("Age10") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 11
                        AddRow("Age11") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                    Case 12
                        AddRow("Age12") = dr(ag)
                        If UseReminderFormat = True Then
                            If (IsDBNull(dr(ag)) OrElse IsNothing(dr(ag)) OrElse dr(ag).ToString.Trim = "" OrElse dr(ag).ToString.Trim = "No") AndAlso _
                                    CalcHeadingAgeInMonths(ag) <= dr("CalculatedNoOfMonths") Then
                                AddRow("NeedsToBeReminded") = "Y"
                            End If
                        End If
                End Select
                AgeCol += 1
            Next
            ' Reminder mode keeps only rows flagged "Y"; unflagged rows from NewRow are never
            ' added, so they are dropped.
            If UseReminderFormat = True Then
                If Not IsDBNull(AddRow("NeedsToBeReminded")) Then
                    If AddRow("NeedsToBeReminded") = "Y" Then
                        ReportData.Rows.Add(AddRow)
                    End If
                End If
            Else
                ReportData.Rows.Add(AddRow)
            End If
        Next
        '*****************************************************************************
        ' Create new report with data from above
        Dim RD As New crtImmunisationReportbyClass
        ' Load up the headings from the Age groups array
        AgeCol = 1
        Dim AgeHead As String
        ' Headings use the same positional order as the Age columns, so HD1 sits over Age1; each
        ' is wrapped in single quotes as a Crystal string literal.
        For Each AgeHead In AgeGroups
            Select Case AgeCol
                Case 1
                    ' Load up crystal report Formula Field with
                    ' date Imms can be given based on caluculated
                    ' nomonths
                    RD.DataDefinition.FormulaFields("HD1").Text = "'" & AgeHead & "'"
                Case 2
                    RD.DataDefinition.FormulaFields("HD2").Text = "'" & AgeHead & "'"
                Case 3
                    RD.DataDefinition.FormulaFields("HD3").Text = "'" & AgeHead & "'"
                Case 4
                    RD.DataDefinition.FormulaFields("HD4").Text = "'" & AgeHead & "'"
                Case 5
                    RD.DataDefinition.FormulaFields("HD5").Text = "'" & AgeHead & "'"
                Case 6
                    RD.DataDefinition.FormulaFields("HD6").Text = "'" & AgeHead & "'"
                Case 7
                    RD.DataDefinition.FormulaFields("HD7").Text = "'" & AgeHead & "'"
                Case 8
                    RD.DataDefinition.FormulaFields("HD8").Text = "'" & AgeHead & "'"
                Case 9
                    RD.DataDefinition.FormulaFields("HD9").Text = "'" & AgeHead & "'"
                Case 10
                    RD.DataDefinition.FormulaFields("HD10").Text = "'" & AgeHead & "'"
                Case 11
                    RD.DataDefinition.FormulaFields("HD11").Text = "'" & AgeHead & "'"
                Case 12
                    RD.DataDefinition.FormulaFields("HD12").Text = "'" & AgeHead & "'"
            End Select
            AgeCol += 1
        Next

        ' Bind data to report
        DS.Tables.Add(ReportData)
        ' The typed table must be in the DataSet before SetDataSource so the report finds it by
        ' table name.
        RD.SetDataSource(DS)

        ' Add other parameters required for report
        RD.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"
        ' The title wording tells reminder output apart from the full report; both show the week
        ' parameter.
        If UseReminderFormat = True Then
            RD.DataDefinition.FormulaFields("ReportTitle").Text = "'Immunisation Reminders for Week No: " & SelectedWeekNumber.ToString & "'"
        Else
            RD.DataDefinition.FormulaFields("ReportTitle").Text = "'Immunisation Report for Week No: " & SelectedWeekNumber.ToString & "'"
        End If

        ' Only the exact value "Preview" opens the viewer; every other destination, "Email"
        ' included, exports and sends.
        If ReportDestination = "Preview" Then

            RaiseEvent GiveProgress(4, "Preview Report")
            My.Application.DoEvents()

            ' Need to show it in preview
            Dim ReportView As New frmReportsViewer(RD, "Immunisation Report")
            ' ShowDialog blocks until the viewer closes, so the method returns only after the user
            ' is done with the report.
            ReportView.ShowDialog()
        Else

            RaiseEvent GiveProgress(3, "Emailing Report")
            My.Application.DoEvents()
            DiskOpts = New DiskFileDestinationOptions()
            PdfOpts = New PdfRtfWordFormatOptions()

            RD.ExportOptions.ExportDestinationType = ExportDestinationType.DiskFile
            ' FileManager supplies the target file from the name built in the child loop; its full
            ' path becomes the export destination and the email attachment.
            Dim att As FileInfo = FileManager.Instance.CreateImmunisationReportFile(FileName)
            DiskOpts.DiskFileName = att.FullName

            With RD.ExportOptions
                .ExportDestinationType = ExportDestinationType.DiskFile
                .ExportFormatType = ExportFormatType.PortableDocFormat
                .DestinationOptions = DiskOpts
                .FormatOptions = PdfOpts
            End With

            ' Export writes the PDF to disk first, because the emails attach the file by its path.
            RD.Export()

            ' Need to save to disk and then attach to email and send.
            ' First Send email to Guardian
            Try
                ' The email is sent from the centre's address. A failure shows a message, and
                ' processing still continues to the second email and the log insert.
                ModEmail.SendMail(clsCentreDetails.EmailAddress, EmailAddess1, EmailSubject.Replace("'", ""), EmailMessage.Replace("'", ""), {att.FullName}, New String() {})

                ' Progress stage 4 is raised only when the first email succeeds.
                RaiseEvent GiveProgress(4, "Email Sent")
                My.Application.DoEvents()

            Catch ex As Exception
                MsgBox(ex.Message, , "Gaurdian Email Failed")
            End Try


            ' And evaluates both operands, so EmailAddess2 is trimmed even when the second email
            ' is not wanted.
            If EmailAddess2.Trim.Length > 0 And Include2ndEmailAddress = True Then
                ' Then send email to partner as instructed
                Try
                    ModEmail.SendMail(clsCentreDetails.EmailAddress, EmailAddess2, EmailSubject.Replace("'", ""), EmailMessage.Replace("'", ""), {att.FullName}, New String() {})
                Catch ex As Exception
                    MsgBox(ex.Message, , "Partner Email Failed")
                End Try
            End If

            ' Finally Save details of Immreminder Sent to log table
            Try
                ' One log row is written per call, keyed by ChildGuidtoPrint and stamped with the
                ' current UTC time through SqlDate, whether or not the emails succeeded; a failure
                ' only shows a message.
                gblDBConnector.ExecuteNonQuery(String.Format("Insert Into ImmunisationLog (DateTimeSent, ChildrenGuid, EmailAddress1, EmailAddress2, Subject, Message, UserName)  " & _
                                               " Values ({0}, '{1}', '{2}', '{3}', '{4}', '{5}', '{6}' ) ", _
                                                SqlDate(Date.UtcNow), Replace(ChildGuidtoPrint, "'", "''"), Replace(EmailAddess1, "'", "''"), Replace(EmailAddess2, "'", "''"), Replace(EmailSubject, "'", "''"), Replace(EmailMessage, "'", "''"), clsCentreDetails.KMLoginFullName.Replace("'", "")))
            Catch ex As Exception
                MsgBox(ex.Message, , "Failed to Update Log Table")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Returns the age as years and leftover months for display, built from the same month count as
    ''' CalculatedNoOfMonths.
    ''' </summary>
    Private Function DisplayNoOfMonths(ByVal inDate As Date) As String
        '1) Calculate raw number of month between the 2 dates         
        Dim dtOne As Date = New Date(inDate.Year, inDate.Month, inDate.Day)
        ' Rebuilding both dates from year, month and day drops any time part before the difference
        ' is taken.
        Dim dtTwo As Date = New Date(Today.Year, Today.Month, Today.Day)
        ' DateDiff by month counts calendar month boundaries crossed, not completed months, so a
        ' birth on a month's last day already counts as 1 month on the next day.
        Dim totalMonthDiff As Integer = DateDiff(DateInterval.Month, dtOne, dtTwo)
        Dim monthDiff As Integer = totalMonthDiff \ 12
        ' Str puts a leading space before positive numbers, so 30 months gives "( 2Yrs  6M)".
        Return "(" & Str(monthDiff) & "Yrs " & Str(totalMonthDiff Mod 12) & "M)"

    End Function

    ''' <summary>
    ''' Returns the same month-boundary count as a number; PrintImmReport compares it with heading
    ''' ages and shows it in the child's display name.
    ''' </summary>
    Private Function CalculatedNoOfMonths(ByVal inDate As Date) As Integer
        '1) Calculate raw number of month between the 2 dates         
        Dim dtOne As Date = New Date(inDate.Year, inDate.Month, inDate.Day)
        Dim dtTwo As Date = New Date(Today.Year, Today.Month, Today.Day)
        Return DateDiff(DateInterval.Month, dtOne, dtTwo)

    End Function

    ''' <summary>
    ''' Reads a leading one- or two-digit number from an age heading and multiplies it by 12 when
    ''' the next non-blank character is "Y". For example, "18 Months" gives 18, "4 Years" gives 48
    ''' because "4 " parses with trailing whitespace allowed, "2Y" falls through to one digit and
    ''' gives 24, and a heading with no leading digit gives 0.
    ''' </summary>
    Private Function CalcHeadingAgeInMonths(ByVal inHeading As String) As Integer
        'Convert inHeading into integers
        ' Handle Year headings by multiplying by 12
        Dim NewString As String = Trim(inHeading)
        Dim IntegerVal As Integer

        If Integer.TryParse(Mid(NewString, 1, 2), IntegerVal) Then
            If Mid(Trim(Mid(NewString, 3)), 1, 1) = "Y" Then
                IntegerVal = IntegerVal * 12
            End If
        ElseIf Integer.TryParse(Mid(NewString, 1, 1), IntegerVal) Then
            ' In the one-digit case, the text after that digit is trimmed before its first
            ' character is checked for "Y".
            If Mid(Trim(Mid(NewString, 2)), 1, 1) = "Y" Then
                IntegerVal = IntegerVal * 12
            End If
        Else
            ' Non-numeric headings give 0, which the <= reminder test treats as an age every child
            ' has already reached.
            IntegerVal = 0
        End If
        Return IntegerVal
    End Function

End Class
