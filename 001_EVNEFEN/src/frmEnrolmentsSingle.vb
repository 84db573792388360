' Lists one child's enrolment records in a grid, with the child's and guardian's details on each
' row. The caller sets NameOfChild, DisplayChildID and SelectedTypeOfCare before the form loads,
' because the Load handler uses them right away. FillListView builds an Access SQL query from
' these fields and fills a DataTable through OleDb with the shared gblConnectionString. It then
' copies each result row into the grid cells by position, turning dates and the percentage into
' display text.
Imports System.Data.OleDb


Public Class frmEnrolmentsSingle


    ''' <summary>
    ''' Used as the window title; the query filters by DisplayChildID, not by this name.
    ''' </summary>
    Public NameOfChild As String
    Public DisplayChildID As Long
    ''' <summary>
    ''' Only "LDC", "BSC", "ASC", "VAC" and "FDC" add a FROM clause; all five add the same joins.
    ''' </summary>
    Public SelectedTypeOfCare As String

    ''' <summary>
    ''' When non-empty, this is added to the WHERE clause as one more condition joined with "and".
    ''' </summary>
    Private DisplayOption As String

    Private Sub frmEnrolmentsDetails_Load(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Me.Width = 920

        Me.Left = 5

        Me.Text = NameOfChild

        FillListView()

    End Sub

    ''' <summary>
    ''' Reloads the grid from the database, with one row for each enrolment of the child that
    ''' matches the filters.
    ''' </summary>
    Private Sub FillListView()

        Dim intX As Integer
        Dim mtblenrolist As New DataTable
        Dim mstrsql As String

        Dim datEnrolmentStart As Date
        Dim datServiceLastDate As Date
        Dim datChildDOB As Date
        Dim datGuardianDOB As Date

        Dim dblCCBPercentage As Double

        ' Enrolment end dates not later than 12/31/1899 come back as a single space instead of a
        ' date.
        mstrsql = " SELECT [Surname] & '  ' & [FirstName] AS Child, " & _
                   " Children.CRN as Child_CRN, " & _
                   " Children.DOB as Child_DOB, " & _
                   " Children.ID as ChildID, " & _
                  " CCMSEnrolments.ID as ENID, " & _
                  " CCMSEnrolments.FaCSIAEnrolmentID as EnrolmentID,   " & _
                  " CCMSEnrolments.Status, " & _
                  " CCMSEnrolments.ServiceType, " & _
                  " CCMSEnrolments.RequestEnrolmentAdvance as Advance, " & _
                  " CCMSEnrolments.Type, " & _
                  " CCMSEnrolments.StartDate, " & _
                  " CCMSEnrolments.CCBPercentage, " & _
                  " IIf([EndDate]>#12/31/1899#,[EndDate],' ') AS LastDay, " & _
                  " IIf([DeemedExitDate]>#12/31/1899#,[DeemedExitDate],' ' ) AS DeemedExitDay, " & _
                    " CCMSEnrolments.ParentGuardianCRN as CCMSParent_CRN, " & _
                    " Families.GuardiansSurname & ' ' & Families.GuardiansFirstname as Parent, " & _
                    " Families.GuardiansDOB as Parent_DOB, " & _
                    " Families.CRN as Parent_CRN, " & _
                    " CCMSEnrolments.ServiceProviderEnrolmentReference "

        Select Case SelectedTypeOfCare


            Case Is = "LDC"
                ' The LEFT JOIN keeps a child who has no Families row, leaving the parent columns
                ' blank; the INNER JOIN drops children who have no enrolment.
                mstrsql = mstrsql & " FROM  (Children LEFT JOIN Families ON Children.FamilyID = Families.ID) " & _
                                    "Inner JOIN CCMSEnrolments ON Children.ID = CCMSEnrolments.ChildID "

            Case Is = "BSC"

                mstrsql = mstrsql & " FROM  (Children LEFT JOIN Families ON Children.FamilyID = Families.ID)  " & _
                                "Inner JOIN CCMSEnrolments ON Children.ID = CCMSEnrolments.ChildID "

            Case Is = "ASC"

                mstrsql = mstrsql & " FROM  (Children LEFT JOIN Families ON Children.FamilyID = Families.ID)  " & _
                                    "Inner JOIN CCMSEnrolments ON Children.ID = CCMSEnrolments.ChildID "

            Case Is = "VAC"
                mstrsql = mstrsql & " FROM  (Children LEFT JOIN Families ON Children.FamilyID = Families.ID)  " & _
                                    "Inner JOIN CCMSEnrolments ON Children.ID = CCMSEnrolments.ChildID "

            Case Is = "FDC"

                mstrsql = mstrsql & " FROM  (Children LEFT JOIN Families ON Children.FamilyID = Families.ID) " & _
                                    "Inner JOIN CCMSEnrolments ON Children.ID = CCMSEnrolments.ChildID "

        End Select


        ' Access stores a true Yes/No value as -1, so only children marked visible are returned.
        If DisplayOption > "" Then
            mstrsql = mstrsql & " Where Children.Visible = " & -1 & " and " & DisplayOption
        Else
            mstrsql = mstrsql & " Where Children.Visible = " & -1
        End If

        ' DisplayChildID is a Long, so it goes into the SQL as a plain number with no quotes.
        mstrsql = mstrsql & " and Children.ID = " & DisplayChildID
        ' All rows belong to one child, so in effect they are ordered by StartDate.
        mstrsql = mstrsql & " ORDER BY [Surname] & '  ' & [FirstName], [StartDate] "

        Dim mDadapter As New OleDbDataAdapter(mstrsql, gblConnectionString)
        mDadapter.Fill(mtblenrolist)

        With dgvEnrolments

            Try
                ' Clearing first stops a reload from adding copies of the existing rows.
                .Rows.Clear()

                For intX = 0 To mtblenrolist.Rows.Count - 1

                    Dim mDataRow As New DataGridViewRow

                    ' The new row gets the grid's column layout, so the cell indexes below must
                    ' match the designer's column order.
                    mDataRow.CreateCells(dgvEnrolments)

                    With mDataRow

                        .Cells(0).Value = mtblenrolist.Rows(intX).Item("Child").ToString
                        .Cells(1).Value = mtblenrolist.Rows(intX).Item("Child_CRN").ToString

                        ' Any DOB that DateCheck turns into Date.MinValue is shown as a blank; any
                        ' other date is shown in the current culture's short date format.
                        datChildDOB = DateCheck(mtblenrolist.Rows(intX).Item("Child_DOB").ToString)

                        .Cells(2).Value = IIf(datChildDOB = Date.MinValue, " ", FormatDateTime(datChildDOB, DateFormat.ShortDate))

                        .Cells(3).Value = mtblenrolist.Rows(intX).Item("Parent").ToString
                        .Cells(4).Value = mtblenrolist.Rows(intX).Item("Parent_CRN").ToString

                        datGuardianDOB = DateCheck(mtblenrolist.Rows(intX).Item("Parent_DOB").ToString)
                        .Cells(5).Value = IIf(datGuardianDOB = Date.MinValue, " ", FormatDateTime(datGuardianDOB, DateFormat.ShortDate))

                        .Cells(6).Value = mtblenrolist.Rows(intX).Item("EnrolmentID").ToString

                        .Cells(7).Value = mtblenrolist.Rows(intX).Item("ServiceType").ToString

                        .Cells(8).Value = mtblenrolist.Rows(intX).Item("Type").ToString

                        datEnrolmentStart = DateCheck(mtblenrolist.Rows(intX).Item("StartDate").ToString)

                        .Cells(9).Value = IIf(datEnrolmentStart = Date.MinValue, " ", FormatDateTime(datEnrolmentStart, DateFormat.ShortDate))

                        .Cells(10).Value = mtblenrolist.Rows(intX).Item("Status").ToString

                        ' A blank LastDay from the query is shown blank only if DateCheck returns
                        ' Date.MinValue for it.
                        datServiceLastDate = DateCheck(mtblenrolist.Rows(intX).Item("LastDay").ToString)

                        .Cells(11).Value = IIf(datServiceLastDate = Date.MinValue, " ", FormatDateTime(datServiceLastDate, DateFormat.ShortDate))

                        .Cells(12).Value = mtblenrolist.Rows(intX).Item("Advance").ToString

                        dblCCBPercentage = NumCheck(mtblenrolist.Rows(intX).Item("CCBPercentage"))

                        ' The pattern always shows two decimals: 50 becomes "50.00", 0.5 becomes
                        ' "0.50" and 100 becomes "100.00".
                        .Cells(13).Value = Format(dblCCBPercentage, "##0.00")

                        ' Columns 14 and 15 hold the Children ID and the CCMSEnrolments record ID.
                        ' Code that works with a selected row can read them.
                        .Cells(14).Value = mtblenrolist.Rows(intX).Item("ChildID").ToString

                        .Cells(15).Value = mtblenrolist.Rows(intX).Item("ENID").ToString


                    End With

                    .Rows.Add(mDataRow)

                Next

            Catch ex As Exception
                ' An error partway through leaves the rows added before it in the grid.
                MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            End Try

        End With

        ' This is set after filling, so the columns are sized to the data that was just loaded.
        dgvEnrolments.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells

        ' The designer gave this column AllCellsExceptHeader, which would resize it to its
        ' contents; with None it is not resized, and hiding it keeps the child's name out of view.
        dgvEnrolments.Columns("Child").AutoSizeMode = DataGridViewAutoSizeColumnMode.None

        dgvEnrolments.Columns("Child").Visible = False

    End Sub

End Class
