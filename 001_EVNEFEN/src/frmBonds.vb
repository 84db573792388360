''' <summary>
''' Shows bond transactions for one child or for all children in a Janus grid, and sends every
''' invoice, payment, credit, refund, transfer and delete through the modal frmBondAdd dialog. The
''' fields mChildGuid, mChildsName and mFamilyGuid hold the current child context. They are set from
''' the constructor, the child combo or a grid double-click, and each dialog receives them.
''' LoadChildCombo runs before LoadGrid at load, and FormLoading keeps the combo's change handler
''' quiet until the combo is bound. A one-off import folds entry types 1 and 2 into a single net row
''' per child.
''' </summary>
Public Class frmBonds

    Private mChildsName As String

    ''' <summary>
    ''' Stays True while the combo's DataSource is assigned, so the SelectedIndexChanged raised by
    ''' binding is ignored.
    ''' </summary>
    Private FormLoading As Boolean = True
    Private dtBondTransactions As DataTable
    ''' <summary>
    ''' Guid.Empty means the all-children view, in which the entry and delete buttons are hidden.
    ''' </summary>
    Private mChildGuid As Guid = Guid.Empty
    ''' <summary>
    ''' Filled by LoadGrid only while a child is selected; otherwise it keeps the last child's
    ''' value.
    ''' </summary>
    Private mFamilyGuid As String

    ''' <summary>
    ''' A Guid parameter defaulting to Nothing arrives as Guid.Empty, so a parameterless call opens
    ''' the all-children view.
    ''' </summary>
    Public Sub New(Optional ChildGuid As Guid = Nothing, Optional ChildsName As String = "")

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mChildGuid = ChildGuid
        mChildsName = ChildsName

    End Sub

    Private Sub frmBonds_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadChildCombo()
        LoadGrid()

        ' Without support rights, the entry and delete buttons show only while one child is selected.
        If Not clsCentreDetails.IsSuperUser Then
            butBondInvoice.Visible = (mChildGuid <> Guid.Empty)
            butBondPayment.Visible = (mChildGuid <> Guid.Empty)
            butBondCredits.Visible = (mChildGuid <> Guid.Empty)
            butBondRefund.Visible = (mChildGuid <> Guid.Empty)
            butTransfer.Visible = (mChildGuid <> Guid.Empty)
            butDelete.Visible = (mChildGuid <> Guid.Empty)
        End If

        ' Every time the form loads, any Bonds row whose EntryType is null is removed.
        gblDBConnector.ExecuteNonQuery("Delete From Bonds where isnull(EntryType)  ")

    End Sub

    Private Sub LoadGrid()

        Dim strSQL As String
        Dim strBondsWhere As String = ""
        ' A single child's view leaves out entry types 1 and 2, while the all-children view
        ' includes them; -1 is how the Children.Visible flag is compared as true here.
        If mChildGuid <> Guid.Empty Then
            strBondsWhere = "Where Children.ChildrenGuid = '" & mChildGuid.ToString & "' and EntryType <> 1 and EntryType <> 2 and Children.Visible = -1 "
        Else
            strBondsWhere = "Where Children.Visible = -1 "
        End If

        ' The inner join shows only bonds whose ChildGuid matches a child, and BondsGuid is
        ' selected twice so the delete and print handlers can read the cell "BondsGuid".
        strSQL = " SELECT [Surname] & '  ' & [FirstName] AS Childsname, Children.ID as ChildID, Children.ChildrenGuid, Children.FamilyGuid, " &
                                                                " Bonds.BondsGuid as BondGuid, Bonds.BondsDate, Bonds.Bond, Bonds.Payments, Bonds.EntryType, Bonds.Comments, " &
                                                                 " Bonds.BondInvoiceNo, Bonds.BondPaymentNo, Bonds.BondCreditNo, Bonds.BondRefundNo, Bonds.BondsGuid " &
                                                                " FROM Bonds INNER JOIN Children ON Bonds.ChildGuid = Children.ChildrenGuid " & strBondsWhere & " Order By Surname, Firstname, BondsDate "

        dtBondTransactions = gblDBConnector.GetDataTable(strSQL)

        GridEX1.DataSource = dtBondTransactions
        ' Turns on a total row that sums the Bonds and Payments columns across the rows shown.
        GridEX1.TotalRow = Janus.Windows.GridEX.InheritableBoolean.True
        GridEX1.RootTable.Columns("Bonds").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum
        GridEX1.RootTable.Columns("Payments").AggregateFunction = Janus.Windows.GridEX.AggregateFunction.Sum


        If mChildGuid <> Guid.Empty Then
            ' The family is looked up again on each reload, so dialogs opened afterwards get the
            ' selected child's family.
            mFamilyGuid = GetData("FamilyGuid", "Children", "ChildrenGuid = '" & mChildGuid.ToString & "'")
        End If

        ' Re-applied on every reload, so only super users ever see the import button.
        butImport.Visible = clsCentreDetails.IsSuperUser

    End Sub

    Private Sub LoadChildCombo()

        Dim dtChildren As DataTable
        ' GetBool(True) supplies the connector's literal for true, so hidden children are left
        ' out.
        dtChildren = gblDBConnector.GetDataTable("select Surname + ' ' + FirstName  as ChildsName, ChildrenGuid from Children where Visible = " & gblDBConnector.GetBool(True) & " order by Surname,FirstName")
        dtChildren.TableName = "Children"
        ' A placeholder row with a null ChildrenGuid is inserted at index 0, which the change
        ' handler treats as "all children".
        Dim drChildren As DataRow = dtChildren.NewRow
        drChildren("ChildsName") = " ALL CHILDREN "
        dtChildren.Rows.InsertAt(drChildren, 0)
        drChildren.AcceptChanges()
        cmbChildren.DataSource = dtChildren
        cmbChildren.DisplayMember = "ChildsName"
        cmbChildren.ValueMember = "ChildrenGuid"
        ' Cleared before the preselection below, so setting SelectedValue runs the change handler,
        ' which sets the name and buttons and reloads the grid.
        FormLoading = False

        If mChildGuid <> Guid.Empty Then
            cmbChildren.SelectedValue = mChildGuid.ToString
            ' SelectedItem is a DataRowView whose column 0 is ChildsName, so the name passed in is
            ' replaced by the combo's "Surname FirstName" text.
            mChildsName = cmbChildren.SelectedItem(0)
        End If

    End Sub

    ''' <summary>
    ''' Each entry button opens frmBondAdd in its own mode with the current child and family, then
    ''' re-queries the grid so new rows and totals appear.
    ''' </summary>
    Private Sub butAddBond_Click(sender As Object, e As EventArgs) Handles butBondInvoice.Click
        Dim frmBondAdd As New frmBondAdd("Bond Invoice", mChildGuid.ToString, mChildsName, mFamilyGuid)
        frmBondAdd.ShowDialog()
        LoadGrid()

    End Sub

    Private Sub butAddPayment_Click(sender As Object, e As EventArgs) Handles butBondPayment.Click
        Dim frmBondAdd As New frmBondAdd("Bond Payment", mChildGuid.ToString, mChildsName, mFamilyGuid)
        frmBondAdd.ShowDialog()
        LoadGrid()
    End Sub

    Private Sub butBondCredits_Click(sender As Object, e As EventArgs) Handles butBondCredits.Click
        Dim frmBondAdd As New frmBondAdd("Bond Credit", mChildGuid.ToString, mChildsName, mFamilyGuid)
        frmBondAdd.ShowDialog()
        LoadGrid()

    End Sub

    Private Sub butBondRefund_Click(sender As Object, e As EventArgs) Handles butBondRefund.Click
        Dim frmBondAdd As New frmBondAdd("Bond Refund", mChildGuid.ToString, mChildsName, mFamilyGuid)
        frmBondAdd.ShowDialog()
        LoadGrid()

    End Sub

    Private Sub butTransfer_Click(sender As Object, e As EventArgs) Handles butTransfer.Click
        Dim frmBondAdd As New frmBondAdd("Bond Transfer", mChildGuid.ToString, mChildsName, mFamilyGuid)
        frmBondAdd.ShowDialog()
        LoadGrid()
    End Sub

    Private Sub butDelete_Click(sender As Object, e As EventArgs) Handles butDelete.Click

        Dim GridExRow As Janus.Windows.GridEX.GridEXRow
        Dim BondsGuid As Guid

        GridExRow = GridEX1.GetRow

        ' Only a record row can go on; a null row, the total row or any other row type shows the
        ' message instead.
        If (Not IsNothing(GridExRow) AndAlso GridExRow.RowType = Janus.Windows.GridEX.RowType.Record) Then
            Guid.TryParse(GridExRow.Cells("BondsGuid").Value, BondsGuid)

            Dim frmBondAdd As New frmBondAdd("Bond Delete", mChildGuid.ToString, mChildsName, mFamilyGuid)
            ' The grid's bound DataRow is given to the dialog, which handles the actual delete in
            ' "Bond Delete" mode.
            frmBondAdd.RowToDelete = GridExRow.DataRow
            frmBondAdd.ShowDialog()
            LoadGrid()

        Else
            MsgBox("No Receord Selected", , "Really !")
        End If

    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        Dim GridExRow As Janus.Windows.GridEX.GridEXRow

        Dim dtBonds As DataTable

        GridExRow = GridEX1.GetRow

        If (Not IsNothing(GridExRow) AndAlso GridExRow.RowType = Janus.Windows.GridEX.RowType.Record) Then

            ' The row is read again from Bonds by its guid, with quotes doubled; a row of entry
            ' type 1 or 2 gives an empty table.
            dtBonds = gblDBConnector.GetDataTable("Select * From Bonds Where BondsGuid = '" & Replace(Convert.ToString(GridExRow.Cells("BondsGuid").Value), "'", "''") & "' and EntryType <> 1 and EntryType <> 2 ")

            PrintBondReceipts(dtBonds)


        Else
            MsgBox("No Receord Selected", , "Really !")
        End If
    End Sub

    Private Sub cmbChildren_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChildren.SelectedIndexChanged

        If Not FormLoading Then

            ' Index 0 is the "ALL CHILDREN" placeholder, so any higher index is a real child whose
            ' guid is parsed from SelectedValue.
            If cmbChildren.SelectedIndex > 0 Then
                Guid.TryParse(cmbChildren.SelectedValue.ToString, mChildGuid)
                mChildsName = cmbChildren.Text
            Else
                mChildGuid = Guid.Empty
                mChildsName = ""
            End If

            ' Unlike the check at load, this applies to every user, super users included, each
            ' time the selection changes.
            butBondInvoice.Visible = (mChildGuid <> Guid.Empty)
            butBondPayment.Visible = (mChildGuid <> Guid.Empty)
            butBondCredits.Visible = (mChildGuid <> Guid.Empty)
            butBondRefund.Visible = (mChildGuid <> Guid.Empty)
            butTransfer.Visible = (mChildGuid <> Guid.Empty)
            butDelete.Visible = (mChildGuid <> Guid.Empty)

            LoadGrid()

        End If
    End Sub

    Private Sub GridEX1_DoubleClick(sender As Object, e As EventArgs) Handles GridEX1.DoubleClick

        Dim GridExRow As Janus.Windows.GridEX.GridEXRow

        GridExRow = GridEX1.GetRow
        ' Setting the combo raises its change handler, which reloads the grid for the child on the
        ' row that was double-clicked.
        mChildGuid = Guid.Parse(GridExRow.Cells("ChildrenGuid").Value)
        cmbChildren.SelectedValue = mChildGuid.ToString

    End Sub

    Private Sub butPrintRegister_Click(sender As Object, e As EventArgs) Handles butPrintRegister.Click

        Dim dsPrint As dsBonds
        dsPrint = New dsBonds
        Dim drRow As DataRow
        gblDBConnector.FillDataTable(dsPrint.dtCentreDetails, "Select * from CentreDetails")
        ' The register is built from the grid's rows rather than from the database, so it follows
        ' the current child filter.
        For Each GridExRow In GridEX1.GetRows
            drRow = dsPrint.Tables("Bonds").NewRow
            drRow("Childsname") = GridExRow.Cells("Childsname").Value
            drRow("Bond") = GridExRow.Cells("Bonds").Value
            drRow("Payments") = GridExRow.Cells("Payments").Value
            drRow("Comments") = GridExRow.Cells("Comments").Value
            dsPrint.Tables("Bonds").Rows.Add(drRow)
        Next

        ' The report is bound to the filled dsBonds dataset, which holds the centre details and
        ' the copied rows, and is shown modally.
        Dim crBondRegister As crtBondRegister = New crtBondRegister
        crBondRegister.SetDataSource(dsPrint)
        Dim frmBondsViewer As frmReportsViewer = New frmReportsViewer(crBondRegister, "Bond Register ")
        frmBondsViewer.ShowDialog()

    End Sub

    Private Sub butImport_Click(sender As Object, e As EventArgs) Handles butImport.Click

        Dim Reply As MsgBoxResult
        Dim netTotal As Decimal
        Dim BondsDate As Date


        Reply = MsgBox("This can only be run once - Backup before starting", MsgBoxStyle.YesNo, "Continue?")
        If Reply = MsgBoxResult.Yes Then

            ' Rows of every type above 2 are removed first so the rebuild starts again from types
            ' 1 and 2; the final delete removes those, so a second run would have nothing left to
            ' rebuild from.
            gblDBConnector.ExecuteNonQuery("Delete From Bonds Where EntryType > 2 ")
            Using newBondsConn As New OleDb.OleDbConnection(gblConnectionString)
                Dim strFeeSQL As String = "SELECT Children.ID, Children.Surname, Children.FirstName, Children.FamilyID, Children.ChildrenGuid From Children ORDER BY Children.ID "
                Using oledbCommand As New OleDb.OleDbCommand(strFeeSQL, newBondsConn)
                    newBondsConn.Open()
                    Using drBonds = oledbCommand.ExecuteReader
                        While drBonds.Read
                            Dim ChildID As Long = 0
                            Dim FamilyID As Long = 0
                            ChildID = drBonds("ID")
                            FamilyID = drBonds("FamilyID")
                            Console.WriteLine(drBonds("ID").ToString)
                            netTotal = 0
                            BondsDate = Date.MinValue
                            ' A second connection is opened because the outer reader still holds
                            ' the first one open.
                            Using newBondsConn2 As New OleDb.OleDbConnection(gblConnectionString)
                                Dim strFeeSQL2 As String = "SELECT Children.Surname, Children.FirstName, Bonds.* FROM Bonds INNER JOIN Children ON Bonds.ChildID = Children.ID Where Children.ID = " & ChildID
                                Using oledbCommand2 As New OleDb.OleDbCommand(strFeeSQL2, newBondsConn2)
                                    newBondsConn2.Open()
                                    Using drBonds2 = oledbCommand2.ExecuteReader
                                        netTotal = 0
                                        BondsDate = Date.MinValue
                                        While drBonds2.Read
                                            ' The date of the first row read becomes the date of
                                            ' the merged entry.
                                            If BondsDate = Date.MinValue Then
                                                BondsDate = DateCheck(drBonds2("BondsDate"))
                                            End If
                                            ' Type 1 amounts add and type 2 amounts subtract: 500
                                            ' of type 1 and 200 of type 2 give a net total of 300.
                                            If (drBonds2("EntryType") = 1) Then
                                                netTotal = netTotal + DecCheck(drBonds2("Amount"))
                                            End If
                                            If (drBonds2("EntryType") = 2) Then
                                                netTotal = netTotal - DecCheck(drBonds2("Amount"))
                                            End If
                                        End While
                                    End Using
                                End Using
                            End Using
                            ' A positive net total becomes one entry of type 13 with Payments
                            ' equal to the net; a net of zero writes nothing.
                            If netTotal > 0 Then
                                Dim BondPaymentNo As Long = 0
                                Try
                                    ' If reading the maximum fails, the number stays 0 and the new
                                    ' entry is numbered 1.
                                    BondPaymentNo = gblDBConnector.GetSQLValue("Select max(BondPaymentNo) from Bonds")
                                Catch ex As Exception

                                End Try
                                BondPaymentNo = BondPaymentNo + 1

                                ' The date goes in as a #MM/dd/yyyy# literal, and the login name
                                ' has its quotes doubled.
                                gblDBConnector.ExecuteNonQuery("Insert into Bonds (ModifiedBy,ModifiedOn,ChildID, ChildGuid, BondsGUID, EntryType, BondsDate, Comments, FamilyID, Payments, BondPaymentNo) " _
                                                 & " Values  ( '" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "', '" & Date.Now.ToString() & "', " & ChildID & ", '" & drBonds("ChildrenGuid").ToString & "', '" & Guid.NewGuid.ToString & "'," & 13 & ", #" & Format(BondsDate, "MM\/dd\/yyyy") & "#, 'Bond Invoice - Inv #  " & Str(BondPaymentNo) & "', " & FamilyID & ", " & netTotal & ", " & BondPaymentNo & ")")


                            End If
                            ' A negative net total, for example 100 of type 1 against 250 of type
                            ' 2 (net -150), becomes an entry of type 12 numbered from the highest
                            ' BondRefundNo.
                            If netTotal < 0 Then
                                Dim BondPaymentNo As Long = 0
                                Try
                                    BondPaymentNo = gblDBConnector.GetSQLValue("Select max(BondRefundNo) from Bonds")
                                Catch ex As Exception

                                End Try
                                BondPaymentNo = BondPaymentNo + 1

                                ' Multiplying by -1 stores the amount as positive, so the -150
                                ' example is saved as Payments 150.
                                gblDBConnector.ExecuteNonQuery("Insert into Bonds (ModifiedBy,ModifiedOn, ChildID, ChildGuid, BondsGUID, EntryType, BondsDate, Comments, FamilyID, Payments, BondRefundNo) " _
                                                 & " Values  ( '" & Replace(clsCentreDetails.KMLoginFullName, "'", "''") & "', '" & Date.Now.ToString() & "', " & ChildID & ", '" & drBonds("ChildrenGuid").ToString & "', '" & Guid.NewGuid.ToString & "', " & 12 & " , #" & Format(BondsDate, "MM\/dd\/yyyy") & "#, 'Bond Payment - Rec# # " & Str(BondPaymentNo) & "', " & FamilyID & ", " & netTotal * -1 & ", " & BondPaymentNo & ")")

                            End If

                        End While
                    End Using
                End Using
            End Using

            ' Once every child is merged, the original type 1 and type 2 rows are deleted.
            gblDBConnector.ExecuteNonQuery("Delete From Bonds Where EntryType = 1 or EntryType = 2 ")

            MsgBox("Complete")



        End If

    End Sub
End Class
