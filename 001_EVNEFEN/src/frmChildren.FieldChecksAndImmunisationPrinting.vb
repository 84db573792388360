' Handles field-level events and immunisation printing for the children form. Text changes in the
' immunisation grid, CRN and date-of-birth fields set FormStatus to "Changed" unless it is
' "Loading", so filling the fields during load does not count as an edit. The CRN and DOB handlers
' also refresh indicator labels, using modFormRoutines.CRNCheck and modDateRoutines.GetAge. Both
' print buttons work from gblChildGuid. One opens the print-options dialog and reloads the email
' log on OK. The other fills an ImmunisationLog table and shows it in a Crystal report viewer.
Imports EVNEFEN.Vars
Imports Janus.Windows.GridEX

Imports System.Data.SqlClient
Imports System.Data.OleDb

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmChildren
    Inherits System.Windows.Forms.Form

    Private Sub gdxImmunisations_TextChanged(sender As System.Object, e As System.EventArgs) Handles gdxImmunisations.TextChanged
        If FormStatus = "Loading" Then
        Else
            FormStatus = "Changed"
        End If
    End Sub

    Private Sub txtCRN_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCRN.TextChanged
        Try

            ' This runs on every keystroke, so the tick label always shows one of two glyph
            ' characters for whether the trimmed CRN currently passes CRNCheck.
            If modFormRoutines.CRNCheck(Trim(txtCRN.Text)) Then
                lblCRNTick.Text = Chr(252)
            Else
                lblCRNTick.Text = Chr(251)
            End If

            If FormStatus = "Loading" Then
            Else
                FormStatus = "Changed"
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Unexpected Error")
        End Try

    End Sub

    Private Sub txtDOB_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtDOB.TextChanged

        Try

            ' strAge stays Nothing for blank or unparseable text, and Len(Nothing) is 0, so both
            ' age labels are cleared and hidden below.
            Dim strAge As String = Nothing
            If Len(Trim(txtDOB.Text)) > 0 AndAlso IsDate(txtDOB.Text) Then
                ' A date of birth later than the current time skips GetAge; for example, a DOB one
                ' week ahead shows "Not born yet" in both labels.
                If CDate(txtDOB.Text) < Now Then
                    strAge = modDateRoutines.GetAge(CDate(txtDOB.Text), "YearMonthDay")
                Else
                    strAge = "Not born yet"
                End If
            End If

            If Len(strAge) > 0 Then
                lblChildsAge.Text = strAge
                lblChildsAge.Visible = True

                lblImmunisationCurrentAge.Text = "Current age: " & strAge
                lblImmunisationCurrentAge.Visible = True
            Else
                lblChildsAge.Text = Nothing
                lblChildsAge.Visible = False

                lblImmunisationCurrentAge.Text = Nothing
                lblImmunisationCurrentAge.Visible = False
            End If


            If FormStatus = "Loading" Then
            Else
                FormStatus = "Changed"
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "Unexpected Error")
        End Try

    End Sub

    Private Sub grdEnrolments_DoubleClick(sender As Object, e As EventArgs) Handles grdEnrolments.DoubleClick

        grdEnrolments.GetRow()

    End Sub


    Private Sub butPrintImmRecord_Click(sender As System.Object, e As System.EventArgs) Handles butPrintImmRecord.Click

        Dim RecordGuid As String

        ' When dr holds no ChildrenGuid the handler stops with a message and the options dialog is
        ' never opened.
        If IsDBNull(dr("ChildrenGuid")) = False Then
            RecordGuid = dr("ChildrenGuid")
        Else
            MsgBox("No Child Selected", MsgBoxStyle.OkOnly, "Child not Found")
            Exit Sub
        End If

        frmChildrenImmPrintOptions.SingleFamilyGuid = txtFamilyGuid.Text
        frmChildrenImmPrintOptions.SingleChildGuid = gblChildGuid.ToString
        ' SelectedRows(0) needs DataGridView1 to have a selected row, and that row's ChildName is
        ' what the dialog receives.
        frmChildrenImmPrintOptions.ChildsFullName = DataGridView1.SelectedRows(0).DataBoundItem("ChildName").ToString

        If frmChildrenImmPrintOptions.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' Only an OK result refreshes the immunisation email log for the current child; any
            ' other result leaves it as it is.
            LoadImmunisationEmailLog(gblChildGuid.ToString)
        End If

    End Sub

    Private Sub butPrintImmLog_Click(sender As System.Object, e As System.EventArgs) Handles butPrintImmLog.Click

        ' Each log entry is joined to its child and that child's family, limited to gblChildGuid,
        ' and sorted by name with the newest send first.
        Dim strSQL As String = " SELECT   Children.Surname, Children.FirstName, Children.ChildrenGuid, " _
                 & " ImmunisationLog.DateTimeSent, ImmunisationLog.EmailAddress1, ImmunisationLog.EmailAddress2, ImmunisationLog.Subject, ImmunisationLog.Message, ImmunisationLog.UserName, " _
                 & " Families.GuardiansSurname, Families.GuardiansFirstName " _
                 & " FROM     (ImmunisationLog INNER JOIN Children ON (ImmunisationLog.ChildrenGuid = Children.ChildrenGUID) And (ImmunisationLog.ChildrenGuid = Children.ChildrenGUID) ) INNER JOIN Families ON Children.FamilyGuid = Families.FamilyGUID " _
                 & String.Format(" Where Children.ChildrenGuid = '{0}'", gblChildGuid.ToString) _
                 & " ORDER BY Children.Surname, Children.FirstName, ImmunisationLog.DateTimeSent Desc "

        Dim dt As New dsReportListings.ImmunisationLogDataTable
        gblDBConnector.FillDataTable(dt, strSQL)

        Dim ds As New DataSet
        ds.Tables.Add(dt)

        Dim oRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
        oRpt = New crtImmunisationLog
        oRpt.SetDataSource(ds)
        ' The report's range text object is hidden because this query applies no date range.
        oRpt.ReportDefinition.ReportObjects("txtReportRange").ObjectFormat.EnableSuppress = True

        ' Single quotes in the centre name are doubled and the value is wrapped in quotes so the
        ' formula is a string literal, e.g. Kid's Place becomes 'Kid''s Place'.
        oRpt.DataDefinition.FormulaFields("CentreName").Text = "'" & clsCentreDetails.CentreName.Replace("'", "''") & "'"

        Dim rptViewer As New frmReportsViewer(oRpt, "Immunisation Log")
        rptViewer.ShowDialog()

    End Sub


    Private Sub butDisplayChildGuid_Click(sender As System.Object, e As System.EventArgs) Handles butDisplayChildGuid.Click

        ' Copies the button's own caption text to the clipboard.
        Clipboard.SetText(butDisplayChildGuid.Text)

    End Sub


End Class
