Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The CCS family statement of the older layout: the subclass fills ReportData's
''' dtTransactionDetails for the families and weeks (GetFamilyDataReport), and PrintReport previews
''' it ("Printer"), writes one PDF per family into EmailFolder ("PDF"), or also e-mails each PDF
''' ("Email").
''' </summary>
Public MustInherit Class CCSFamilyStatementBase

    ''' <summary>
    ''' Why a family's statement could not be saved or sent.
    ''' </summary>
    Public Class EmailSendError
        Public Property FamilyId As Guid
        Public Property ErrorMessage As String
        Public Property Exception As Exception
    End Class

    Public Property EmailFolder As String
    Public Property EmailSubject As String
    Public Property EmailMessage As String
    Public Property EnvelopLayout As Boolean
    Public Property FamilyStatementHeader As String
    Public Property NoFeeReliefMessage As String
    ''' <summary>
    ''' "Detailed" or "Summary", shown in the statement's title line.
    ''' </summary>
    Public Property ReportFormat As String
    Public Property ShowBPAY As Boolean
    Public Property ShowBond As Boolean
    Public Property ShowClass As Boolean
    Public Property FromDate As Date
    Public Property ToDate As Date

    Protected Property ReportData As ReportData

    ''' <summary>
    ''' Adds the statement lines of each family (in the order given) for the weeks startWeek to
    ''' endWeek to ReportData.dtTransactionDetails.
    ''' </summary>
    Public MustOverride Sub GetFamilyDataReport(FamilyIds As Dictionary(Of Guid, String), startWeek As String, endWeek As String, Optional ByVal progressUpdate As Action(Of String, Integer) = Nothing)

    ''' <summary>
    ''' A fresh ReportData holding the centre's details (name, address, BPAY codes, message).
    ''' </summary>
    Protected Overridable Sub InitReportData()
        ReportData = New ReportData
        Vars.gblDBConnector.FillDataTable(ReportData.dtCentreDetails,
            "Select CentreDetails.*, Classifications.Name As Suburb, Classifications.Text1 As State, Classifications.Text2 As PostCode " &
            "From CentreDetails Left Join Classifications On CentreDetails.SuburbGuid = Classifications.ClassificationsGuid")
        If ReportData.dtCentreDetails.Rows.Count = 0 Then ReportData.dtCentreDetails.Rows.Add(ReportData.dtCentreDetails.NewRow())
    End Sub

    Private Function CreateReport() As ReportDocument
        Dim rpt As New ReportDocument
        rpt.SetDataSource(ReportData)
        rpt.DataDefinition.FormulaFields("FamilyStatement").Text = "'" & FamilyStatementHeader & " (" & ReportFormat & ")'"
        rpt.DataDefinition.FormulaFields("DateRange").Text = "'For " & FromDate.ToString("dd\/MM\/yyyy") & " To " & ToDate.ToString("dd\/MM\/yyyy") & "'"
        rpt.DataDefinition.FormulaFields("NoFeeReliefMessage").Text = "'" & NoFeeReliefMessage & "'"
        If ShowBPAY Then
            rpt.DataDefinition.FormulaFields("BPayBillerCode").Text = "'" & clsCentreDetails.BPayBillerCode & "'"
        End If
        Return rpt
    End Function

    ''' <summary>
    ''' destination "Printer" previews all the families in one statement; "PDF" saves one
    ''' statement per family in EmailFolder; "Email" also sends each to guardianEmail and
    ''' partnerEmail when given, else to the family's e-mail addresses. A family that fails is
    ''' reported through onError and the others go on.
    ''' </summary>
    Public Sub PrintReport(families As Dictionary(Of Guid, String), startWeek As String, endWeek As String, destination As String,
                           Optional progressUpdate As Action(Of String, Integer) = Nothing,
                           Optional onError As Action(Of EmailSendError) = Nothing,
                           Optional guardianEmail As String = "", Optional partnerEmail As String = "")
        If destination = "Printer" Then
            InitReportData()
            GetFamilyDataReport(families, startWeek, endWeek, progressUpdate)
            Dim viewer As New frmReportsViewer(CreateReport(), FamilyStatementHeader)
            viewer.Show()
            Return
        End If

        IO.Directory.CreateDirectory(EmailFolder)
        Dim count As Integer = 0
        For Each family In families
            count += 1
            Try
                InitReportData()
                GetFamilyDataReport(New Dictionary(Of Guid, String) From {{family.Key, family.Value}}, startWeek, endWeek)
                Dim fileName As String = IO.Path.Combine(EmailFolder, Utils.RemoveSpecialCharacters($"{family.Value} {startWeek}-{endWeek}") & ".pdf")
                CreateReport().ExportToDisk(ExportFormatType.PortableDocFormat, fileName)

                If destination = "Email" Then
                    Dim addresses As New List(Of String)
                    If Not String.IsNullOrWhiteSpace(guardianEmail) OrElse Not String.IsNullOrWhiteSpace(partnerEmail) Then
                        addresses.AddRange({guardianEmail, partnerEmail})
                    Else
                        Dim fam As DataTable = Vars.gblDBConnector.GetDataTable($"Select Email, Email2, IncludeEmail1, IncludeEmail2 From Families Where FamilyGuid = '{family.Key}'")
                        If fam.Rows.Count > 0 Then
                            addresses.Add($"{fam.Rows(0)("Email")}")
                            If BoolCheck(fam.Rows(0)("IncludeEmail2")) Then addresses.Add($"{fam.Rows(0)("Email2")}")
                        End If
                    End If
                    addresses = addresses.Where(Function(a) Not String.IsNullOrWhiteSpace(a)).Select(Function(a) a.Trim).ToList()
                    If addresses.Count = 0 Then Throw New InvalidOperationException("The family has no e-mail address.")
                    ModEmail.SendMail(clsCentreDetails.EmailAddress, addresses(0), EmailSubject, EmailMessage, {fileName}, addresses.Skip(1).ToArray())
                End If
            Catch ex As Exception
                onError?.Invoke(New EmailSendError With {.FamilyId = family.Key, .Exception = ex, .ErrorMessage = ex.Message})
            End Try
            progressUpdate?.Invoke($"Statement for {family.Value} done.", count)
        Next
    End Sub

End Class

''' <summary>
''' The data of a CCS family statement: the centre's details and one line per transaction.
''' </summary>
Public Class ReportData
    Inherits DataSet

    Public Sub New()
        Tables.Add("dtCentreDetails")
        Dim details As DataTable = Tables.Add("dtTransactionDetails")
        For Each name In {"TransDate", "Description", "Absent", "InvoiceTo", "GuardiansAddress1", "GuardiansAddress2",
                          "ChildsBond", "ChildsAbsences", "ChildsName", "BPayReferenceNumber"}
            details.Columns.Add(name, GetType(String))
        Next
        For Each name In {"Hours", "Fees", "Payments", "FeeRelief", "Balance", "FamilyBalance"}
            details.Columns.Add(name, GetType(Decimal))
        Next
    End Sub

    Public ReadOnly Property dtCentreDetails As DataTable
        Get
            Return Tables("dtCentreDetails")
        End Get
    End Property

    Public ReadOnly Property dtTransactionDetails As DataTable
        Get
            Return Tables("dtTransactionDetails")
        End Get
    End Property
End Class
