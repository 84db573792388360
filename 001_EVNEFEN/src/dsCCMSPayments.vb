Imports System.Data.OleDb

' The rest of the typed DataSet dsCCMSPayments (its tables are in dsCCMSPayments.Designer.vb and
' dsCCMSPayments.2.Designer.vb): the DataSet's tables, the tables' constructors and column
' accessors, the row-change events, the CCMSPayments1 row and the CCMSPayments TableAdapter.

Partial Public Class dsCCMSPayments

    Public Sub New()
        ' Only the DataSet name goes to the base constructor; each table is created, gets its name
        ' from its own constructor, and is then added, so the two properties below find the tables
        ' by TableName.
        MyBase.New("dsCCMSPayments")
        Me.Tables.Add(New CCMSPaymentsDataTable())
        Me.Tables.Add(New CCMSPayments1DataTable())
    End Sub

    Public ReadOnly Property CCMSPayments() As CCMSPaymentsDataTable
        Get
            ' Tables returns Nothing for a missing name, and CType passes Nothing through
            ' unchanged.
            Return CType(Me.Tables("CCMSPayments"), CCMSPaymentsDataTable)
        End Get
    End Property

    Public ReadOnly Property CCMSPayments1() As CCMSPayments1DataTable
        Get
            ' CCMSPayments1 is a separate table with its own row type.
            Return CType(Me.Tables("CCMSPayments1"), CCMSPayments1DataTable)
        End Get
    End Property

    ''' <summary>
    ''' This is the handler signature for the CCMSPaymentsRowChanging event; the argument carries
    ''' the affected row and the DataRowAction.
    ''' </summary>
    Public Delegate Sub CCMSPaymentsRowChangeEventHandler(ByVal sender As Object, ByVal e As CCMSPaymentsRowChangeEvent)

    Public Delegate Sub CCMSPayments1RowChangeEventHandler(ByVal sender As Object, ByVal e As CCMSPayments1RowChangeEvent)

    Partial Public Class CCMSPaymentsDataTable

        ''' <summary>
        ''' The event is declared with the delegate above, so a handler receives the sender and a
        ''' CCMSPaymentsRowChangeEvent holding the row and the action.
        ''' </summary>
        Public Event CCMSPaymentsRowChanging As CCMSPaymentsRowChangeEventHandler

        Public Sub New()
            MyBase.New()
            ' The name must equal the string in the DataSet's CCMSPayments property, which finds
            ' this table by name.
            Me.TableName = "CCMSPayments"
            ' BeginInit and EndInit, DataTable's initialization methods, bracket InitClass so the
            ' table's setup completes as one initialization.
            Me.BeginInit()
            Me.InitClass()
            Me.EndInit()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                ' The count covers every row in Rows, including rows marked deleted that have not
                ' yet been accepted.
                Return Me.Rows.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As CCMSPaymentsRow
            Get
                ' Rows(index) throws IndexOutOfRangeException outside 0 to Count - 1, and the cast
                ' throws if the row at that position is not a CCMSPaymentsRow.
                Return CType(Me.Rows(index), CCMSPaymentsRow)
            End Get
        End Property

        ''' <summary>
        ''' Each ...Column property hands back a cached DataColumn field, so code can index rows by
        ''' column object instead of by name; a field is Nothing until it has been assigned.
        ''' </summary>
        Public ReadOnly Property IDColumn() As DataColumn
            Get
                Return Me.columnID
            End Get
        End Property

        Public ReadOnly Property ChgDateColumn() As DataColumn
            Get
                Return Me.columnChgDate
            End Get
        End Property

        Public ReadOnly Property ChgUserColumn() As DataColumn
            Get
                Return Me.columnChgUser
            End Get
        End Property

        Public ReadOnly Property TypeOfErrorColumn() As DataColumn
            Get
                Return Me.columnTypeOfError
            End Get
        End Property

        Public ReadOnly Property TransactionIDColumn() As DataColumn
            Get
                Return Me.columnTransactionID
            End Get
        End Property

        Public ReadOnly Property ReturnCodeColumn() As DataColumn
            Get
                Return Me.columnReturnCode
            End Get
        End Property

        Public ReadOnly Property ReturnErrorColumn() As DataColumn
            Get
                Return Me.columnReturnError
            End Get
        End Property

        Public ReadOnly Property ReturnMessageColumn() As DataColumn
            Get
                Return Me.columnReturnMessage
            End Get
        End Property

        Public ReadOnly Property LastPageColumn() As DataColumn
            Get
                Return Me.columnLastPage
            End Get
        End Property

        Public ReadOnly Property PaymentLineItemIDColumn() As DataColumn
            Get
                Return Me.columnPaymentLineItemID
            End Get
        End Property

        Public ReadOnly Property ClearingNumberColumn() As DataColumn
            Get
                Return Me.columnClearingNumber
            End Get
        End Property

        Public ReadOnly Property PayeeIDColumn() As DataColumn
            Get
                Return Me.columnPayeeID
            End Get
        End Property

        Public ReadOnly Property CCBApprovalIdColumn() As DataColumn
            Get
                Return Me.columnCCBApprovalId
            End Get
        End Property

        Public ReadOnly Property DatePaidColumn() As DataColumn
            Get
                Return Me.columnDatePaid
            End Get
        End Property

        Public ReadOnly Property FinancialYearColumn() As DataColumn
            Get
                Return Me.columnFinancialYear
            End Get
        End Property

        Public ReadOnly Property InvoiceNumberColumn() As DataColumn
            Get
                Return Me.columnInvoiceNumber
            End Get
        End Property

        Public ReadOnly Property OrganisationInvoiceNumberColumn() As DataColumn
            Get
                Return Me.columnOrganisationInvoiceNumber
            End Get
        End Property

        Public ReadOnly Property PaymentTypeColumn() As DataColumn
            Get
                Return Me.columnPaymentType
            End Get
        End Property

        Public ReadOnly Property RemittanceDescriptionColumn() As DataColumn
            Get
                Return Me.columnRemittanceDescription
            End Get
        End Property

        Public ReadOnly Property ProcessingDateColumn() As DataColumn
            Get
                Return Me.columnProcessingDate
            End Get
        End Property

        Public ReadOnly Property GSTExclusiveAmountColumn() As DataColumn
            Get
                Return Me.columnGSTExclusiveAmount
            End Get
        End Property

        Public ReadOnly Property PaymentOrRefundColumn() As DataColumn
            Get
                Return Me.columnPaymentOrRefund
            End Get
        End Property

        Public ReadOnly Property OffsetIndicatorColumn() As DataColumn
            Get
                Return Me.columnOffsetIndicator
            End Get
        End Property

        ''' <summary>
        ''' EnrolmentID and AttendanceID are the keys the adapter's query joins on to reach the
        ''' enrolment, the child and the attendance week.
        ''' </summary>
        Public ReadOnly Property EnrolmentIDColumn() As DataColumn
            Get
                Return Me.columnEnrolmentID
            End Get
        End Property

        Public ReadOnly Property AttendanceIDColumn() As DataColumn
            Get
                Return Me.columnAttendanceID
            End Get
        End Property

        Public ReadOnly Property ChildFullNameColumn() As DataColumn
            Get
                Return Me.columnChildFullName
            End Get
        End Property

        Public ReadOnly Property ChildIDColumn() As DataColumn
            Get
                Return Me.columnChildID
            End Get
        End Property

        Public ReadOnly Property FamilyIDColumn() As DataColumn
            Get
                Return Me.columnFamilyID
            End Get
        End Property

        ''' <summary>
        ''' WeekEnding comes from the joined attendance, so it is null for a payment with no
        ''' matching attendance; IsWeekEndingNull tests for that.
        ''' </summary>
        Public ReadOnly Property WeekEndingColumn() As DataColumn
            Get
                Return Me.columnWeekEnding
            End Get
        End Property

        Public ReadOnly Property PaymentAmtColumn() As DataColumn
            Get
                Return Me.columnPaymentAmt
            End Get
        End Property

        Public ReadOnly Property RefundAmtColumn() As DataColumn
            Get
                Return Me.columnRefundAmt
            End Get
        End Property

        ''' <summary>
        ''' WeekNumber, PaymentAmt and RefundAmt are not among the columns PaymentsSql selects.
        ''' </summary>
        Public ReadOnly Property WeekNumberColumn() As DataColumn
            Get
                Return Me.columnWeekNumber
            End Get
        End Property
    End Class

    Partial Public Class CCMSPayments1DataTable

        ''' <summary>
        ''' InitVars looks up each column by name; the DataColumnCollection indexer returns Nothing
        ''' for an unknown name, so a name that differs from the InitClass list leaves its field
        ''' Nothing.
        ''' </summary>
        Friend Sub InitVars()
            Me.columnChgDate = MyBase.Columns("ChgDate")
            Me.columnChgUser = MyBase.Columns("ChgUser")
            Me.columnTypeOfError = MyBase.Columns("TypeOfError")
            Me.columnTransactionID = MyBase.Columns("TransactionID")
            Me.columnReturnCode = MyBase.Columns("ReturnCode")
            Me.columnReturnError = MyBase.Columns("ReturnError")
            Me.columnReturnMessage = MyBase.Columns("ReturnMessage")
            Me.columnLastPage = MyBase.Columns("LastPage")
            Me.columnPaymentLineItemID = MyBase.Columns("PaymentLineItemID")
            Me.columnClearingNumber = MyBase.Columns("ClearingNumber")
            Me.columnPayeeID = MyBase.Columns("PayeeID")
            Me.columnCCBApprovalId = MyBase.Columns("CCBApprovalId")
            Me.columnDatePaid = MyBase.Columns("DatePaid")
            Me.columnFinancialYear = MyBase.Columns("FinancialYear")
            Me.columnInvoiceNumber = MyBase.Columns("InvoiceNumber")
            Me.columnOrganisationInvoiceNumber = MyBase.Columns("OrganisationInvoiceNumber")
            Me.columnPaymentType = MyBase.Columns("PaymentType")
            Me.columnRemittanceDescription = MyBase.Columns("RemittanceDescription")
            Me.columnProcessingDate = MyBase.Columns("ProcessingDate")
            Me.columnGSTExclusiveAmount = MyBase.Columns("GSTExclusiveAmount")
            Me.columnPaymentOrRefund = MyBase.Columns("PaymentOrRefund")
            Me.columnOffsetIndicator = MyBase.Columns("OffsetIndicator")
            Me.columnEnrolmentID = MyBase.Columns("EnrolmentID")
            Me.columnAttendanceID = MyBase.Columns("AttendanceID")
            Me.columnChildFullName = MyBase.Columns("ChildFullName")
            Me.columnChildID = MyBase.Columns("ChildID")
            Me.columnFamilyID = MyBase.Columns("FamilyID")
            Me.columnWeekEnding = MyBase.Columns("WeekEnding")
            Me.columnPaymentAmt = MyBase.Columns("PaymentAmt")
            Me.columnRefundAmt = MyBase.Columns("RefundAmt")
            Me.columnWeekNumber = MyBase.Columns("WeekNumber")
            ' Each lookup goes by name, so the order of these lines does not matter.
            Me.columnID = MyBase.Columns("ID")
        End Sub

        Private Sub InitClass()
            ' Each entry is Name:Type; for example, ChgUser:Int32 splits into ChgUser and Int32,
            ' and Type.GetType("System.Int32") gives the column type Int32.
            For Each spec As String In "ChgDate:DateTime,ChgUser:Int32,TypeOfError:String,TransactionID:String,ReturnCode:Int16,ReturnError:String,ReturnMessage:String,LastPage:String,PaymentLineItemID:String,ClearingNumber:String,PayeeID:String,CCBApprovalId:String,DatePaid:DateTime,FinancialYear:String,InvoiceNumber:String,OrganisationInvoiceNumber:String,PaymentType:String,RemittanceDescription:String,ProcessingDate:DateTime,GSTExclusiveAmount:Decimal,PaymentOrRefund:String,OffsetIndicator:String,EnrolmentID:String,AttendanceID:String,ChildFullName:String,ChildID:Int32,FamilyID:Int32,WeekEnding:DateTime,PaymentAmt:Decimal,RefundAmt:Decimal,WeekNumber:String,ID:Int32".Split(","c)
                Dim parts() As String = spec.Split(":"c)
                ' Type.GetType returns Nothing for a name it cannot resolve, so every type after a
                ' colon must be a System type name such as Int16 or DateTime, not a VB keyword
                ' like Integer.
                MyBase.Columns.Add(New DataColumn(parts(0), Type.GetType("System." & parts(1))))
            Next
            ' InitVars must come after the columns exist; if it ran earlier, every field would be
            ' Nothing and the next line would throw NullReferenceException on columnID.
            Me.InitVars()
            ' With AutoIncrement and the default seed 0 and step 1, rows added in memory get ID
            ' values 0, 1, 2 and so on unless a value is supplied.
            Me.columnID.AutoIncrement = True
            Me.columnID.AllowDBNull = False
            ' Unique adds a unique constraint, so with constraints enforced, as they are by
            ' default, a second row with an ID already in the table throws ConstraintException
            ' when it is added.
            Me.columnID.Unique = True
        End Sub

        Public Function NewCCMSPayments1Row() As CCMSPayments1Row
            ' The row is detached until it is added to Rows; the cast relies on NewRowFromBuilder
            ' below returning a CCMSPayments1Row.
            Return CType(Me.NewRow(), CCMSPayments1Row)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            ' DataTable calls this whenever it makes a row, which is how rows from NewRow and rows
            ' loaded into the table become CCMSPayments1Row.
            Return New CCMSPayments1Row(builder)
        End Function

        Protected Overrides Function GetRowType() As Type
            ' This tells DataTable the row type this table creates, matching NewRowFromBuilder.
            Return GetType(CCMSPayments1Row)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            ' DataTable uses this when it copies or clones the table, so a clone is again a
            ' CCMSPayments1DataTable.
            Return New CCMSPayments1DataTable()
        End Function
    End Class

    Partial Public Class CCMSPaymentsRow

        Public Property WeekNumber() As String
            Get
                Try
                    ' The indexer returns DBNull for an empty column, and CType(DBNull, String)
                    ' throws InvalidCastException, which is rethrown as StrongTypingException with
                    ' the cast error kept as the inner exception.
                    Return CType(Me(Me.tableCCMSPayments.WeekNumberColumn), String)
                Catch e As InvalidCastException
                    Throw New StrongTypingException("The value for column 'WeekNumber' in table 'CCMSPayments' is DBNull.", e)
                End Try
            End Get
            Set(value As String)
                Me(Me.tableCCMSPayments.WeekNumberColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' WeekEnding comes through a LEFT JOIN on CCMSAttendance, so a payment whose AttendanceID
        ''' matches no attendance, such as an enrolment advance, has a null WeekEnding; test it here
        ''' before reading it.
        ''' </summary>
        Public Function IsWeekEndingNull() As Boolean
            Return Me.IsNull(Me.tableCCMSPayments.WeekEndingColumn)
        End Function
    End Class

    Public Class CCMSPayments1Row
        Inherits DataRow

        ''' <summary>
        ''' This is called from NewRowFromBuilder with the builder that DataTable supplies.
        ''' </summary>
        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    Public Class CCMSPaymentsRowChangeEvent
        Inherits EventArgs

        ''' <summary>
        ''' Both fields are set once in the constructor and exposed through read-only properties, so
        ''' the event's row and action cannot change after creation.
        ''' </summary>
        Private ReadOnly eventRow As CCMSPaymentsRow
        Private ReadOnly eventAction As DataRowAction

        Public Sub New(ByVal row As CCMSPaymentsRow, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As CCMSPaymentsRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    ''' <summary>
    ''' This has the same shape as CCMSPaymentsRowChangeEvent, for rows of CCMSPayments1.
    ''' </summary>
    Public Class CCMSPayments1RowChangeEvent
        Inherits EventArgs

        Private ReadOnly eventRow As CCMSPayments1Row
        Private ReadOnly eventAction As DataRowAction

        Public Sub New(ByVal row As CCMSPayments1Row, ByVal action As DataRowAction)
            MyBase.New()
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As CCMSPayments1Row
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class

Namespace dsCCMSPaymentsTableAdapters

    ''' <summary>
    ''' The CCMS payments with the child, family and care week each belongs to, for the payment and
    ''' enrolment advance reports: by week, by clearing number or by child, and optionally for one
    ''' approval (before, after or vacation care).
    ''' </summary>
    Public Class CCMSPaymentsTableAdapter
        Inherits TypedTableAdapter

        ''' <summary>
        ''' The {0} placeholder receives the WHERE condition through String.Format in FillPayments.
        ''' The query joins each payment to its attendance by AttendanceID, to its enrolment by
        ''' EnrolmentID, and from the enrolment to its child; all of these are LEFT JOINs, so a
        ''' payment missing any link still appears, with nulls in the joined columns. The
        ''' parentheses nest the joins in the form Access SQL needs for more than two tables, and
        ''' &amp; builds ChildFullName from Surname, a space and FirstName. Rows sort by surname,
        ''' first name, date paid and ID, which keeps each child's payments together in date order.
        ''' </summary>
        Private Const PaymentsSql As String =
            "SELECT CCMSPayments.ID, CCMSPayments.ChgDate, CCMSPayments.ChgUser, CCMSPayments.TypeOfError, CCMSPayments.TransactionID, CCMSPayments.ReturnCode, " &
            "CCMSPayments.ReturnError, CCMSPayments.ReturnMessage, CCMSPayments.LastPage, CCMSPayments.PaymentLineItemID, CCMSPayments.ClearingNumber, CCMSPayments.PayeeID, " &
            "CCMSPayments.CCBApprovalId, CCMSPayments.DatePaid, CCMSPayments.FinancialYear, CCMSPayments.InvoiceNumber, CCMSPayments.OrganisationInvoiceNumber, " &
            "CCMSPayments.PaymentType, CCMSPayments.RemittanceDescription, CCMSPayments.ProcessingDate, CCMSPayments.GSTExclusiveAmount, CCMSPayments.PaymentOrRefund, " &
            "CCMSPayments.OffsetIndicator, CCMSPayments.EnrolmentID, CCMSPayments.AttendanceID, Children.Surname & ' ' & Children.FirstName AS ChildFullName, " &
            "Children.ID AS ChildID, Children.FamilyID, CCMSAttendance.WeekEnding " &
            "FROM ((CCMSPayments LEFT JOIN CCMSAttendance ON CCMSPayments.AttendanceID = CCMSAttendance.FaCSIAAttendanceID) " &
            "LEFT JOIN CCMSEnrolments ON CCMSPayments.EnrolmentID = CCMSEnrolments.FaCSIAEnrolmentID) LEFT JOIN Children ON CCMSEnrolments.ChildID = Children.ID " &
            "WHERE {0} ORDER BY Children.Surname, Children.FirstName, CCMSPayments.DatePaid, CCMSPayments.ID"

        ''' <summary>
        ''' DateValue drops the time of day from WeekEnding, so a week ending stored with a time
        ''' still falls inside a range whose last day is toDate; BETWEEN includes both ends.
        ''' </summary>
        Private Const CareWeek As String = "DateValue(CCMSAttendance.WeekEnding) BETWEEN ? AND ?"
        ''' <summary>
        ''' DatePaid is compared as stored, including any time of day, and BETWEEN includes both
        ''' ends.
        ''' </summary>
        Private Const PaidWeek As String = "CCMSPayments.DatePaid BETWEEN ? AND ?"
        ''' <summary>
        ''' PaymentType is matched exactly against this literal, so a payment whose type is spelt
        ''' differently is not treated as an enrolment advance.
        ''' </summary>
        Private Const EnrolAdv As String = "CCMSPayments.PaymentType = 'CCB Enrolment Advance'"
        ''' <summary>
        ''' The text starts with " AND " so it is appended straight after another condition and is
        ''' never a WHERE clause on its own; its ? takes the approval ID as the last parameter.
        ''' </summary>
        Private Const Approval As String = " AND CCMSPayments.CCBApprovalId = ?"

        ''' <summary>
        ''' OLE DB parameters are positional, so they must come in the order their ? marks appear in
        ''' the finished WHERE text; the condition text must also contain no braces, which
        ''' String.Format would read as placeholders.
        ''' </summary>
        Private Function FillPayments(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, where As String, ParamArray parameters() As OleDbParameter) As Integer
            Return FillTable(dataTable, String.Format(PaymentsSql, where), parameters)
        End Function

        ''' <summary>The payments for the care weeks ending between the two dates.</summary>
        Public Function FillByPaymentWeek(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, fromDate As Date, toDate As Date) As Integer
            ' fromDate and toDate fill the two ? marks of CareWeek in that order.
            Return FillPayments(dataTable, CareWeek, Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        Public Function FillByPaymentWeekByApproval(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, fromDate As Date, toDate As Date, approvalId As String) As Integer
            ' The WHERE text reads CareWeek then Approval, so the parameters run fromDate, toDate,
            ' approvalId.
            Return FillPayments(dataTable, CareWeek & Approval, Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate), Par(OleDbType.VarWChar, approvalId))
        End Function

        Public Function FillByClearingNumber(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, clearingNumber As String) As Integer
            ' There is one ? and one parameter, and no date range applies, so every payment with
            ' this clearing number is returned.
            Return FillPayments(dataTable, "CCMSPayments.ClearingNumber = ?", Par(OleDbType.VarWChar, clearingNumber))
        End Function

        Public Function FillByChildID(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, childID As Integer, fromDate As Date, toDate As Date) As Integer
            ' The WHERE text "Children.ID = ? AND DateValue(...) BETWEEN ? AND ?" takes childID,
            ' fromDate and toDate in that order; testing Children.ID drops payments whose
            ' enrolment links to no child, since their ChildID is null.
            Return FillPayments(dataTable, "Children.ID = ? AND " & CareWeek, Par(OleDbType.Integer, childID), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        Public Function FillByChildIDByApproval(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, childID As Integer, fromDate As Date, toDate As Date, approvalId As String) As Integer
            ' Four ? marks are bound in the order childID, fromDate, toDate, approvalId, matching
            ' Children.ID, the two CareWeek dates and Approval.
            Return FillPayments(dataTable, "Children.ID = ? AND " & CareWeek & Approval, Par(OleDbType.Integer, childID), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate), Par(OleDbType.VarWChar, approvalId))
        End Function

        ''' <summary>The enrolment advances (they belong to no care week, so they go by the date paid).</summary>
        Public Function FillEnrolAdv(dataTable As dsCCMSPayments.CCMSPaymentsDataTable) As Integer
            ' With no parameters the ParamArray is empty, and the query returns every enrolment
            ' advance regardless of date.
            Return FillPayments(dataTable, EnrolAdv)
        End Function

        Public Function FillEnrolAdvByWeek(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, fromDate As Date, toDate As Date) As Integer
            ' PaidWeek makes the two dates bound DatePaid; CareWeek would match no advance,
            ' because WeekEnding is null for payments without an attendance.
            Return FillPayments(dataTable, EnrolAdv & " AND " & PaidWeek, Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        Public Function FillEnrolAdvByWeekByApproval(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, fromDate As Date, toDate As Date, approvalId As String) As Integer
            ' The parameters run fromDate, toDate, approvalId, following PaidWeek and then
            ' Approval.
            Return FillPayments(dataTable, EnrolAdv & " AND " & PaidWeek & Approval, Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate), Par(OleDbType.VarWChar, approvalId))
        End Function

        Public Function FillEnrolAdvByClearingNumber(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, clearingNumber As String) As Integer
            ' The clearing-number test is written inline after EnrolAdv, so this returns only
            ' enrolment advances with that number, with no date limit.
            Return FillPayments(dataTable, EnrolAdv & " AND CCMSPayments.ClearingNumber = ?", Par(OleDbType.VarWChar, clearingNumber))
        End Function

        Public Function FillEnrolAdvByChildID(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, childID As Integer, fromDate As Date, toDate As Date) As Integer
            ' The parameter order childID, fromDate, toDate follows from Children.ID = ? coming
            ' before PaidWeek in the WHERE text.
            Return FillPayments(dataTable, EnrolAdv & " AND Children.ID = ? AND " & PaidWeek, Par(OleDbType.Integer, childID), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate))
        End Function

        Public Function FillEnrolAdvByChildIDByApproval(dataTable As dsCCMSPayments.CCMSPaymentsDataTable, childID As Integer, fromDate As Date, toDate As Date, approvalId As String) As Integer
            ' EnrolAdv has no ? mark, so the four parameters bind childID, fromDate, toDate and
            ' approvalId in the order of the conditions that follow it.
            Return FillPayments(dataTable, EnrolAdv & " AND Children.ID = ? AND " & PaidWeek & Approval, Par(OleDbType.Integer, childID), Par(OleDbType.Date, fromDate), Par(OleDbType.Date, toDate), Par(OleDbType.VarWChar, approvalId))
        End Function
    End Class
End Namespace
