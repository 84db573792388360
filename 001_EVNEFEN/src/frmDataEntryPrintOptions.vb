''' <summary>
''' Prints a family statement for the one family in SingleFamilyID, after gathering a week range and
''' layout options. On load it sets the to-week to the centre's current year-week and the from-week
''' to that value shifted by -4. It also restores four checkbox settings saved under
''' "FamilyStatements" and reads the header text from CustomReports. Editing either week box
''' refreshes the date label beside it, and the print button reads those labels back, so a blank
''' label blocks printing. Printing saves the settings, refills the report selection with the family
''' and passes the options to a statement maker.
''' </summary>
Public Class frmDataEntryPrintOptions
    Private MyUserSettings As clsUserDefaults
    ''' <summary>
    ''' Must be set before printing; it is narrowed with CInt, so it must fit in an Integer.
    ''' </summary>
    Public SingleFamilyID As Long

    Private Sub frmDataEntryPrintOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = frmMDIParent.Left + 200
        Me.Top = frmMDIParent.Top + 200

        txtFromWeekNo.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
        txtToWeekNo.Text = clsCentreDetails.CentreYearWeek

        MyUserSettings = New clsUserDefaults("FamilyStatements")

        ' Settings are stored as the strings "True" and "False", so any other stored value leaves
        ' the box unchecked.
        chkSummary.Checked = IIf(MyUserSettings.propUserOption1 = "True", True, False)
        chkEnvelop.Checked = IIf(MyUserSettings.propUserOption2 = "True", True, False)
        chkBond.Checked = IIf(MyUserSettings.propUserOption3 = "True", True, False)
        chkClass.Checked = IIf(MyUserSettings.propUserOption4 = "True", True, False)

        txtStatementHeader.Text = Vars.gblDBConnector.GetSQLValue("Select Heading1 From CustomReports Where Name = 'Family Statements'")
    End Sub

    Private Sub txtFromWeekNo_TextChanged(sender As Object, e As EventArgs) Handles txtFromWeekNo.TextChanged, txtToWeekNo.TextChanged
        Dim WeekText As String = sender.Text.ToString
        ' This is a string comparison with exclusive bounds, so "0952" passes while "0801" and
        ' "2252" clear the label.
        If WeekText.Trim.Length = 4 AndAlso WeekText > "0801" AndAlso WeekText < "2252" Then
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = GetMondayDateFromYW(WeekText)
                Case "txtToWeekNo"
                    ' Adds six days to the Monday so that the range covers the whole last week.
                    lblToDate.Text = DateAdd(DateInterval.Day, 6, GetMondayDateFromYW(WeekText))
            End Select
        Else
            Select Case sender.name
                Case "txtFromWeekNo"
                    lblFromDate.Text = ""
                Case "txtToWeekNo"
                    lblToDate.Text = ""
            End Select
        End If
    End Sub


    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        MyUserSettings.propUserOption1 = IIf(chkSummary.Checked = True, "True", "False")
        MyUserSettings.propUserOption2 = IIf(chkEnvelop.Checked = True, "True", "False")
        MyUserSettings.propUserOption3 = IIf(chkBond.Checked = True, "True", "False")
        MyUserSettings.propUserOption4 = IIf(chkClass.Checked = True, "True", "False")

        ' Saved before the dates are checked, so the choices are kept even when printing is
        ' refused.
        MyUserSettings.UpdateDefault()

        Dim FromDate As Date = DateCheck(lblFromDate.Text)
        Dim ToDate As Date = DateCheck(lblToDate.Text)
        If FromDate > Date.MinValue Then
            If ToDate > Date.MinValue Then
                ' Clears any earlier selection so that only this family is printed.
                FamiliesTableAdapter.DeleteReportSelection()
                FamiliesTableAdapter.InsertIntoReportSelection(Now.Date, 0, CInt(SingleFamilyID))

                Dim rpt As StatementMaker
                ' Either maker type can be held in rpt because it is declared as StatementMaker.
                If chkSummary.Checked Then
                    rpt = New StatementMakerSummary
                Else
                    rpt = New StatementMaker
                End If

                rpt.EmailFolder = "c:\KMReportOutput\"
                rpt.EnvelopLayout = chkEnvelop.Checked

                rpt.FamiliesTable = Me.DsReports.Families

                rpt.FromDate = FromDate
                rpt.ToDate = ToDate
                rpt.ShowBond = chkBond.Checked
                rpt.ShowClass = chkClass.Checked
                rpt.FamilyStatementHeader = txtStatementHeader.Text

                rpt.Print("ToPrinter")
                Me.Close()
            Else
                MsgBox("Not a valid end date", , "End Date")
            End If
        Else
            MsgBox("Not a valid start date", , "Start Date")
        End If

    End Sub

End Class
