' A Windows form where a child care service enters, for each day of a chosen year-week, how many
' vacancies it has and which age groups, care basis and session types they cover, then uploads
' them through CCMSVacanciesInterface and saves them to the local Vacancy and VacancyHeader
' tables. OnLoad and LoadCombos pick the approval ID from the centre type; for OSHC the user picks
' BSC, ASC or VAC in the combo instead. A valid week number or a new type of care calls
' LoadDefault, which fills the shared VacancyDS with seven blank day rows bound to the grid, while
' btnLastWeek_Click fills it from the most recent saved week. On upload, CheckGrid validates the
' grid, btnUpload_Click builds the request from the checkboxes and grid rows, and only a
' successful upload leads to SaveToDB, which replaces the stored week. VacancyDS,
' SelectedCCBApprovalID and SelectedYearWeek carry state between these handlers, so a week must be
' loaded before uploading.
Imports System.Data.OleDb
Public Class frmVaccancies
    ''' <summary>
    ''' Short care-type code (LDC, FDC, OCC, BSC, ASC or VAC), set by LoadCombos or
    ''' SelectApprovalID; btnReport_Click turns it into the numeric category passed to the bookings
    ''' report.
    ''' </summary>
    Private SelectedTypeOfCare As String

    ''' <summary>
    ''' Approval ID used for the grid rows, the upload request and the saved rows; while it is
    ''' blank, LoadDefault and btnLastWeek_Click do nothing and CheckGrid rejects the upload.
    ''' </summary>
    Private SelectedCCBApprovalID As String

    'ccb approval id for loaded YW
    'if loading have a saved YW; this stores the saved yw's approvalid so that when you load the data and change things it doeasn't get saved with a different ccb
    Private CCBApprovalID As String

    ''' <summary>
    ''' Year-week text accepted by txtYearWeek_TextChanged, or "" when the typed text is not valid;
    ''' CheckGrid copies it into each grid row's YearWeek.
    ''' </summary>
    Private SelectedYearWeek As String

    ''' <summary>
    ''' Created on first load from the database schema of Vacancy and VacancyHeader (no rows
    ''' fetched), plus two form-only columns, DayDate and VDate; later loads only clear it, so the
    ''' grid keeps the same table object.
    ''' </summary>
    Private VacancyDS As DataSet


    ''' <summary>
    ''' 3 x 6 string array handed to UploadVacancies and then to the form that displays its return
    ''' messages after a successful upload.
    ''' </summary>
    Private arMessage(2, 5) As String


    ''' <summary>
    ''' MyBase.OnLoad raises the Load event, so frmVaccancies_Load has already set the upload
    ''' button's visibility before the code below runs.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)

        'allow the user to select ccb approval number
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

            Case TypeOfCentre.FamilyDayCare
                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

            Case TypeOfCentre.Occasional
                lblTypeOfCare.Visible = False
                cbTypeOfCare.Visible = False

            Case TypeOfCentre.OSHC
                lblTypeOfCare.Visible = True
                cbTypeOfCare.Visible = True

        End Select


        ' LoadCombos must run before the approval ID is needed; for non-OSHC centres it sets
        ' SelectedCCBApprovalID directly.
        LoadCombos()

        lblAuthID.Text = clsCentreDetails.AuthorisedPersonnelID
        lblAuth.Text = clsCentreDetails.AuthorisedPersonnelFirstName & " " & clsCentreDetails.AuthorisedPersonnelLastName


        txtServiceEmail.Text = clsCentreDetails.EmailAddress

    End Sub


    ''' <summary>
    ''' Builds a fresh week in VacancyDS: one row per day, Monday to Sunday, each carrying the
    ''' entered year-week and the selected approval ID and nothing else, then binds it to the grid.
    ''' Any unsaved grid edits are lost because the tables are cleared first.
    ''' </summary>
    Private Sub LoadDefault()

        ' The week ending is only filled when the week number validated, and an OSHC centre has no
        ' approval ID until a type of care is chosen; until all three conditions hold nothing is
        ' built.
        If txtWeekEnding.Text <> "" AndAlso Microsoft.VisualBasic.Trim(SelectedCCBApprovalID) <> "" AndAlso txtWeekNo.Text.Length = 4 Then
            Dim r As DataRow
            Dim sSQL As String

            ' FillSchema fetches only column definitions and keys, giving empty tables whose rows
            ' SaveToDB can later insert.
            If VacancyDS Is Nothing Then
                Dim da As New OleDbDataAdapter
                VacancyDS = New DataSet
                sSQL = " SELECT * from Vacancy  "
                da.SelectCommand = New OleDbCommand(sSQL, New OleDbConnection(gblConnectionString))
                da.FillSchema(VacancyDS, SchemaType.Source, "Vacancy")

                ' DayDate and VDate are added after the schema is read; they hold the display
                ' label and real date of each row and are not part of the stored Vacancy columns.
                VacancyDS.Tables("Vacancy").Columns.Add("DayDate", GetType(String))
                VacancyDS.Tables("Vacancy").Columns.Add("VDate", GetType(Date))

                sSQL = " SELECT * from VacancyHeader  "
                da.SelectCommand = New OleDbCommand(sSQL, New OleDbConnection(gblConnectionString))
                da.FillSchema(VacancyDS, SchemaType.Source, "VacancyHeader")
            Else
                VacancyDS.Tables("Vacancy").Clear()
                VacancyDS.Tables("VacancyHeader").Clear()
            End If

            ' The VacancyDate items are rebuilt with the same labels as the rows so that every
            ' row's DayDate matches an item in the list.
            VacancyDate.Items.Clear()

            ' WeekDay numbering runs 1 to 6 for Monday to Saturday and 0 for Sunday;
            ' btnLastWeek_Click reads this numbering back when copying a saved week.
            r = VacancyDS.Tables("Vacancy").NewRow

            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            r("WeekDay") = 1
            ' The escaped slashes keep a literal "/" whatever the culture's date separator is,
            ' which CheckGrid relies on when it parses DayDate back with the same pattern.
            r("DayDate") = "Mon " & GetMondayDateFromYW(txtWeekNo.Text).ToString("dd\/MM\/yyyy")
            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text)
            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)

            r = VacancyDS.Tables("Vacancy").NewRow


            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            r("WeekDay") = 2
            r("DayDate") = "Tue " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(1).ToString("dd\/MM\/yyyy")
            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(1)
            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)
            r = VacancyDS.Tables("Vacancy").NewRow


            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            r("WeekDay") = 3
            r("DayDate") = "Wed " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(2).ToString("dd\/MM\/yyyy")
            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(2)

            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)
            r = VacancyDS.Tables("Vacancy").NewRow


            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            r("WeekDay") = 4
            r("DayDate") = "Thu " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(3).ToString("dd\/MM\/yyyy")

            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(3)

            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)
            r = VacancyDS.Tables("Vacancy").NewRow


            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            r("WeekDay") = 5
            r("DayDate") = "Fri " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(4).ToString("dd\/MM\/yyyy")
            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(4)

            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)
            r = VacancyDS.Tables("Vacancy").NewRow


            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            r("WeekDay") = 6
            r("DayDate") = "Sat " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(5).ToString("dd\/MM\/yyyy")
            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(5)
            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)
            r = VacancyDS.Tables("Vacancy").NewRow


            r("YearWeek") = txtWeekNo.Text
            r("ApprovalID") = SelectedCCBApprovalID
            ' Sunday is stored as 0 but dated Monday plus 6 days, so it is the last day of the
            ' week.
            r("WeekDay") = 0
            r("DayDate") = "Sun " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(6).ToString("dd\/MM\/yyyy")
            r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(6)
            VacancyDate.Items.Add(r("DayDate"))

            VacancyDS.Tables("Vacancy").Rows.Add(r)

            ' With AutoGenerateColumns off, the grid shows only its predefined columns, so the
            ' extra and key columns of the table stay hidden unless a column binds them.
            DataGridView1.AutoGenerateColumns = False
            DataGridView1.DataSource = VacancyDS.Tables("Vacancy")

            ' The authorised person is refreshed for the approval ID in use, and the labels are
            ' read afterwards so they show that person rather than the one shown at form load.
            SetAuthorisedPersonDetails(SelectedCCBApprovalID, Nothing)
            lblAuth.Text = clsCentreDetails.AuthorisedPersonnelFirstName & " " & clsCentreDetails.AuthorisedPersonnelLastName
            lblAuthID.Text = clsCentreDetails.AuthorisedPersonnelID

        End If
    End Sub


    ''' <summary>
    ''' For single-type centres this fixes the care code and approval ID with no user choice; for
    ''' OSHC it only fills the combo, and the ID is chosen later by SelectApprovalID.
    ''' </summary>
    Private Sub LoadCombos()
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "LDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                lblApprovalNo.Text = SelectedCCBApprovalID

            Case TypeOfCentre.FamilyDayCare
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "FDC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                lblApprovalNo.Text = SelectedCCBApprovalID

            Case TypeOfCentre.Occasional
                cbTypeOfCare.Visible = False
                SelectedTypeOfCare = "OCC"
                CCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                lblApprovalNo.Text = SelectedCCBApprovalID
                ' child care only have casual
                chkPermanent.Checked = False
                chkPermanent.Enabled = False

            Case TypeOfCentre.OSHC


                ' The selection is reset before the items are cleared so the combo starts with
                ' nothing chosen.
                cbTypeOfCare.SelectedIndex = -1
                cbTypeOfCare.Items.Clear()
                cbTypeOfCare.BorderStyle = MTGCComboBox.TipiBordi.TreeD
                cbTypeOfCare.LoadingType = MTGCComboBox.CaricamentoCombo.Manual
                cbTypeOfCare.ColumnNum = 2
                cbTypeOfCare.ColumnWidth = "40;40"

                ' Col1 holds the care code that SelectApprovalID switches on and Col2 shows the
                ' matching approval ID, hence the two 40-wide columns.
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("BSC", clsCentreDetails.ServiceCCBApprovalIDBSC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("ASC", clsCentreDetails.ServiceCCBApprovalIDASC, "", ""))
                cbTypeOfCare.Items.Add(New MTGCComboBoxItem("VAC", clsCentreDetails.ServiceCCBApprovalIDVAC, "", ""))

        End Select

    End Sub

    ''' <summary>
    ''' Returns True once SelectedCCBApprovalID is set for the centre type. For OSHC with nothing
    ''' chosen it shows a message and returns False; a centre type outside the four cases falls
    ''' through and returns False, the default for a Boolean function.
    ''' </summary>
    Private Function SelectApprovalID() As Boolean
        Select Case clsCentreDetails.CentreType
            Case TypeOfCentre.LongDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDLDC
                Return True

            Case TypeOfCentre.FamilyDayCare
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDFDC
                Return True

            Case TypeOfCentre.Occasional
                SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDOCC
                Return True


            Case TypeOfCentre.OSHC

                If cbTypeOfCare.Text = "" Then
                    MsgBox("Please Select a Valid Type of Care - Thank You", MsgBoxStyle.OkOnly, "Type of Care")
                    Return False
                Else
                    ' Compares the code in Col1, not the displayed text, to pick the matching
                    ' approval ID.
                    Select Case cbTypeOfCare.SelectedItem.Col1.ToString
                        Case "BSC"
                            SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDBSC
                            SelectedTypeOfCare = "BSC"
                        Case "ASC"
                            SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDASC
                            SelectedTypeOfCare = "ASC"
                        Case "VAC"
                            SelectedCCBApprovalID = clsCentreDetails.ServiceCCBApprovalIDVAC
                            SelectedTypeOfCare = "VAC"

                    End Select
                    ' no age group for vacay care
                    chk024.Checked = False
                    chk024.Enabled = False
                    chk2535.Checked = False
                    chk2535.Enabled = False
                    chk36.Checked = False
                    chk36.Enabled = False

                    ' BSC and ASC leave Other as the only session type; VAC re-enables full and
                    ' half day because the user may switch from BSC or ASC, which disabled them,
                    ' to VAC.
                    If cbTypeOfCare.SelectedItem.Col1.ToString = "BSC" OrElse cbTypeOfCare.SelectedItem.Col1.ToString = "ASC" Then
                        chkFullDay.Checked = False
                        chkFullDay.Enabled = False
                        chkHalfDay.Checked = False
                        chkHalfDay.Enabled = False

                    Else
                        chkFullDay.Enabled = True
                        chkHalfDay.Enabled = True

                    End If
                    Return True
                End If
        End Select

    End Function

    ''' <summary>
    ''' Runs on every keystroke; the message is suppressed while the box has focus so a half-typed
    ''' week does not raise it, but it shows when the text is set with the box unfocused.
    ''' </summary>
    Private Sub txtYearWeek_TextChanged(sender As Object, e As EventArgs) Handles txtWeekNo.TextChanged
        If clsYearWeekDates.ValidateYearWeek(txtWeekNo.Text) = False Then
            If Not txtWeekNo.Focused Then
                MsgBox("Not a Valid Week Number", MsgBoxStyle.OkOnly, "Year Week Number")
            End If

            txtWeekEnding.Clear()
            SelectedYearWeek = ""
        Else
            ' Week ending is the Monday of the week plus 6 days, i.e. the Sunday, the same date
            ' btnUpload_Click sends as WeekEnding.
            txtWeekEnding.Text = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtWeekNo.Text)))
            SelectedYearWeek = txtWeekNo.Text
            ' A valid week always reloads blank days, discarding anything already entered in the
            ' grid.
            LoadDefault()
        End If


    End Sub

    Private Sub cbTypeOfCare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTypeOfCare.SelectedIndexChanged

        ' Only when a type of care is resolved are the label and grid refreshed; a blank OSHC
        ' choice leaves the previous week in place.
        If SelectApprovalID() Then

            lblApprovalNo.Text = SelectedCCBApprovalID
            LoadDefault()

        End If

    End Sub

    ''' <summary>
    ''' Turns a Boolean or DBNull into the "Y"/"N" strings the upload expects. True always gives
    ''' "Y"; False or DBNull give "N" when null is False, and Nothing when null is True. For
    ''' example, BoolToStr(False, True) gives Nothing, while BoolToStr(False, False) gives "N".
    ''' </summary>
    Private Function BoolToStr(ByVal b As Object, ByVal null As Boolean) As String
        If IsDBNull(b) Then
            'if allowe d to be null on firm then keep as null
            If null Then
                Return Nothing
            Else
                Return "N"
            End If

        ElseIf CBool(b) Then
            Return "Y"
        Else
            If null Then
                Return Nothing
            Else
                Return "N"
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns SQL literal text rather than a value: "null" for DBNull, otherwise "True" or "False"
    ''' from CBool.
    ''' </summary>
    Private Function BoolToDBStr(ByVal b As Object) As String
        If IsDBNull(b) Then
            Return "null"
        ElseIf CBool(b) Then
            Return "True"
        Else
            Return "False"
        End If

    End Function

    ''' <summary>
    ''' Validates with CheckGrid, builds the care-provided header from the checkboxes and the
    ''' per-day vacancies from the grid, uploads it, and only on success saves the week locally and
    ''' shows the returned messages.
    ''' </summary>
    Private Sub btnUpload_Click(sender As Object, e As EventArgs) Handles btnUpload.Click

        Dim updatecarerequest As CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Input
        Dim r As DataGridViewRow
        Dim dr As DataRowView
        Dim v As CCMSVacanciesInterface.Vacancy
        Dim arV As ArrayList
        Dim returnvalue As CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Output
        Dim sAPP As String

        'storeauthorisedperson details for ccbApprovalid selected on form - stored in clscentredetails
        If CheckGrid() Then

            sAPP = Nothing
            ' Loads the authorised person for the approval ID being uploaded into
            ' clsCentreDetails, which the request fields below then read.
            SetAuthorisedPersonDetails(SelectedCCBApprovalID, sAPP)
            updatecarerequest = New CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Input
            updatecarerequest.CareProvidedUpdate = New CCMSVacanciesInterface.CareProvidedUpdate
            With updatecarerequest.CareProvidedUpdate
                ' The week is recomputed from txtWeekNo rather than read back from txtWeekEnding.
                .WeekEnding = DateAdd(DateInterval.Day, 6, DateCheck(GetMondayDateFromYW(txtWeekNo.Text)))
                .WeekEndingSpecified = True
                ' Service operational is always "Y" or "N", never left empty.
                .ServiceOperational = BoolToStr(chkOperational.Checked, False)
                .AuthorisedPersonFirstName = clsCentreDetails.AuthorisedPersonnelFirstName
                .AuthorisedPersonId = clsCentreDetails.AuthorisedPersonnelID
                .AuthorisedPersonLastName = clsCentreDetails.AuthorisedPersonnelLastName
                ' Passing Not Enabled means a disabled box is sent as no value, while an enabled
                ' but unticked box is sent as "N".
                .CareProvided0To24Months = BoolToStr(chk024.Checked, Not chk024.Enabled)
                .CareProvided25To35Months = BoolToStr(chk2535.Checked, Not chk2535.Enabled)
                .CareProvided36PlusMonthsNotAtSchool = BoolToStr(chk36.Checked, Not chk36.Enabled)
                .CareProvidedSchoolChild = BoolToStr(chkSchool.Checked, Not chkSchool.Enabled)
                ' For the occasional care approval ID, CareProvidedPermanent stays Nothing, so the
                ' per-day Permanent flag below is never filled either.
                If SelectedCCBApprovalID <> clsCentreDetails.ServiceCCBApprovalIDOCC Then
                    .CareProvidedPermanent = BoolToStr(chkPermanent.Checked, False)
                End If

                .CareProvidedCasual = BoolToStr(chkCasual.Checked, False)
                .CareProvidedFullDay = BoolToStr(chkFullDay.Checked, Not chkFullDay.Enabled)
                .CareProvidedHalfDay = BoolToStr(chkHalfDay.Checked, Not chkHalfDay.Enabled)
                .CareProvidedPeriodOther = BoolToStr(chkOther.Checked, Not chkOther.Enabled)
                .CCBApprovalId = SelectedCCBApprovalID
                .TotalVacancies = CStr(NumCheck(txtTotalVacancies.Text))

            End With

            arV = New ArrayList

            'only add if service opperational
            If chkOperational.Checked Then
                For Each r In DataGridView1.Rows
                    ' Rows with no bound record, or with no VDate, are skipped as empty.
                    If r.DataBoundItem Is Nothing Then
                        'record contains no data
                    Else
                        dr = CType(r.DataBoundItem, System.Data.DataRowView)
                        If IsDBNull(dr("VDate")) Then
                            'record contains no data
                        Else
                            v = New CCMSVacanciesInterface.Vacancy

                            ' A daily flag is filled only when the matching service-level category
                            ' is "Y"; otherwise it stays Nothing. A DBNull cell becomes "N", since
                            ' null is passed as False.
                            If updatecarerequest.CareProvidedUpdate.CareProvided0To24Months = "Y" Then
                                v.Vacancy0To24Months = BoolToStr(dr("0To24"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvided25To35Months = "Y" Then
                                v.Vacancy25To35Months = BoolToStr(dr("25To35"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvided36PlusMonthsNotAtSchool = "Y" Then
                                v.Vacancy36PlusMonthsNotAtSchool = BoolToStr(dr("36Plus"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvidedSchoolChild = "Y" Then
                                v.VacancySchoolChild = BoolToStr(dr("SchoolChild"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvidedPermanent = "Y" Then
                                v.VacancyPermanent = BoolToStr(dr("Permanent"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvidedCasual = "Y" Then
                                v.VacancyCasual = BoolToStr(dr("Casual"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvidedFullDay = "Y" Then
                                v.VacancyFullDay = BoolToStr(dr("FullDay"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvidedHalfDay = "Y" Then
                                v.VacancyHalfDay = BoolToStr(dr("HalfDay"), False)
                            End If

                            If updatecarerequest.CareProvidedUpdate.CareProvidedPeriodOther = "Y" Then
                                v.VacancyPeriodOther = BoolToStr(dr("Other"), False)
                            End If

                            v.VacancyDate = CDate(dr("VDate"))
                            v.VacancyDateSpecified = True
                            ' NumCheck is applied to the cell, and the result is kept as the
                            ' string the interface field takes.
                            v.VacancyNumberofVacancies = CStr(NumCheck(dr("Vacancy")))
                            If clsCentreDetails.CentreType = TypeOfCentre.FamilyDayCare Then
                                v.VacancyPostcode = clsCentreDetails.PostCode
                            End If
                            ' Only days with more than zero vacancies are sent; with Monday at 3
                            ' and Tuesday at 0, only Monday goes into the list.
                            If CDbl(v.VacancyNumberofVacancies) > 0 Then
                                arV.Add(v)
                            End If
                        End If
                    End If
                Next
                ' The ArrayList is copied into the typed Vacancy array the request field requires.
                updatecarerequest.CareProvidedUpdate.ListOfVacancies = CType(arV.ToArray(GetType(CCMSVacanciesInterface.Vacancy)), CCMSVacanciesInterface.Vacancy())


            End If

            returnvalue = New CCMSVacanciesInterface.UpdateCareProvidedandVacancies_Output

            ' Nothing is saved locally unless UploadVacancies reports success, so the stored week
            ' is the one that was uploaded.
            If UploadVacancies(updatecarerequest, returnvalue, arMessage) Then
                SaveToDB(txtWeekNo.Text, SelectedCCBApprovalID, updatecarerequest.CareProvidedUpdate)
                MsgBox("Upload successful", MsgBoxStyle.OkOnly)

                Dim f As New frmDisplayVacanciesReturnMessage(arMessage)
                f.ShowDialog()
                f.Dispose()

            End If

        End If

    End Sub


    ''' <summary>
    ''' Replaces the stored data for one approval ID and year-week: deletes the existing Vacancy and
    ''' VacancyHeader rows, then inserts every grid row and a single header row rebuilt from the
    ''' uploaded request.
    ''' </summary>
    Private Sub SaveToDB(ByVal yw As String, ByVal approval As String, ByVal v As CCMSVacanciesInterface.CareProvidedUpdate)
        Dim sSQLs As String

        ' The header table holds only the one row built below.
        VacancyDS.Tables("VacancyHeader").Clear()

        Dim r As DataRow


        r = VacancyDS.Tables("VacancyHeader").NewRow

        r("YearWeek") = yw
        r("AuthPersonID") = v.AuthorisedPersonId
        r("ApprovalID") = approval
        r("AuthPersonLName") = v.AuthorisedPersonLastName
        r("AuthPersonFName") = v.AuthorisedPersonFirstName
        ' Each flag is stored as the result of comparing with "Y", so both "N" and Nothing are
        ' saved as False. InHomeCareVacancies is not set in btnUpload_Click, so it is saved as
        ' False.
        r("ServiceOperational") = v.ServiceOperational = "Y"
        r("InHomeCare") = v.InHomeCareVacancies = "Y"

        r("0To24") = v.CareProvided0To24Months = "Y"
        r("25To35") = v.CareProvided25To35Months = "Y"
        r("36Plus") = v.CareProvided36PlusMonthsNotAtSchool = "Y"
        r("SchoolChild") = v.CareProvidedSchoolChild = "Y"
        r("Permanent") = v.CareProvidedPermanent = "Y"
        r("Casual") = v.CareProvidedCasual = "Y"
        r("FullDay") = v.CareProvidedFullDay = "Y"
        r("HalfDay") = v.CareProvidedHalfDay = "Y"
        r("Other") = v.CareProvidedPeriodOther = "Y"

        VacancyDS.Tables("VacancyHeader").Rows.Add(r)

        ' The command builder builds insert, update and delete commands from the Vacancy table
        ' itself, so only its own columns are written and the form-only DayDate and VDate are left
        ' out.
        Dim da As New OleDbDataAdapter("select * from [Vacancy]", New OleDbConnection(gblConnectionString))
        Dim cmdbuilder As New OleDbCommandBuilder(da)

        ' OverwriteChanges makes the generated update and delete match rows on the key alone
        ' instead of on every original value.
        cmdbuilder.ConflictOption = ConflictOption.OverwriteChanges

        ' True makes the generated insert name its parameters after the columns.
        da.InsertCommand = cmdbuilder.GetInsertCommand(True)
        da.UpdateCommand = cmdbuilder.GetUpdateCommand
        da.DeleteCommand = cmdbuilder.GetDeleteCommand

        da.TableMappings.Add("Vacancy", "Vacancy")

        ' Setup the Data Adapter
        Dim da2 As New OleDbDataAdapter("select * from VacancyHeader", New OleDbConnection(gblConnectionString))
        Dim bld As New OleDbCommandBuilder(da2)
        da2.InsertCommand = bld.GetInsertCommand

        Dim dbConn As New OleDbConnection(gblConnectionString)
        Try
            dbConn.Open()
            ' delete the data for week  /approvalid /category if it exists

            Dim cmd As New OleDbCommand("Delete from Vacancy where ApprovalID = ? and YearWeek = ?", dbConn)
            ' A Nothing argument becomes "" so the parameter always has a value.
            cmd.Parameters.AddWithValue("@ApprovalID", If(approval, ""))
            cmd.Parameters.AddWithValue("@YearWeek", If(yw, ""))
            cmd.ExecuteNonQuery()
            cmd.CommandText = "Delete from VacancyHeader where ApprovalID = ? and YearWeek = ?"
            cmd.ExecuteNonQuery()

            ' The stored rows were removed above, so every grid row is marked Added and the whole
            ' week is inserted, including days with no vacancies.
            VacancyDS.Tables("Vacancy").AcceptChanges()
            ' SetAdded only works on unchanged rows, which is why AcceptChanges runs first.
            For Each vr As DataRow In VacancyDS.Tables("Vacancy").Rows
                vr.SetAdded()
            Next
            ' Vacancy rows are written before the header.
            da.Update(VacancyDS.Tables("Vacancy"))
            da2.Update(VacancyDS.Tables("VacancyHeader"))

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Exclamation, "Error")
        Finally
            dbConn.Close()
        End Try


    End Sub


    ''' <summary>
    ''' Returns True only if the week can be uploaded. The approval ID must not be blank; with a
    ''' total above zero, at least one age group, one basis and one session checkbox must be ticked.
    ''' Each row with vacancies must have its year-week, day and approval ID, and must tick at least
    ''' one age, basis and session flag. No row may have negative vacancies.
    ''' </summary>
    Private Function CheckGrid() As Boolean
        Dim category As String
        Dim r As DataGridViewRow
        Dim msg As String
        Dim dr As DataRowView
        Dim hasvac As Boolean
        Dim hasage As Boolean
        Dim hasbasis As Boolean
        Dim hassession As Boolean

        Dim TotalVacancies As Integer

        ' The checkbox rules below only apply when the entered total is above zero, so a week with
        ' no vacancies needs no categories.
        TotalVacancies = NumCheck(txtTotalVacancies.Text)

        'Validate NULLS
        If Trim(SelectedCCBApprovalID) = "" Then
            MsgBox("Invalid Approval ID")
            Return False
        End If

        If Not (chk024.Checked Or chk2535.Checked Or chk36.Checked Or chkSchool.Checked) And TotalVacancies > 0 Then
            MsgBox("At least 1 age group must be selected")
            Return False
        End If

        If Not (chkPermanent.Checked Or chkCasual.Checked) And TotalVacancies > 0 Then
            MsgBox("At least one of Permanent or Casual must be selecetd")
            Return False
        End If

        If Not (chkFullDay.Checked Or chkHalfDay.Checked Or chkOther.Checked) And TotalVacancies > 0 Then
            MsgBox("At least one of Full Day,Half Day or Other must be selecetd")
            Return False
        End If


        For Each r In DataGridView1.Rows

            msg = ""
            hasvac = False
            hasage = False
            hasbasis = False
            hassession = False

            'datarecord
            If r.DataBoundItem Is Nothing Then
                'record contains no data
            Else

                dr = CType(r.DataBoundItem, System.Data.DataRowView)
                ' Every bound row gets the current year-week, which is the value SaveToDB later
                ' stores.
                dr("YearWeek") = SelectedYearWeek

                If Not IsDBNull(dr("Vacancy")) AndAlso dr("Vacancy") > 0 Then
                    If IsDBNull(dr("YearWeek")) OrElse dr("YearWeek") = "" Then
                        'this should never hit
                        msg = "Invalid year week"
                        ' Exit For skips the checks below; the message is shown by the check after
                        ' the loop.
                        Exit For

                    End If
                    If IsDBNull(dr("DayDate")) Then
                        'this should never hit
                        msg = "Invalid Day"
                        Exit For
                    Else
                        ' A new DateTimeFormatInfo uses invariant day names, and the "D" format
                        ' uses its LongDatePattern, so a label such as "Mon dd/MM/yyyy" built by
                        ' LoadDefault parses back to the day's date.
                        Dim provider As New System.Globalization.DateTimeFormatInfo
                        provider.LongDatePattern = "ddd dd\/MM\/yyyy"

                        dr("VDate") = Date.ParseExact(CType(dr("DayDate"), String), "D", provider)

                    End If

                    If IsDBNull(dr("ApprovalID")) OrElse dr("ApprovalID") = "" Then
                        'this should never hit
                        msg = "Invalid Approval ID"
                        Exit For
                    End If

                    If Not IsDBNull(dr("0To24")) AndAlso CBool(dr("0To24")) Then
                        hasage = True
                    End If
                    If Not IsDBNull(dr("25To35")) AndAlso CBool(dr("25To35")) Then
                        hasage = True
                    End If
                    If Not IsDBNull(dr("36Plus")) AndAlso CBool(dr("36Plus")) Then
                        hasage = True
                    End If
                    If Not IsDBNull(dr("SchoolChild")) AndAlso CBool(dr("SchoolChild")) Then
                        hasage = True
                    End If
                    If Not IsDBNull(dr("Permanent")) AndAlso CBool(dr("Permanent")) Then
                        hasbasis = True
                    End If

                    If Not IsDBNull(dr("Casual")) AndAlso CBool(dr("Casual")) Then
                        hasbasis = True
                    End If
                    If Not IsDBNull(dr("FullDay")) AndAlso CBool(dr("FullDay")) Then
                        hassession = True
                    End If
                    If Not IsDBNull(dr("HalfDay")) AndAlso CBool(dr("HalfDay")) Then
                        hassession = True
                    End If
                    If Not IsDBNull(dr("Other")) AndAlso CBool(dr("Other")) Then
                        hassession = True
                    End If

                    ' Each later check overwrites msg, so when several groups are missing the
                    ' session message is the one shown.
                    If Not hasage Then
                        msg = "You must select at least one Age Group"

                    End If
                    If Not hasbasis Then
                        msg = "You must select at least one Basis(Permanent/Casual)"

                    End If
                    If Not hassession Then
                        msg = "You must select at least one Session type"

                    End If
                End If


                ' Negative counts are rejected on every row, including rows skipped by the
                ' greater-than-zero block.
                If Not IsDBNull(dr("Vacancy")) AndAlso dr("Vacancy") < 0 Then
                    msg = "Invalid Vacancy"
                End If
                If msg <> "" Then
                    MsgBox(msg)
                    Return False

                End If

            End If
        Next
        ' Reached when Exit For left the loop with a message set.
        If msg <> "" Then
            MsgBox(msg)
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Maps a zero-based offset from Monday to a day label: 0 is "Mon" up to 6 "Sun", -1 also gives
    ''' "Sun", and anything else "". btnLastWeek_Click calls it with its day offset.
    ''' </summary>
    Private Function WeekDayToStr(ByVal wd As Integer) As String
        Select Case wd
            Case 0
                Return "Mon"
            Case 1
                Return "Tue"
            Case 2
                Return "Wed"
            Case 3
                Return "Thu"
            Case 4
                Return "Fri"
            Case 5
                Return "Sat"
            Case 6
                Return "Sun"
            Case -1
                Return "Sun"
            Case Else
                Return ""

        End Select
    End Function

    ''' <summary>
    ''' Pre-fills the entered week from the highest stored year-week for this approval ID, copying
    ''' each day's flags and counts onto the new week's dates, and the header's flags onto the
    ''' checkboxes.
    ''' </summary>
    Private Sub btnLastWeek_Click(sender As Object, e As EventArgs) Handles btnLastWeek.Click
        Dim t As DataTable
        Dim dayt As DataTable
        Dim yw As String
        Dim ccb As String
        Dim sSQL As String
        Dim r As DataRow
        Dim weekmovement As Integer
        Dim v As CCMSVacanciesInterface.Vacancy
        Dim TotalVacancies As Integer


        ' Same preconditions as LoadDefault: a validated week and an approval ID.
        If txtWeekEnding.Text <> "" AndAlso Microsoft.VisualBasic.Trim(SelectedCCBApprovalID) <> "" AndAlso txtWeekNo.Text.Length = 4 Then


            t = New DataTable
            dayt = New DataTable

            ' Takes the stored header with the highest YearWeek for this approval ID, which need
            ' not be the week just before the one entered.
            sSQL = "select top 1 * from VacancyHeader where ApprovalID = ? order by yearweek desc"
            Dim da As New OleDbDataAdapter(sSQL, New OleDbConnection(gblConnectionString))
            da.SelectCommand.Parameters.AddWithValue("@ApprovalID", SelectedCCBApprovalID)
            da.Fill(t)
            If t.Rows.Count > 0 Then
                yw = t.Rows(0).Item("YearWeek").ToString

                ' Sunday, stored as 0, is sorted as 6 so the days come out from Monday onward.
                sSQL = "select * from Vacancy where ApprovalID = ?" &
                       " and YearWeek = ?" &
                       " order by iif(WEEKDAY = 0 , 6,weekday)"

                da = New OleDbDataAdapter(sSQL, New OleDbConnection(gblConnectionString))
                da.SelectCommand.Parameters.AddWithValue("@ApprovalID", SelectedCCBApprovalID)
                da.SelectCommand.Parameters.AddWithValue("@YearWeek", yw)
                da.Fill(dayt)

                'the last weeks yw  may have been left  blank becase the user has never
                'loaded entered the missing days
                If VacancyDS Is Nothing Then
                    Dim da2 As New OleDbDataAdapter
                    VacancyDS = New DataSet
                    sSQL = " SELECT * from Vacancy  "
                    da2.SelectCommand = New OleDbCommand(sSQL, New OleDbConnection(gblConnectionString))
                    da2.FillSchema(VacancyDS, SchemaType.Source, "Vacancy")

                    VacancyDS.Tables("Vacancy").Columns.Add("DayDate", GetType(String))
                    VacancyDS.Tables("Vacancy").Columns.Add("VDate", GetType(Date))

                    sSQL = " SELECT * from VacancyHeader  "
                    da2.SelectCommand = New OleDbCommand(sSQL, New OleDbConnection(gblConnectionString))
                    da2.FillSchema(VacancyDS, SchemaType.Source, "VacancyHeader")

                Else
                    VacancyDS.Tables("Vacancy").Clear()
                    VacancyDS.Tables("VacancyHeader").Clear()
                    ' With no stored days, five blank Monday-to-Friday rows are added so the grid
                    ' still gets a working week; this happens only when VacancyDS already existed.
                    If dayt.Rows.Count = 0 Then
                        r = dayt.NewRow
                        r.Item("WeekDay") = 1
                        dayt.Rows.Add(r)
                        r = dayt.NewRow
                        r.Item("WeekDay") = 2
                        dayt.Rows.Add(r)
                        r = dayt.NewRow
                        r.Item("WeekDay") = 3
                        dayt.Rows.Add(r)
                        r = dayt.NewRow
                        r.Item("WeekDay") = 4
                        dayt.Rows.Add(r)
                        r = dayt.NewRow
                        r.Item("WeekDay") = 5
                        dayt.Rows.Add(r)

                    End If
                End If

                'fill the dropdowns

                VacancyDate.Items.Clear()

                ' The labels use the entered week's dates, not the stored week's, to match the
                ' rows built below.
                VacancyDate.Items.Add("Mon " & GetMondayDateFromYW(txtWeekNo.Text).ToString("dd\/MM\/yyyy"))
                VacancyDate.Items.Add("Tue " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(1).ToString("dd\/MM\/yyyy"))
                VacancyDate.Items.Add("Wed " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(2).ToString("dd\/MM\/yyyy"))
                VacancyDate.Items.Add("Thu " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(3).ToString("dd\/MM\/yyyy"))
                VacancyDate.Items.Add("Fri " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(4).ToString("dd\/MM\/yyyy"))
                VacancyDate.Items.Add("Sat " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(5).ToString("dd\/MM\/yyyy"))
                VacancyDate.Items.Add("Sun " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(6).ToString("dd\/MM\/yyyy"))


                TotalVacancies = 0
                ' build vacancies as per last week  bn;ank vac info
                For Each row As DataRow In dayt.Rows
                    r = VacancyDS.Tables("Vacancy").NewRow
                    ' Copied rows take the entered year-week and current approval ID, so saving
                    ' them does not change the stored source week.
                    r("YearWeek") = txtWeekNo.Text

                    r("ApprovalID") = SelectedCCBApprovalID


                    r("WeekDay") = row("WeekDay")
                    ' Sunday's 0 becomes 7 so that subtracting 1 gives offsets 0 to 6: stored
                    ' WeekDay 3 gives offset 2, label "Wed" and the date Monday plus 2 days.
                    weekmovement = r("WeekDay")
                    If weekmovement = 0 Then
                        weekmovement = 7
                    End If

                    r("DayDate") = WeekDayToStr(weekmovement - 1) & " " & GetMondayDateFromYW(txtWeekNo.Text).AddDays(weekmovement - 1).ToString("dd\/MM\/yyyy")
                    If row("WeekDay") = 0 Then
                        r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(6)
                    Else
                        r("VDate") = GetMondayDateFromYW(txtWeekNo.Text).AddDays(weekmovement - 1)
                    End If

                    r("0To24") = row("0To24")
                    r("25To35") = row("25To35")
                    r("36Plus") = row("36Plus")
                    r("SchoolChild") = row("SchoolChild")
                    r("Permanent") = row("Permanent")
                    r("Casual") = row("Casual")
                    r("FullDay") = row("FullDay")
                    r("HalfDay") = row("HalfDay")
                    r("Other") = row("Other")
                    r("Vacancy") = row("Vacancy")
                    ' The total box ends up as the sum of the copied daily counts, not a stored
                    ' total.
                    TotalVacancies += NumCheck(row("Vacancy"))
                    VacancyDS.Tables("Vacancy").Rows.Add(r)

                Next


                'autoselect carecategory for week

                DataGridView1.AutoGenerateColumns = False
                DataGridView1.DataSource = VacancyDS.Tables("Vacancy")

                ' A category is ticked only if its box is enabled and the stored header had it, so
                ' categories disabled for the current type of care stay unticked; Operational is
                ' copied regardless.
                chk024.Checked = chk024.Enabled AndAlso BoolCheck(t.Rows(0).Item("0To24"))
                chk2535.Checked = chk2535.Enabled AndAlso BoolCheck(t.Rows(0).Item("25To35"))
                chk36.Checked = chk36.Enabled AndAlso BoolCheck(t.Rows(0).Item("36Plus"))
                chkCasual.Checked = chkCasual.Enabled AndAlso BoolCheck(t.Rows(0).Item("Casual"))
                chkFullDay.Checked = chkFullDay.Enabled AndAlso BoolCheck(t.Rows(0).Item("FullDay"))
                chkHalfDay.Checked = chkHalfDay.Enabled AndAlso BoolCheck(t.Rows(0).Item("HalfDay"))
                chkOperational.Checked = BoolCheck(t.Rows(0).Item("ServiceOperational"))
                chkOther.Checked = chkOther.Enabled AndAlso BoolCheck(t.Rows(0).Item("Other"))
                chkPermanent.Checked = chkPermanent.Enabled AndAlso BoolCheck(t.Rows(0).Item("Permanent"))
                chkSchool.Checked = chkSchool.Enabled AndAlso BoolCheck(t.Rows(0).Item("SchoolChild"))
                txtTotalVacancies.Text = CStr(TotalVacancies)

            End If

        End If


    End Sub

    ''' <summary>
    ''' Maps the care code to the number the bookings report expects; an unmatched code leaves ccb
    ''' at 0, the same as LDC.
    ''' </summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnReport.Click
        Dim ccb As Integer

        Select Case SelectedTypeOfCare
            Case "BSC"
                ccb = 1
            Case "ASC"
                ccb = 2
            Case "VAC"
                ccb = 3
            Case "LDC"
                ccb = 0
            Case "OCC"
                ccb = 5
            Case "FDC"
                ccb = 8

        End Select
        ShowBookingsReport(txtWeekNo.Text, ccb)
    End Sub
    ''' <summary>
    ''' When the form is scaled, each grid column's width is multiplied by the horizontal factor; a
    ''' 100-pixel column at factor 1.25 becomes 125.
    ''' </summary>
    Protected Overrides Sub ScaleControl(factor As System.Drawing.SizeF, specified As System.Windows.Forms.BoundsSpecified)
        MyBase.ScaleControl(factor, specified)
        If DataGridView1 IsNot Nothing Then
            For Each c As DataGridViewColumn In DataGridView1.Columns
                c.Width = CInt(c.Width * factor.Width)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Handling the event replaces the grid's default error dialog, so bad cell input is ignored
    ''' without a message.
    ''' </summary>
    Private Sub DataGridView1_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

    End Sub

    ''' <summary>
    ''' Unticking Operational ticks Permanent; ticking it again leaves Permanent as it is.
    ''' </summary>
    Private Sub chkOperational_CheckedChanged(sender As Object, e As EventArgs) Handles chkOperational.CheckedChanged
        If chkOperational.Checked = False Then
            chkPermanent.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Runs from MyBase.OnLoad, so the upload button is hidden before the rest of OnLoad sets up
    ''' the form.
    ''' </summary>
    Private Sub frmVaccancies_Load(sender As Object, e As EventArgs) Handles Me.Load
        btnUpload.Visible = Not clsCentreDetails.DeactivateCCMS
    End Sub
End Class
