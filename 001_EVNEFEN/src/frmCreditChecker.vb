' Loads the families that allow credit checking into a grid, showing fees, payments and a running
' balance for one entered year-week, then validates each family and its children and sends them in
' batches to the imported upload web service. btnRefresh_Click fills the grid. Upload walks the
' grid rows, checks them with ValidateFamilyRecord and ValidateChildRecord, and queues the valid
' ones. It hands each batch of up to 20 rows to UploadFailed, which wraps UploadRows, where
' SetCredential and SetParentDetails build the request. The shared strSQL field is rebuilt before
' every query, and Upload reads the Fees, Payments, Balance and Collect cells that only
' btnRefresh_Click adds to the grid.
Imports EVNEFEN.Web_Upload_Referance


Public Class frmCreditChecker

    'This form will preload a grid with all families and then allow the upload as well as other 
    'checks to be done.

    Dim strSQL As String = ""
    Dim WR As New UploadService


    ''' <summary>
    ''' Prefills the week box with the week after the last uploaded one, read from
    ''' clsCentreDetails.CCCALastUpdate; when that value is blank the box keeps its designer text.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable

        'set txt box with the date of the monday of the following week from when data was last uploaded.
        'ie: if data was last uploaded for week 15 then start checker on the week 16.

        If Trim$(clsCentreDetails.CCCALastUpdate) <> "" Then
            Dim CCCAQueryDate As Date = Date.MinValue
            CCCAQueryDate = GetMondayDateFromYW(clsCentreDetails.CCCALastUpdate)
            ' A Date.MinValue result from GetMondayDateFromYW leaves the box unchanged; adding 7
            ' days to that Monday moves to the next week's Monday before it is turned back into a
            ' year-week code.
            If CCCAQueryDate <> Date.MinValue Then
                txtYearWeek.Text = clsYearWeekDates.getYearWeekNumber(CCCAQueryDate.AddDays(7), 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uploads every grid row, but first refuses a week later than the one after the last upload,
    ''' then records the entered week as uploaded when Upload reports success.
    ''' </summary>
    Private Sub btnUploadBalances_Click(sender As Object, e As EventArgs) Handles btnUploadBalances.Click


        'can not upload data if last week has not been uploaded.
        If Trim$(clsCentreDetails.CCCALastUpdate) <> "" Then
            Dim CCCAQueryDate As Date = Date.MinValue
            CCCAQueryDate = GetMondayDateFromYW(clsCentreDetails.CCCALastUpdate)
            Dim strQueryDate As String = ""
            If CCCAQueryDate <> Date.MinValue Then
                ' Same derivation as in Form1_Load: the Monday of the last uploaded week plus 7
                ' days gives the next expected year-week.
                strQueryDate = clsYearWeekDates.getYearWeekNumber(CCCAQueryDate.AddDays(7), 0)
            End If

            ' Val turns the year-week text into a number, e.g. "0352" becomes 352 and "0401"
            ' becomes 401, so the leading year digits let the compare cross years. An entered week
            ' beyond the next expected one is refused; an equal or earlier week passes. If the
            ' stored value could not be converted, strQueryDate stays empty, Val gives 0 and any
            ' positive week is refused.
            If Val(strQueryDate) < Val(txtYearWeek.Text) Then
                MsgBox("You need to upload week " & strQueryDate & " before uploading " & txtYearWeek.Text, vbOKOnly, "Year Week Error")
                Exit Sub
            End If
        End If


        ' Upload returns False for missing credentials, a failed batch or no family sent. Families
        ' that fail validation are skipped without making it False, so the week can still be
        ' recorded as uploaded while some families were never sent.
        Dim blnUploadResult As Boolean = Upload(DataGridViewFamilies.Rows)

        'update centre to indicate that data as been uploaded up to which week.
        If blnUploadResult Then
            'only update date if yw number entered is further in the buss year.
            If Val(txtYearWeek.Text) > Val(clsCentreDetails.CCCALastUpdate) Then
                ' The in-memory centre details change before the database write, so they hold the
                ' new week even if the write below throws.
                clsCentreDetails.CCCALastUpdate = txtYearWeek.Text
                Dim con As New OleDb.OleDbConnection(gblConnectionString)
                Try
                    con.Open()
                    ' The statement has no WHERE clause, so it sets both columns on every row of
                    ' centredetails. OleDb binds ? placeholders by position, so the parameters
                    ' must be added in this order; their names are ignored.
                    Dim cmd As New OleDb.OleDbCommand("update centredetails set CCCALastUpdate = ?, CCCALastUpdateDate = ?", con)
                    cmd.Parameters.AddWithValue("@CCCALastUpdate", txtYearWeek.Text)
                    ' The escaped slashes make the stored text use / rather than the current
                    ' culture's date separator.
                    cmd.Parameters.AddWithValue("@CCCALastUpdateDate", Date.Today.ToString("yyyy\/MM\/dd"))
                    cmd.ExecuteNonQuery()
                    con.Close()
                    con = Nothing
                Catch ex As Exception
                    ' con is set to Nothing only after a successful close, so this closes a
                    ' connection left open when Open or ExecuteNonQuery threw.
                    If con IsNot Nothing Then
                        con.Close()
                        con = Nothing
                    End If
                    MsgBox(ex.Message, vbCritical, "Error updating database")
                End Try
            End If
        End If


    End Sub



    ''' <summary>
    ''' Checks one grid row for the fields the upload needs: recType "Family" covers the parent and
    ''' address, "Accounts" covers the computed money columns. It stops at the first failure, adds
    ''' one message to lstBoxErrors and returns False; any other recType returns True.
    ''' </summary>
    Private Function ValidateFamilyRecord(currRow As DataGridViewRow, recType As String) As Boolean

        Dim completeName As String = ""
        ValidateFamilyRecord = True

        Select Case recType
            Case "Family"
                If IsDBNull(currRow.Cells("ParentSurname").Value) Then
                    lstBoxErrors.Items.Add("Guardians Surname is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                If IsDBNull(currRow.Cells("GuardiansFirstName").Value) Then
                    ' The surname is already known to be non-null here, so it names the family in
                    ' the message.
                    completeName = currRow.Cells("ParentSurname").Value
                    lstBoxErrors.Items.Add(completeName & "-Guardians first name is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                completeName = currRow.Cells("GuardiansFirstName").Value & " " & currRow.Cells("ParentSurname").Value

                ' Or evaluates both sides, which does not throw here because a DBNull value's
                ' ToString gives an empty string of length 0. The CRN must be exactly 10
                ' characters.
                If IsDBNull(currRow.Cells("CRN").Value) Or currRow.Cells("CRN").Value.ToString.Length <> 10 Then
                    lstBoxErrors.Items.Add(completeName & "- Parent CRN is missing or incorrect.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                'check DOB
                If IsDBNull(currRow.Cells("GuardiansDOB").Value) Then
                    lstBoxErrors.Items.Add(completeName & "-Parent DOB is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                If IsDBNull(currRow.Cells("GuardiansStreet").Value) Then
                    lstBoxErrors.Items.Add(completeName & "-Parent Street is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                ' Name, Text1 and Text2 come from the Classifications row joined on the suburb ID
                ' in btnRefresh_Click, so a family with no matching classification fails here.
                If IsDBNull(currRow.Cells("Name").Value) Then
                    lstBoxErrors.Items.Add(completeName & "-Suburb is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                If IsDBNull(currRow.Cells("Text1").Value) Then
                    lstBoxErrors.Items.Add(completeName & "-State is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If

                If IsDBNull(currRow.Cells("Text2").Value) Then
                    lstBoxErrors.Items.Add(completeName & "-Post Code is missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                End If


            Case "Accounts"
                ' Only nulls are rejected. btnRefresh_Click writes 0 when no summary rows exist,
                ' so a zero amount passes. Upload runs this case only after the Family case has
                ' passed, so both name cells are non-null.
                completeName = currRow.Cells("GuardiansFirstName").Value & " " & currRow.Cells("ParentSurname").Value
                If IsDBNull(currRow.Cells("Fees").Value) Then '(accounts)
                    lstBoxErrors.Items.Add(completeName & "-Fees are missing or incorrect.")
                    ValidateFamilyRecord = False
                    Exit Function
                ElseIf IsDBNull(currRow.Cells("Payments").Value) Then '(accounts)
                    lstBoxErrors.Items.Add(completeName & "-Payments are missing.")
                    ValidateFamilyRecord = False
                    Exit Function
                ElseIf IsDBNull(currRow.Cells("Balance").Value) Then '(accounts)
                    lstBoxErrors.Items.Add(completeName & "-Balance is missing.")
                    ValidateFamilyRecord = False
                    Exit Function

                End If
        End Select


    End Function
    ''' <summary>
    ''' Checks every child row loaded for one family. It returns False at the first child with a
    ''' missing surname or first name, a CRN that is not 10 characters, or a DOB that DateCheck maps
    ''' to Date.MinValue. An empty table returns True, so a family with no visible children is still
    ''' valid.
    ''' </summary>
    Private Function ValidateChildRecord(childdatatable As DataTable) As Boolean

        Dim completeName As String = ""
        ValidateChildRecord = True

        'by this stage there can be more than one child record with the same familiy id.

        For Each row As DataRow In childdatatable.Rows

            If IsDBNull(row("Surname")) Then '(child table)
                lstBoxErrors.Items.Add("Child's Surname is missing.")
                ValidateChildRecord = False
                Exit Function
            End If

            If IsDBNull(row("FirstName")) Then '(child table)
                completeName = row("Surname").ToString
                lstBoxErrors.Items.Add(completeName & "-Child's first name is missing.")
                ValidateChildRecord = False
                Exit Function
            End If

            completeName = row("FirstName").ToString & " " & row("Surname").ToString

            If IsDBNull(row("CRN")) Or row("CRN").ToString.Length <> 10 Then
                lstBoxErrors.Items.Add(completeName & "- Child's CRN is missing or incorrect.")
                ValidateChildRecord = False
                Exit Function
            End If

            If DateCheck(row("DOB")) = Date.MinValue Then
                lstBoxErrors.Items.Add(completeName & "- Child's DOB is missing or incorrect.")
                ValidateChildRecord = False
                Exit Function
            End If

        Next

    End Function


    ''' <summary>
    ''' Rebuilds the grid for the entered week: one row per visible family that allows credit
    ''' checks, with Fees and Payments for that week only, Balance as the running total through that
    ''' week, and an empty Collect checkbox.
    ''' </summary>
    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click


        Dim da As New OleDb.OleDbDataAdapter
        Dim dt As New DataTable
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim con As New OleDb.OleDbConnection
        Dim intCounter As Long = 0

        lstBoxErrors.Items.Clear()

        'check that year week entered is not out of bounds.
        If txtYearWeek.Text < "0301" Or txtYearWeek.Text > "1852" Then
            MsgBox("Date Entered is Out of range", vbOKOnly, "Check Year Week")
            Exit Sub
        End If

        con.ConnectionString = gblConnectionString
        con.Open()

        ' GuardiansSurname and Families.ID are aliased because the * also returns the
        ' Classifications columns, including that table's own ID. FamID is the key every later
        ' child and summary query uses.
        strSQL = "SELECT Families.GuardiansSurname as ParentSurname,Families.ID AS FamID, *"
        strSQL += " FROM Families"
        strSQL += " LEFT JOIN Classifications"
        strSQL += " ON Families.GuardiansSuburbID = Classifications.ID"

        strSQL += " WHERE Families.Visible = -1 and Families.AllowCreditCheck = True "
        strSQL += " ORDER BY Families.GuardiansSurname, Families.GuardiansFirstName"

        Dim ada As New OleDb.OleDbDataAdapter(strSQL, gblConnectionString)
        ada.Fill(dt)

        ' These four columns exist only in the in-memory table, not in the database. They are
        ' filled per row below and read back from the grid by Upload.
        Dim dc1 As New DataColumn("Fees")
        Dim dc2 As New DataColumn("Payments")
        Dim dc3 As New DataColumn("Balance")
        Dim dc4 As New DataColumn("Collect")

        dc1.DataType = Type.GetType("System.Decimal")
        dc2.DataType = Type.GetType("System.Decimal")
        dc3.DataType = Type.GetType("System.Decimal")
        dc4.DataType = Type.GetType("System.Boolean")
        dt.Columns.Add(dc1)
        dt.Columns.Add(dc2)
        dt.Columns.Add(dc3)
        dt.Columns.Add(dc4)

        progBarLoad.Visible = True
        progBarLoad.Maximum = dt.Rows.Count

        For Each row As DataRow In dt.Rows

            ' Lets the form repaint and the progress bar advance while the per-family queries run.
            System.Windows.Forms.Application.DoEvents()

            strSQL = "SELECT SUM(AmountDue) AS sumAmountDue,SUM(AmountPaid) AS sumAmountPaid"
            strSQL += " FROM CCBSummary"
            ' FamID is concatenated into the SQL text, while the year-week goes in as the single
            ' positional parameter.
            strSQL += " WHERE FamilyID = " & row("FamID")
            strSQL += " AND YearWeek = ?"

            cmd = New OleDb.OleDbCommand(strSQL, con)
            cmd.Parameters.AddWithValue("@YearWeek", txtYearWeek.Text)
            dr = cmd.ExecuteReader
            dr.Read()

            ' SUM over no matching rows yields null, which is stored as 0 so the Fees and Payments
            ' cells are never null.
            If Not IsDBNull(dr("sumAmountDue")) Then
                row("Fees") = Math.Round(dr("sumAmountDue"), 2)
            Else
                row("Fees") = 0
            End If

            If Not IsDBNull(dr("sumAmountPaid")) Then
                row("Payments") = Math.Round(dr("sumAmountPaid"), 2)
            Else
                row("Payments") = 0
            End If

            dr.Close()
            cmd.Dispose()

            ' The running balance is everything due minus everything paid in all weeks up to and
            ' including the entered one. For example, 300 due and 250 paid across those weeks
            ' gives 50, while Fees and Payments above show only the entered week.
            strSQL = "SELECT SUM(AmountDue) - SUM(AmountPaid)"
            strSQL += " FROM CCBSummary"
            strSQL += " WHERE FamilyID = " & row("FamID")
            strSQL += " AND YearWeek <= ?"

            cmd = New OleDb.OleDbCommand(strSQL, con)
            cmd.Parameters.AddWithValue("@YearWeek", txtYearWeek.Text)

            ' The scalar query runs once for the null test and again to fetch the value; a null
            ' result when there are no rows becomes 0.
            If Not IsDBNull(cmd.ExecuteScalar) Then
                row("Balance") = Math.Round(cmd.ExecuteScalar(), 2)
            Else
                row("Balance") = 0
            End If

            cmd.Dispose()

            intCounter += 1
            ' progBarLoad.Maximum was set to the row count, so the counter ends exactly at the
            ' maximum.
            progBarLoad.Value = intCounter

        Next

        progBarLoad.Visible = False
        con.Close()
        con.Dispose()


        ' Binding the table creates one column per field. Every column is hidden first, and then
        ' only the name, CRN, money and Collect columns are shown.
        With DataGridViewFamilies
            .DataSource = dt
            Dim col As Integer

            'Hide columns
            For col = 0 To .Columns.Count - 1
                .Columns(col).Visible = False
            Next col

            .Columns("GuardiansFirstName").Visible = True
            .Columns("GuardiansFirstName").HeaderText = "First Name"
            .Columns("GuardiansFirstName").MinimumWidth = 100
            .Columns("GuardiansFirstName").ReadOnly = True

            .Columns("ParentSurname").Visible = True
            .Columns("ParentSurname").HeaderText = "Surname"
            .Columns("ParentSurname").MinimumWidth = 100
            .Columns("ParentSurname").ReadOnly = True

            .Columns("CRN").Visible = True
            .Columns("CRN").MinimumWidth = 80
            .Columns("CRN").ReadOnly = True

            .Columns("Fees").Visible = True
            .Columns("Fees").MinimumWidth = 60
            .Columns("Fees").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Fees").DefaultCellStyle.Format = "C2"
            .Columns("Fees").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Fees").ReadOnly = True

            .Columns("Payments").Visible = True
            .Columns("Payments").MinimumWidth = 60
            .Columns("Payments").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Payments").DefaultCellStyle.Format = "C2"
            .Columns("Payments").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Payments").ReadOnly = True

            .Columns("Balance").MinimumWidth = 60
            .Columns("Balance").Visible = True
            .Columns("Balance").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Balance").DefaultCellStyle.Format = "C2"
            .Columns("Balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("Balance").ReadOnly = True

            .Columns("Collect").MinimumWidth = 60
            .Columns("Collect").Visible = True
            .Columns("Collect").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Collect is the only editable column; its ticked state becomes collection_requested
            ' on the uploaded account.
            .Columns("Collect").ReadOnly = False
            .Columns("Collect").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


        End With

    End Sub

    ''' <summary>
    ''' Attaches the user name and password typed on the form to the given service instance; Upload
    ''' rejects blank values before any service is built.
    ''' </summary>
    Private Sub SetCredential(ByVal webservice As UploadService)
        Dim cred As New System.Net.NetworkCredential(txtUser.Text, txtPassword.Text)
        webservice.Credentials = cred
    End Sub

    ''' <summary>
    ''' Uploads only the selected rows. The result is ignored, so unlike the full upload this never
    ''' advances CCCALastUpdate.
    ''' </summary>
    Private Sub btnUploadSingle_Click(sender As Object, e As EventArgs) Handles btnUploadSingle.Click
        Upload(DataGridViewFamilies.SelectedRows)
    End Sub

    ''' <summary>
    ''' Copies one grid row into the Parent sent to the service. Required fields are read directly
    ''' because ValidateFamilyRecord has already rejected nulls for them, while optional contact and
    ''' card fields go through dbNullCheck. The DOB is split into zero-padded text parts, e.g. day 5
    ''' of month 3 gives "05" and "03", plus the four-digit year.
    ''' </summary>
    Private Sub SetParentDetails(parent As Parent, row As DataGridViewRow)
        'add the parents details
        parent.crn = row.Cells.Item("CRN").Value
        parent.first_name = row.Cells.Item("GuardiansFirstName").Value
        parent.last_name = row.Cells.Item("ParentSurname").Value
        parent.home_phone = dbNullCheck(row.Cells.Item("GuardiansHomePhone").Value)
        parent.mobile_phone = dbNullCheck(row.Cells.Item("GuardiansMobilePhone").Value)
        parent.email = dbNullCheck(row.Cells.Item("EMail").Value)
        parent.medicare_number = dbNullCheck(row.Cells.Item("MedicareNo").Value)
        parent.health_care_number = dbNullCheck(row.Cells.Item("HealthCareNo").Value)
        parent.dob_day = Format(row.Cells.Item("GuardiansDOB").Value, "dd")
        parent.dob_month = Format(row.Cells.Item("GuardiansDOB").Value, "MM")
        parent.dob_year = Format(row.Cells.Item("GuardiansDOB").Value, "yyyy")
        parent.licence = dbNullCheck(row.Cells.Item("LicenceNo").Value)
        parent.address_line_1 = row.Cells.Item("GuardiansStreet").Value
        parent.suburb = row.Cells.Item("Name").Value
        parent.state = row.Cells.Item("Text1").Value
        parent.postcode = row.Cells.Item("Text2").Value
    End Sub

    ''' <summary>Uploads one batch; a failed or refused upload gives True, and an exception is shown.</summary>
    Private Function UploadFailed(rows As ArrayList) As Boolean
        ' Inverts UploadRows, so True means stop. An exception is shown and also returns True,
        ' which makes Upload leave its loop.
        Try
            Return Not UploadRows(rows)
        Catch Ex As Exception
            MsgBox(Ex.Message, vbExclamation, "Error")
            'This is probably a failure to connect to the server.
            Return True
        End Try
    End Function

    'Validations
    'Fees must always be a valid number
    'Balance must equal Fees - Payments
    'Year and week must be between 1 and 52
    'Must always have an opening balance type specified


    Private Function UploadRows(rows As ArrayList) As Boolean

        ' Builds one Centre with a Parent for each row in the batch, each holding its visible
        ' children and a single account for the entered week, then sends it in one service call.
        ' Returns True when the service reports success. Otherwise it marks every batch row red,
        ' shows the service messages and returns False.
        Dim rowCount As Long
        Dim index As Long
        Dim mustUpload As Boolean = True
        Dim row As DataGridViewRow

        'A table to store the child records for the selected parent.
        Dim dt As New DataTable
        'A policy to define the use of credentials over SSL
        Dim p As New Microsoft.Web.Services3.Design.Policy
        p.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        Dim mCentre As New Centre
        Dim mWebService As New UploadService


        '1 Setup Centre
        mCentre.centre_name = clsCentreDetails.CentreName
        mCentre.software = "Kindy Manager"

        '2 Assign Credintials
        SetCredential(mWebService)

        '3 Parents
        Dim arrayparents(0) As Parent
        arrayparents(0) = New Parent

        ' index counts filled slots. The ReDim Preserve at the top of each pass grows the array to
        ' index + 1 elements, so three rows fill indices 0, 1 and 2.
        index = 0
        'Loop
        For Each row In rows
            ' 3a increase index
            ReDim Preserve arrayparents(index)
            ' 3b instantiate current parent
            arrayparents(index) = New Parent
            ' 3c assign details
            SetParentDetails(arrayparents(index), row)


            'add the accounts to the parent
            Dim bln As Boolean

            If Not IsDBNull(row.Cells.Item("Collect").Value) Then
                bln = row.Cells.Item("Collect").Value
            End If

            'add the parents childre
            Dim children(0) As Child
            children(0) = New Child

            ' The child query fills the shared table for this family. The table is cleared after
            ' the copy so the next family's Fill does not add to these rows.
            strSQL = "SELECT * FROM Children"
            strSQL += " WHERE FamilyID = " & row.Cells.Item("FamID").Value
            strSQL += " AND Visible = True"
            Dim tmpOleDa As New OleDb.OleDbDataAdapter(strSQL, gblConnectionString)
            tmpOleDa.Fill(dt)
            tmpOleDa.Dispose()

            rowCount = 0
            ' children starts with one empty Child, so a family whose query returns no rows is
            ' sent with that single blank entry; otherwise the array is resized to the row count.
            For Each srow As DataRow In dt.Rows

                ' 3d.a increase children
                ReDim Preserve children(rowCount)
                ' 3d.b instantiate children
                children(rowCount) = New Child

                children(rowCount).crn = srow.Item("CRN")
                children(rowCount).first_name = srow.Item("FirstName")
                children(rowCount).last_name = srow.Item("Surname")
                children(rowCount).dob_day = Format(srow.Item("DOB"), "dd")
                children(rowCount).dob_month = Format(srow.Item("DOB"), "MM")
                children(rowCount).dob_year = Format(srow.Item("DOB"), "yyyy")

                rowCount += 1

            Next
            dt.Clear()

            'add parents account
            Dim accounts(0) As Account
            accounts(0) = New Account

            ' The entered text is read as YYWW: characters 3 and 4 become the week, and "20" plus
            ' characters 1 and 2 become the year. Text shorter than four characters makes
            ' Substring throw, which UploadFailed reports.
            accounts(0).week = txtYearWeek.Text.Substring(2, 2)
            accounts(0).year = "20" & txtYearWeek.Text.Substring(0, 2)
            accounts(0).fees = row.Cells.Item("Fees").Value
            accounts(0).payments = row.Cells.Item("Payments").Value
            accounts(0).balance = row.Cells.Item("Balance").Value

            ' collection_requested is set only when the Collect box is ticked; an untouched box is
            ' DBNull and leaves the Account default.
            If Not IsDBNull(row.Cells.Item("Collect").Value) Then
                If row.Cells.Item("Collect").Value Then
                    accounts(0).collection_requested = True
                End If
            End If

            arrayparents(index).children = children
            arrayparents(index).accounts = accounts


            'highlight rows
            If mustUpload Then
                index += 1
                ' Rows turn green as they are added, before the service answers; a failed upload
                ' recolours the whole batch red below.
                row.DefaultCellStyle.BackColor = Color.LightGreen
            Else
                row.DefaultCellStyle.BackColor = Color.Red
            End If

            row.Selected = False
            System.Windows.Forms.Application.DoEvents()

        Next row
        dt.Dispose()

        If Not mustUpload Then
            ReDim Preserve arrayparents(index - 1)
        End If


        mCentre.parents = arrayparents

        Dim results As Web_Upload_Referance.ReturnStatus
        ' One request carries every parent of the batch; Upload keeps each batch to at most
        ' MAX_REC_PER_UPLOAD rows.
        results = mWebService.Upload(mCentre)

        If results.success Then
            UploadRows = True
        Else

            'highlight the grid rows.
            For Each row In rows
                row.DefaultCellStyle.BackColor = Color.Red
            Next
            MsgBox("Upload failed. " & results.messages, vbOKOnly)
            Return False
        End If

    End Function


    ''' <summary>
    ''' Each row is validated as a family, then its children, then its accounts. Only a row passing
    ''' all three is queued in upload_pending and counted in index, and the queue is sent through
    ''' UploadFailed whenever it fills.
    ''' </summary>
    Private Function Upload(rows As IList) As Boolean
        Dim index As Long
        Dim mustUpload As Boolean = True
        Dim row As DataGridViewRow
        Dim upload_failure As Boolean

        'A table to store the child records for the selected parent. 
        Dim dt As New DataTable
        'about 400-800 tokens for each parent (depend on number of children).
        Const MAX_REC_PER_UPLOAD As Integer = 20

        'validate parameters set for upload.
        If Trim$(txtUser.Text) = "" Or Trim$(txtPassword.Text) = "" Then
            MsgBox("You must supply the username and the password", vbOKOnly, "All Details not Completed")
            Return False
        End If

        'A policy to define the use of credentials over SSL
        Dim p As New Microsoft.Web.Services3.Design.Policy
        p.Assertions.Add(New Microsoft.Web.Services3.Design.UsernameOverTransportAssertion)

        Dim mCentre As New Centre
        Dim mWebService As New UploadService

        '1 Setup Centre
        mCentre.centre_name = clsCentreDetails.CentreName
        mCentre.software = "Kindy Manager"

        '2 Assign Credintials
        SetCredential(mWebService)

        '3 Parents
        Dim arrayparents(0) As Parent
        arrayparents(0) = New Parent

        index = 0

        Dim recCount As Integer = 0

        Dim upload_pending As New ArrayList
        Dim total_rows As Integer = rows.Count
        Dim rowCounter As Integer = 0

        'Loop
        For Each row In rows

            rowCounter = rowCounter + 1
            mustUpload = True

            ' The children are queried only after the family check passes, so a rejected family
            ' costs no child query.
            If ValidateFamilyRecord(row, "Family") Then

                'load child record
                dt.Clear()
                strSQL = "SELECT * FROM Children"
                strSQL += " WHERE FamilyID = " & row.Cells.Item("FamID").Value
                strSQL += " AND Visible = True"
                Dim tmpOleDa As New OleDb.OleDbDataAdapter(strSQL, gblConnectionString)
                tmpOleDa.Fill(dt)
                tmpOleDa.Dispose()


                'validate child data.
                If ValidateChildRecord(dt) Then
                    If ValidateFamilyRecord(row, "Accounts") Then
                        ' Only the grid row is queued; UploadRows reloads its children from the
                        ' database when it builds the request.
                        upload_pending.Add(row)
                    Else
                        mustUpload = False
                    End If
                Else
                    mustUpload = False
                End If

            Else
                mustUpload = False
            End If


            'highlight rows
            If mustUpload Then
                index += 1
                row.DefaultCellStyle.BackColor = Color.LightGreen
            Else
                row.DefaultCellStyle.BackColor = Color.Red
            End If

            row.Selected = False
            System.Windows.Forms.Application.DoEvents()


            'The web service has a limit of how much data can be sent in one request.
            'When the buffer gets to MAX_REC_PER_UPLOAD records, make the uploads and reset the data rows collection.
            If upload_pending.Count >= MAX_REC_PER_UPLOAD Then
                ' rowCounter counts every row seen, valid or not, so the label shows the position
                ' in the whole list.
                lblMsg.Text = "Uploading rec " & rowCounter & "/" & total_rows
                lblMsg.Update()
                upload_failure = UploadFailed(upload_pending)
                upload_pending.Clear()
                'exit processing if an upload fails.
                If upload_failure Then
                    Exit For
                End If
            End If
        Next row

        'After iterating all records,
        'If there are still records that have not been uploaded try to upload.
        If upload_pending.Count > 0 Then
            lblMsg.Text = "Uploading rec " & rowCounter & "/" & total_rows
            lblMsg.Update()
            upload_failure = UploadFailed(upload_pending)
            upload_pending.Clear()
        End If


        'only continue if no errors while uploading parents, and some parents were sent.
        If Not upload_failure AndAlso index > 0 Then
            ' index counts rows that passed validation, so this branch needs at least one valid
            ' row and no failed batch. If every row is invalid, index stays 0 and the result is
            ' False.
            MsgBox("Upload successful.")
            Return True
        Else
            ' The progress label is cleared only on this path; after a success it keeps the text
            ' of the last batch.
            lblMsg.Text = ""
            Return False
        End If

    End Function


    ''' <summary>
    ''' Shows the terms form modally and disposes it once it closes, because a form shown with
    ''' ShowDialog is not disposed on close.
    ''' </summary>
    Private Sub lblTerms_Click(sender As Object, e As EventArgs)
        Dim CCCATermsFrm As New frmCCCATerms
        CCCATermsFrm.ShowDialog()
        CCCATermsFrm.Dispose()
    End Sub
End Class
