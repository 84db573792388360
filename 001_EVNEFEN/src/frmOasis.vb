' Lets the user pick classifications and a year-week, then exports either that week's session
' attendances or every visible child's contact details to an Excel workbook. Both exports take the
' same path: query source rows, empty a staging table (KMOasisAttendances or
' KMOasisChildrensDetails), fold the rows into one staging row per child, write the table back
' through a command builder, and pass it to ExportKMFileToOasisExcel. That method reads the form
' fields strFileLocation and strFileName, so both must be set before it is called. The progress
' bar and processing label are shown during the loops and hidden again in Finally blocks.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Public Class frmOasis
    ''' <summary>
    ''' Holds the classifications loaded in OnLoad, under the table name "Class", so the list box
    ''' can bind to it; the export handlers declare their own local ds, which hides this field.
    ''' </summary>
    Private ds As New DataSet
    ''' <summary>
    ''' Output folder. OnLoad and SelectFileLocation set it; the export handlers create it if it
    ''' does not exist.
    ''' </summary>
    Private strFileLocation As String = ""
    ''' <summary>
    ''' Output file name. Each export handler assigns it from its text box just before calling
    ''' ExportKMFileToOasisExcel, which appends it to strFileLocation.
    ''' </summary>
    Private strFileName As String = ""

    ''' <summary>
    ''' Calls the base OnLoad first, then fills the class list, sets the current week, resolves the
    ''' output folder and sets the default attendance file name.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Dim thisTable As DataTable
        Dim strSQL As String

        '   Retrieve Data Table from the Database Table
        strSQL = "Select * from Classifications where TypeID = " & TypeOfClassification.ClassType & " order by Name"
        ' Only classifications whose TypeID equals TypeOfClassification.ClassType are loaded,
        ' sorted by Name so the list is alphabetical.
        thisTable = gblDBConnector.GetDataTable(strSQL)

        ' Because the list is bound to a DataTable, each selected item is a DataRowView, and the
        ' export handlers rely on that to read rView("ID").
        thisTable.TableName = "Class"
        ds.Tables.Add(thisTable)
        lbClasses.DataSource = thisTable
        lbClasses.DisplayMember = "Name"

        Dim DateNow As Date = Today
        ' Setting Text here raises txtStartYW_TextChanged, which validates the week and fills
        ' lblStartDate and the attendance file name; the lines below then set those values again.
        txtStartYW.Text = clsYearWeekDates.GetYWFromDate(DateNow)

        lblStartDate.Text = GetMondayDateFromYW(txtStartYW.Text)

        ' A stored path shorter than four characters is treated as unset. For example, "" (length
        ' 0) or "C:\" (length 3) both fall back to the default folder.
        If clsCentreDetails.OasisExcelFilePath.Length < 4 Then
            txtExcelFilePath.Text() = "C:\KM_Oasis_Files"
        Else
            txtExcelFilePath.Text() = clsCentreDetails.OasisExcelFilePath.ToString()
        End If

        ' Only this line and SelectFileLocation copy the text box into strFileLocation, so typing
        ' a path into the box by hand does not change the export folder.
        strFileLocation = txtExcelFilePath.Text

        ' The week is appended to the default name. ExportKMFileToOasisExcel adds ".xlsx" when the
        ' name has no extension.
        txtFileNameForAttendances.Text = "KM_Oasis_Attendances_" & txtStartYW.Text
        lblProcessing.Visible = False
        pgbExportProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' TextChanged fires on every keystroke, so each partial week typed is validated; the message
    ''' shows only when the box is not being typed in.
    ''' </summary>
    Private Sub txtStartYW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartYW.TextChanged
        ' When the week is invalid, the date label is cleared but the file name is left alone, so
        ' it keeps the last valid week. When the week is valid, both the label and the file name
        ' are updated.
        If clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = False Then
            If Not txtStartYW.Focused Then
                MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
            End If
            lblStartDate.Text = ""
        Else
            ' Adding zero days leaves the date unchanged; the result is converted to text for the
            ' label.
            lblStartDate.Text = DateAdd(DateInterval.Day, 0, DateCheck(GetMondayDateFromYW(txtStartYW.Text)))
            txtFileNameForAttendances.Text = "KM_Oasis_Attendances_" & txtStartYW.Text
        End If

    End Sub

    ''' <summary>
    ''' Opens the folder picker and saves the chosen path.
    ''' </summary>
    Private Sub butChangeFileLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butChangeFileLocation.Click
        SelectFileLocation()
    End Sub

    ''' <summary>
    ''' Shows a folder browser that starts at the current path and is rooted at the Desktop, copies
    ''' an accepted choice into the text box and strFileLocation, and then stores the text box value
    ''' in the database.
    ''' </summary>
    Private Sub SelectFileLocation()
        Dim FolderBrowserDialog As New FolderBrowserDialog
        Dim FilePath As String

        FilePath = " "
        FilePath = txtExcelFilePath.Text
        FolderBrowserDialog.RootFolder = Environment.SpecialFolder.Desktop

        ' Presetting SelectedPath makes the dialog open at the folder already shown on the form.
        FolderBrowserDialog.SelectedPath = txtExcelFilePath.Text

        FolderBrowserDialog.Description = "Select Application Configeration Files Path"
        If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtExcelFilePath.Text = FolderBrowserDialog.SelectedPath
            strFileLocation = txtExcelFilePath.Text
        End If
        ' This runs whether the dialog was accepted or cancelled; on cancel it writes the
        ' unchanged path back. The UPDATE has no WHERE clause, so it sets OasisExcelFilePath on
        ' every CentreDetails row. OleDb binds the ? placeholder by position, so the parameter
        ' name is not used.
        Using OleCon As New OleDbConnection(gblConnectionString), OleCmd As New OleDbCommand("Update CentreDetails Set OasisExcelFilePath = ?", OleCon)
            OleCmd.Parameters.AddWithValue("@OasisExcelFilePath", txtExcelFilePath.Text)
            OleCon.Open()
            OleCmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Builds one attendance row per child for the chosen week and selected classes, stores the
    ''' rows in KMOasisAttendances, and exports that table to Excel.
    ''' </summary>
    Private Sub butExportAttendances_Click(sender As Object, e As EventArgs) Handles butExportAttendances.Click
        Dim strWhere As String
        Dim strClassList As String
        Dim strYearWeek As String
        Dim strSQL As String
        Dim rView As DataRowView
        Dim dtTemp As DataTable
        Dim strTemp As String

        ' An invalid week ends the handler quietly, before the button is disabled or any data is
        ' touched.
        If clsYearWeekDates.ValidateYearWeek(txtStartYW.Text) = False Then
            Exit Sub 'We are using yearweek here; No Date is captured separately
        End If

        ' The button stays disabled while the export runs. The Finally block enables it again even
        ' if an exception escapes.
        butExportAttendances.Enabled = False
        Try

        ' The export folder is created on demand, so a default path that does not exist yet still
        ' works.
        If (Not System.IO.Directory.Exists(strFileLocation)) Then

            System.IO.Directory.CreateDirectory(strFileLocation)
        End If

        strWhere = ""

        '=============================================================================
        'To get the selected class
        'So wherever we put Class Id we use it there

        strYearWeek = txtStartYW.Text
        strClassList = ""

        ' Builds a comma list of the selected class IDs. For example, selecting IDs 3 and 7 gives
        ' "3,7,", which trims to "3,7" and produces the clause " ClassID in (3,7)".
        For Each rView In lbClasses.SelectedItems
            strClassList = strClassList & rView("ID") & ","
        Next
        strClassList = strClassList.TrimEnd(",")
        strWhere = strWhere & " ClassID in (" & strClassList & ")"

        strSQL = " Select Transactions.YearWeek, Transactions.EntryType, Transactions.EntryID, Transactions.TransDate, Transactions.DayOfWeekNo, " & _
                 "Transactions.FeeGenerated, Transactions.SessionType,  Classifications.Name As ClassName, Classifications.ID As ClassID, " & _
                 "Classifications.Comments As ClassMessage, Classifications.Name,  Children.Surname, Children.FirstName, " & _
                 "Surname & '  ' & Firstname AS ChildsFullName, Children.ID AS ChildID,  Families.GuardiansFirstName, Families.GuardiansSurname, " & _
                 "Families.EMail, Families.GuardiansHomePhone, Families.GuardiansMobilePhone,  Families.PartnersFirstName,  " & _
                 "Families.PartnersSurname,   Families.PartnersHomePhone,  Families.PartnersMobilePhone,   Families.EmergenceyContact1, " & _
                 "Families.EmergenceyPhone1, Families.EmergenceyMobile1,   Families.EmergenceyContact2, Families.EmergenceyPhone2, " & _
                 "Families.EmergenceyMobile2,   Families.EmergenceyContact3, Families.EmergenceyPhone3, Families.EmergenceyMobile3,   Sessions.ID as SessionID  " & _
                 "FROM(Children INNER JOIN ((Transactions INNER JOIN Sessions On Transactions.EntryID = Sessions.ID) INNER JOIN " & _
                 "Classifications On Sessions.ClassID = Classifications.ID) On Children.ID = Transactions.ChildID) INNER JOIN Families On " & _
                 "Children.FamilyID = Families.ID  WHERE Transactions.EntryType = 2 And Transactions.YearWeek = " & _
                 "'" & strYearWeek & "'  and " & strWhere & " and Children.Visible = -1  ORDER BY Classifications.Name, Children.Surname, Children.FirstName "


        ' This query reads AccountTransactions and joins children and sessions by GUID. It keeps
        ' EntryType 2 rows for the week, which is bound to the single ? parameter below.
        ' DayOfWeekNo comes from Access Weekday, which returns 1 for Sunday through 7 for
        ' Saturday. The sort by class and then name places each child's rows for one class next to
        ' each other, and the grouping loop depends on that.
        strSQL = " Select AccountTransactions.YearWeek, AccountTransactions.SessionType, Weekday(AccountTransactions.TransDate) As DayOfWeekNo, Classifications.Name As ClassName, Classifications.ID As ClassID, Classifications.Comments As ClassMessage, Classifications.Name, " &
                 "Children.Surname, Children.FirstName, Surname & '  ' & Firstname AS ChildsFullName, Children.ID AS ChildID, Families.GuardiansFirstName, Families.GuardiansSurname, " &
                 "Families.EMail, Families.GuardiansHomePhone, Families.GuardiansMobilePhone, Families.PartnersFirstName, " &
                 "Families.PartnersSurname, Families.PartnersHomePhone, Families.PartnersMobilePhone, Families.EmergenceyContact1, " &
                 "Families.EmergenceyPhone1, Families.EmergenceyMobile1, Families.EmergenceyContact2, Families.EmergenceyPhone2, " &
                 "Families.EmergenceyMobile2, Families.EmergenceyContact3, Families.EmergenceyPhone3, Families.EmergenceyMobile3, Sessions.ID AS SessionID " &
                 " FROM((Children INNER JOIN Families ON Children.FamilyID = Families.ID) INNER JOIN AccountTransactions On Children.ChildrenGUID = AccountTransactions.ChildGUID) INNER JOIN " &
                 "(Sessions INNER JOIN Classifications On Sessions.ClassID = Classifications.ID) On AccountTransactions.EntryGuid = Sessions.SessionsGUID " &
                 " WHERE AccountTransactions.EntryType = 2 And AccountTransactions.YearWeek = ? and " & strWhere & " and Children.Visible = True " &
                 " ORDER BY Classifications.Name, Children.Surname, Children.FirstName "

        '==========================================================================================================
        dtTemp = New DataTable
        ' Fill opens and closes the connection by itself; the week value fills the query's one
        ' positional parameter.
        Using oleCon As New OleDbConnection(gblConnectionString), oleAdpt As New OleDbDataAdapter(strSQL, oleCon)
            oleAdpt.SelectCommand.Parameters.AddWithValue("@YearWeek", strYearWeek)
            oleAdpt.Fill(dtTemp)
        End Using
        ' The progress indicators appear only after the source rows have been fetched.
        lblProcessing.Visible = True
        pgbExportProgressBar.Visible = True
        pgbExportProgressBar.Value = 0
        '=====================================================
        Using oleCon As New OleDbConnection(gblConnectionString), oleAdpt As New OleDbDataAdapter("Select * From KMOasisAttendances", oleCon), OleCommBuilder As New OleDbCommandBuilder(oleAdpt)
            ' The connection is opened explicitly because the direct DELETE below runs outside the
            ' adapter.
            oleCon.Open()
            Dim ds As New DataSet
            ' This Fill is done to get the staging table's schema, so that NewRow has the right
            ' columns. Clear then removes the rows from the DataSet without marking them as
            ' deleted, so the Update below has nothing to send. The table is actually emptied by
            ' the direct DELETE.
            oleAdpt.Fill(ds, "KMOasisAttendances")
            '
            ds.Clear()
            ' A DeleteCommand set explicitly is kept by the adapter instead of one generated by
            ' the command builder. Here it is run once, by hand, to wipe the table.
            oleAdpt.DeleteCommand = oleCon.CreateCommand
            oleAdpt.DeleteCommand.CommandText = "Delete From" & " KMOasisAttendances "

            oleAdpt.DeleteCommand.ExecuteNonQuery()
            oleAdpt.Update(ds, "KMOasisAttendances")
            ds.AcceptChanges()
            ' Lets the form repaint between the long steps, because everything runs on the UI
            ' thread.
            Application.DoEvents()
            '=============================================================================================================
            '=============================================================================================================
            Dim ChildID As Long = 0
            ' Holds the child row being built. It is added to the table only when the next child
            ' starts, or after the loop ends.
            Dim drTemp As DataRow = Nothing
            Dim strDayBooked As String = ""
            ' Maximum equals the source row count, so one increment per row brings the bar exactly
            ' to full.
            pgbExportProgressBar.Maximum = dtTemp.Rows.Count
            For Each r As DataRow In dtTemp.Rows
                pgbExportProgressBar.Value = pgbExportProgressBar.Value + 1
                Application.DoEvents()
                Dim strReference As String
                ' A new staging row starts whenever ChildID changes. ChildID starts at 0, so the
                ' first source row never adds an empty row; this relies on child IDs being
                ' positive. A child with bookings in two selected classes shows up in two separate
                ' runs of rows and so gets two staging rows.
                If ChildID <> r("ChildID") Then
                    If ChildID > 0 Then
                        'Add the previous row to dataset 
                        ds.Tables("KMOasisAttendances").Rows.Add(drTemp)
                    End If
                    ChildID = r("ChildID")
                    drTemp = ds.Tables("KMOasisAttendances").NewRow
                    drTemp("ChildID") = ChildID
                    drTemp("Surname") = r("Surname").ToString
                    drTemp("FirstName") = r("FirstName").ToString
                    drTemp("ChildsName") = r("ChildsFullName")
                    drTemp("ClassName") = r("ClassName").ToString
                    drTemp("ClassID") = r("ClassID").ToString
                    drTemp("YearWeek") = r("YearWeek").ToString
                    ' Each day column is set to a single space, so days with no booking are blank
                    ' text rather than null.
                    drTemp("MondayBooked") = " "
                    drTemp("TuesdayBooked") = " "
                    drTemp("WednesdayBooked") = " "
                    drTemp("ThursdayBooked") = " "
                    drTemp("FridayBooked") = " "
                    drTemp("SaturdayBooked") = " "
                    drTemp("SundayBooked") = " "
                    drTemp("GuardiansFirstName") = r("GuardiansFirstName").ToString
                    drTemp("GuardiansSurname") = r("GuardiansSurname").ToString
                    drTemp("GuardiansHomePhone") = r("GuardiansHomePhone").ToString
                    drTemp("GuardiansMobilePhone") = r("GuardiansMobilePhone").ToString
                    drTemp("GuardiansEmail") = r("Email").ToString
                    drTemp("PartnersFirstName") = r("PartnersFirstName").ToString
                    drTemp("PartnersSurname") = r("PartnersSurname").ToString
                    drTemp("PartnersPhone1") = r("PartnersHomePhone").ToString

                    drTemp("EmergenceyContact1Name") = r("EmergenceyContact1").ToString
                    drTemp("EmergenceyContact1Phone1") = r("EmergenceyPhone1").ToString
                    drTemp("EmergenceyContact1Phone2") = r("EmergenceyMobile1").ToString

                    drTemp("EmergenceyContact2Name") = r("EmergenceyContact2").ToString
                    drTemp("EmergenceyContact2Phone1") = r("EmergenceyPhone2").ToString
                    drTemp("EmergenceyContact2Phone2") = r("EmergenceyMobile2").ToString

                    drTemp("EmergenceyContact3Name") = r("EmergenceyContact3").ToString
                    drTemp("EmergenceyContact3Phone1") = r("EmergenceyPhone3").ToString
                    drTemp("EmergenceyContact3Phone2") = r("EmergenceyMobile3").ToString

                    ' Builds a reference from the first row's session and the child.
                    strReference = "SessID=" & r("SessionID").ToString
                    ' Mid pads "SessID=" plus the ID with spaces, or cuts it, to exactly 12
                    ' characters. For example, SessionID 45 and ChildID 17 give "SessID=45   "
                    ' followed by " ChildID=17". Because "SessID=" is 7 characters, an ID longer
                    ' than 5 digits is truncated.
                    strReference = Mid(strReference & "            ", 1, 12) & " ChildID=" & ChildID
                    drTemp("SoftwareReference") = strReference
                End If


                ' strTemp is "A" when SessionType contains "Absence" and empty otherwise; it
                ' decides whether a day shows "A" or its day letter.
                strTemp = IIf(InStr(r("SessionType"), "Absence") > 0, "A", "")

                ' Maps Weekday numbers to columns: 1 is Sunday and 7 is Saturday. Tuesday and
                ' Thursday both use "T", and Saturday and Sunday both use "S"; the column tells
                ' them apart. A later row for the same child and day overwrites the earlier value.
                ' Numbers outside 1 to 7 leave the cell as " ". strDayBooked stays "", so it adds
                ' nothing.
                Select Case NumCheck(r("DayOfWeekNo"))
                    Case 1
                        drTemp("SundayBooked") = IIf(strTemp = "A", "A", "S") & strDayBooked
                    Case 2
                        drTemp("MondayBooked") = IIf(strTemp = "A", "A", "M") & strDayBooked
                    Case 3
                        drTemp("TuesdayBooked") = IIf(strTemp = "A", "A", "T") & strDayBooked
                    Case 4
                        drTemp("WednesdayBooked") = IIf(strTemp = "A", "A", "W") & strDayBooked
                    Case 5
                        drTemp("ThursdayBooked") = IIf(strTemp = "A", "A", "T") & strDayBooked
                    Case 6
                        drTemp("FridayBooked") = IIf(strTemp = "A", "A", "F") & strDayBooked
                    Case 7
                        drTemp("SaturdayBooked") = IIf(strTemp = "A", "A", "S") & strDayBooked
                End Select

            Next

            'Post last row to table
            If ChildID > 0 Then
                'Add the previous row to dataset 
                ds.Tables("KMOasisAttendances").Rows.Add(drTemp)
            End If


            '=======================================
            oleAdpt.Update(ds, "KMOasisAttendances")
            ' The Update above sends every added row through the INSERT command generated by the
            ' command builder.
            ds.AcceptChanges()
            Application.DoEvents()
            'Export dataset to the Excel
            '=============================================================================================================
            strFileName = txtFileNameForAttendances.Text
            ' strFileName must be set before this call, because the export method reads the field
            ' rather than a parameter.
            ExportKMFileToOasisExcel(ds.Tables("KMOasisAttendances"))
        End Using
        Finally
            ' Runs on success or failure, restoring the button and hiding the indicators.
            butExportAttendances.Enabled = True
            lblProcessing.Visible = False
            pgbExportProgressBar.Visible = False
        End Try

    End Sub
    ''' <summary>
    ''' Stores every visible child with their family contacts in KMOasisChildrensDetails, using the
    ''' same empty, fill and update pattern as the attendance export, and then exports the table to
    ''' Excel.
    ''' </summary>
    Private Sub butExportChildrensDetails_Click(sender As Object, e As EventArgs) Handles butExportChildrensDetails.Click
        Dim strWhere As String
        Dim strClassList As String
        Dim strYearWeek As String
        Dim strSQL As String
        Dim rView As DataRowView
        Dim dtTemp As DataTable

        ' Here the folder is created before the Try block, so a failure to create it leaves the
        ' button enabled.
        If (Not System.IO.Directory.Exists(strFileLocation)) Then
            System.IO.Directory.CreateDirectory(strFileLocation)
        End If

        butExportChildrensDetails.Enabled = False
        Try
        strWhere = ""

        '=============================================================================
        'To get the selected class
        'So wherever we put Class Id we use it there

        strYearWeek = txtStartYW.Text
        strClassList = ""

        For Each rView In lbClasses.SelectedItems
            strClassList = strClassList & rView("ID") & ","
        Next
        strClassList = strClassList.TrimEnd(",")
        strWhere = strWhere & " ClassID in (" & strClassList & ")"

        strSQL = "SELECT Children.ID AS ChildID, Children.Surname, " & _
                "Children.FirstName, Surname & '  ' & Firstname AS ChildsFullName, " & _
                "Children.DOB,  Families.GuardiansFirstName, " & _
                "Families.GuardiansSurname, Families.EMail, " & _
                "Families.GuardiansHomePhone, Families.GuardiansMobilePhone, " & _
                " Families.PartnersFirstName,  Families.PartnersSurname,  " & _
                " Families.PartnersHomePhone,  Families.PartnersMobilePhone,  " & _
                " Families.EmergenceyContact1, Families.EmergenceyPhone1, Families.EmergenceyMobile1,  " & _
                " Families.EmergenceyContact2, Families.EmergenceyPhone2, Families.EmergenceyMobile2,  " & _
                " Families.EmergenceyContact3, Families.EmergenceyPhone3, Families.EmergenceyMobile3  " & _
                " FROM     Children INNER JOIN " & _
                "Families ON Children.FamilyID = Families.ID WHERE    Children.Visible = True ORDER BY Children.Surname, Children.FirstName "

        ' Children are sorted by surname and then first name, and each is joined to their family.
        dtTemp = gblDBConnector.GetDataTable(strSQL)

        Using oleCon As New OleDbConnection(gblConnectionString), oleAdpt As New OleDbDataAdapter("Select * From KMOasisChildrensDetails", oleCon), OleCommBuilder As New OleDbCommandBuilder(oleAdpt)
            oleCon.Open()
            Dim ds As New DataSet
            Dim ChildID As Long = 0
            Dim drTemp As DataRow = Nothing
            oleAdpt.Fill(ds, "KMOasisChildrensDetails")
            '
            ds.Clear()
            oleAdpt.DeleteCommand = oleCon.CreateCommand
            oleAdpt.DeleteCommand.CommandText = "Delete From" & " KMOasisChildrensDetails "

            oleAdpt.DeleteCommand.ExecuteNonQuery()
            oleAdpt.Update(ds, "KMOasisChildrensDetails")
            ds.AcceptChanges()
            Application.DoEvents()

            lblProcessing.Visible = True
            pgbExportProgressBar.Visible = True
            pgbExportProgressBar.Maximum = dtTemp.Rows.Count
            pgbExportProgressBar.Value = 0

            For Each r As DataRow In dtTemp.Rows
                pgbExportProgressBar.Value = pgbExportProgressBar.Value + 1
                Application.DoEvents()
                ' The same change-of-ID grouping as the attendance export. Each child's first
                ' source row fills the staging row.
                If ChildID <> r("ChildID") Then

                    If ChildID > 0 Then
                        'Add the previous row to dataset 
                        ds.Tables("KMOasisChildrensDetails").Rows.Add(drTemp)
                    End If
                    ChildID = r("ChildID")
                    drTemp = ds.Tables("KMOasisChildrensDetails").NewRow
                    drTemp("ChildID") = ChildID
                    drTemp("Surname") = r("Surname").ToString
                    drTemp("FirstName") = r("FirstName").ToString
                    ' The date is stored as dd/MM/yyyy with a leading apostrophe so Excel keeps it
                    ' as text. For example, 5 March 2019 becomes "'05/03/2019".
                    drTemp("DateOfBirth") = "'" & DateCheck(r("DOB")).ToString("dd/MM/yyyy")

                    drTemp("GuardiansFirstName") = r("GuardiansFirstName").ToString
                    drTemp("GuardiansSurname") = r("GuardiansSurname").ToString
                    ' The apostrophe makes Excel treat the phone number as text, which keeps any
                    ' leading zeros.
                    drTemp("GuardiansHomePhone") = "'" & r("GuardiansHomePhone").ToString
                    drTemp("GuardiansMobilePhone") = "'" & r("GuardiansMobilePhone").ToString

                    drTemp("GuardiansEmail") = r("Email").ToString
                    drTemp("PartnersFirstName") = r("PartnersFirstName").ToString
                    drTemp("PartnersSurname") = r("PartnersSurname").ToString

                    drTemp("EmergenceyContact1Name") = r("EmergenceyContact1").ToString
                    drTemp("EmergenceyContact1Phone1") = r("EmergenceyPhone1").ToString
                    drTemp("EmergenceyContact1Phone2") = r("EmergenceyMobile1").ToString

                    drTemp("EmergenceyContact2Name") = r("EmergenceyContact2").ToString
                    drTemp("EmergenceyContact2Phone1") = r("EmergenceyPhone2").ToString
                    drTemp("EmergenceyContact2Phone2") = r("EmergenceyMobile2").ToString

                    drTemp("EmergenceyContact3Name") = r("EmergenceyContact3").ToString
                    drTemp("EmergenceyContact3Phone1") = r("EmergenceyPhone3").ToString
                    drTemp("EmergenceyContact3Phone2") = r("EmergenceyMobile3").ToString

                End If

            Next
            'Post last row to table
            If ChildID > 0 Then
                'Add the previous row to dataset 
                ds.Tables("KMOasisChildrensDetails").Rows.Add(drTemp)
            End If

            ' Inserts the new staging rows. The DELETE above has already emptied the table.
            oleAdpt.Update(ds, "KMOasisChildrensDetails")
            ds.AcceptChanges()
            Application.DoEvents()
            ' Names the workbook from the child-details file name box before the export.
            strFileName = txtFileNameForChildDetails.Text
            ExportKMFileToOasisExcel(ds.Tables("KMOasisChildrensDetails"))
        End Using
        Finally
            butExportChildrensDetails.Enabled = True
            lblProcessing.Visible = False
            pgbExportProgressBar.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Writes a DataTable to a new workbook at strFileLocation\strFileName through Excel COM
    ''' automation. Row 1 holds the column names and each table row fills the next sheet row. The
    ''' ID, ChgDate and ChgUser columns are skipped.
    ''' </summary>
    Private Sub ExportKMFileToOasisExcel(ByVal dtTemp As DataTable)

        ' For example, folder C:\KM_Oasis_Files and name KM_Oasis_Attendances_ followed by the
        ' week give that path plus ".xlsx"; a name that already has an extension is used as typed.
        Dim strLocation As String = strFileLocation & "\" & strFileName
        If System.IO.Path.GetExtension(strLocation) = "" Then strLocation = strLocation & ".xlsx"
        Dim exApp As Microsoft.Office.Interop.Excel.Application
        Dim exBook As Microsoft.Office.Interop.Excel.Workbook
        Dim exSheet As Microsoft.Office.Interop.Excel.Worksheet


        '========
        'Write to the Excel File
        '================================================================================================================
        Dim dTable As DataTable
        Dim dColumn As DataColumn
        Dim R As DataRow
        Dim columnIndex As Integer
        Dim rowCount As Integer
        Dim OKExportCol As Boolean

        ' If the file exists, the user is asked to replace it, with No as the default. Choosing
        ' No, or a delete that fails (for example while the file is open), leaves the method with
        ' no export and no success message.
        If System.IO.File.Exists(strLocation) Then
            If MessageBox.Show("Do you want to replace from the existing file?", "Export to Excel", _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question, _
                               MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                Try
                    System.IO.File.Delete(strLocation)
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Oops. That Doesnt Look Good")
                    Exit Sub
                End Try
            Else
                Exit Sub
            End If
        End If
        'Setup Interface
        exApp = New Microsoft.Office.Interop.Excel.Application
        Try
        ' Excel is started before this Try, so Finally can still quit it if Workbooks.Add or a
        ' later step throws.
        exBook = exApp.Workbooks.Add
        exSheet = exBook.ActiveSheet
        dTable = dtTemp
        columnIndex = 0
        rowCount = 0
        OKExportCol = True
        ' Skipped columns do not use up a sheet column, so the exported headers stay in contiguous
        ' columns starting at column 1.
        For Each dColumn In dTable.Columns
            If dColumn.ColumnName = "ID" Or dColumn.ColumnName = "ChgDate" Or dColumn.ColumnName = "ChgUser" Then
                OKExportCol = False
            Else
                OKExportCol = True
            End If
            If OKExportCol Then
                columnIndex = columnIndex + 1
                exSheet.Cells(1, columnIndex) = dColumn.ColumnName
            End If
        Next
        'Populate Data
        For Each R In dTable.Rows
            ' Data starts on sheet row 2 because row 1 holds the headers; the first table row goes
            ' to rowCount + 1 = 2.
            rowCount = rowCount + 1
            columnIndex = 0

            For Each dColumn In dTable.Columns
                If dColumn.ColumnName = "ID" Or dColumn.ColumnName = "ChgDate" Or dColumn.ColumnName = "ChgUser" Then
                    OKExportCol = False
                Else
                    OKExportCol = True
                End If
                If OKExportCol Then
                    columnIndex = columnIndex + 1
                    ' From the 18th exported column onward, each value is given a leading
                    ' apostrophe so Excel stores it as text. The count covers only exported
                    ' columns, not the table's column positions.
                    If columnIndex >= 18 Then
                        exSheet.Cells(rowCount + 1, columnIndex) = "'" & R(dColumn.ColumnName).ToString()
                    Else
                        exSheet.Cells(rowCount + 1, columnIndex) = R(dColumn.ColumnName).ToString()
                    End If

                End If

                '===================================================
            Next

        Next
        '=====================================================
        exSheet.Columns.AutoFit()
        ' SaveAs writes to strLocation. Any earlier file was already deleted with the user's
        ' consent.
        exBook.SaveAs(strLocation)
        Finally
            ' Cleanup order: release the sheet, close the workbook without saving again, release
            ' it, quit Excel, and release the application. GC.Collect then finalizes any remaining
            ' COM wrappers so the Excel process can end.
            ReleaseObject(exSheet)
            If exBook IsNot Nothing Then exBook.Close(False)
            ReleaseObject(exBook)
            exApp.Quit()
            ReleaseObject(exApp)
            GC.Collect()
        End Try


        ' Reached only when no exception was thrown; otherwise the exception passes to the calling
        ' handler, whose Finally hides the indicators.
        MsgBox("File Export Successfully!", MsgBoxStyle.OkOnly, "Oasis File Transfer")
        lblProcessing.Visible = False
        pgbExportProgressBar.Visible = False
    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject until the wrapper's reference count reaches zero. The empty Catch
    ''' absorbs errors such as a Nothing argument when Excel setup failed part way.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0

            End While
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Selects every class in the list, calling SetSelected only on items that are not already
    ''' selected.
    ''' </summary>
    Private Sub butSelectAll_Click(sender As Object, e As EventArgs) Handles butSelectAll.Click
        Dim I As Integer
        For I = 0 To lbClasses.Items.Count - 1
            If lbClasses.GetSelected(I) = False Then
                lbClasses.SetSelected(I, True)
            End If
        Next
    End Sub


End Class
