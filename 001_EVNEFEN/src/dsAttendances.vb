''' <summary>
''' Typed DataSet of the CCMS attendance upload: one row per child, enrolment and week with the
''' fees, hours and counts sent to CCMS, and the upload's outcome.
''' </summary>
Partial Public Class dsAttendances
    Inherits TypedDataSetBase

    Public Sub New()
        ' DispAttendences, spelt with -ences, is the only table; the constructor and the property
        ' look it up by that exact name.
        MyBase.New("dsAttendances", New DispAttendencesDataTable)
    End Sub

    Public ReadOnly Property DispAttendences As DispAttendencesDataTable
        Get
            ' Tables returns Nothing when no table has this name, and CType passes Nothing
            ' through, so a misspelt name gives Nothing here rather than an error.
            Return CType(Tables("DispAttendences"), DispAttendencesDataTable)
        End Get
    End Property

    Public Class DispAttendencesDataTable
        Inherits TypedDataTable(Of DispAttendencesRow)
        Public Sub New()
            ' The list is one string built with &, and it fixes each column's name and type; every
            ' property of DispAttendencesRow reads its column by the same name, so a rename has to
            ' be made in both places.
            MyBase.New("DispAttendences", "Selected:Boolean, ChildID:Integer, FamilyID:Integer, YearWeek, WeekEnding:Date, CCBApprovalID, FaCSIAEnrolmentID, TypeOfCareCode:Integer, " &
                       "TransactionID, AttendanceID, BookedHours:Decimal, AttendedHrs:Decimal, Abs, WeeklyFee:Decimal, FeeForChargedStandardHours:Decimal, " &
                       "FeeForAllChargedHours:Decimal, TotalFee:Decimal, ChargedStandardHours:Decimal, NumberOfAbsences:Integer, ClaimedPeriodsof24HourCare:Integer, " &
                       "ChargedJFAStandardHours:Decimal, FeeforChargedJFAStandardHours:Decimal, FeeForAllChargedJFAHours:Decimal, TotalJFAFee:Decimal, " &
                       "ClaimedMultipleChildCount:Integer, NominatedHours:Integer, SpecialReason, ExtendedHoursReason, Errors, Uploaded:Boolean, Synchronized:Boolean")
        End Sub
    End Class

    Public Class DispAttendencesRow
        Inherits TypedDataRow
        ''' <summary>
        ''' The Friend constructor takes the builder the table passes when it creates a row, so rows
        ''' are made through the table, not with New from outside the assembly.
        ''' </summary>
        Friend Sub New(rb As DataRowBuilder)
            MyBase.New(rb)
        End Sub
        ''' <summary>
        ''' Each property follows one pattern: the getter calls GetValue(Of T) with the column name
        ''' and the setter stores through the DataRow indexer, so the property type must agree with
        ''' the column's type in the list.
        ''' </summary>
        Public Property Selected As Boolean
            Get
                Return GetValue(Of Boolean)("Selected")
            End Get
            Set(value As Boolean)
                Me("Selected") = value
            End Set
        End Property
        ''' <summary>
        ''' ChildID and FamilyID are Integer keys, while CCBApprovalID, FaCSIAEnrolmentID,
        ''' TransactionID and AttendanceID below are strings.
        ''' </summary>
        Public Property ChildID As Integer
            Get
                Return GetValue(Of Integer)("ChildID")
            End Get
            Set(value As Integer)
                Me("ChildID") = value
            End Set
        End Property
        Public Property FamilyID As Integer
            Get
                Return GetValue(Of Integer)("FamilyID")
            End Get
            Set(value As Integer)
                Me("FamilyID") = value
            End Set
        End Property
        ''' <summary>
        ''' YearWeek is a String column, separate from the Date column WeekEnding that follows.
        ''' </summary>
        Public Property YearWeek As String
            Get
                Return GetValue(Of String)("YearWeek")
            End Get
            Set(value As String)
                Me("YearWeek") = value
            End Set
        End Property
        Public Property WeekEnding As Date
            Get
                Return GetValue(Of Date)("WeekEnding")
            End Get
            Set(value As Date)
                Me("WeekEnding") = value
            End Set
        End Property
        Public Property CCBApprovalID As String
            Get
                Return GetValue(Of String)("CCBApprovalID")
            End Get
            Set(value As String)
                Me("CCBApprovalID") = value
            End Set
        End Property
        Public Property FaCSIAEnrolmentID As String
            Get
                Return GetValue(Of String)("FaCSIAEnrolmentID")
            End Get
            Set(value As String)
                Me("FaCSIAEnrolmentID") = value
            End Set
        End Property
        ''' <summary>
        ''' TypeOfCareCode is the one code column typed Integer; the other identifiers in this row
        ''' are strings.
        ''' </summary>
        Public Property TypeOfCareCode As Integer
            Get
                Return GetValue(Of Integer)("TypeOfCareCode")
            End Get
            Set(value As Integer)
                Me("TypeOfCareCode") = value
            End Set
        End Property
        Public Property TransactionID As String
            Get
                Return GetValue(Of String)("TransactionID")
            End Get
            Set(value As String)
                Me("TransactionID") = value
            End Set
        End Property
        Public Property AttendanceID As String
            Get
                Return GetValue(Of String)("AttendanceID")
            End Get
            Set(value As String)
                Me("AttendanceID") = value
            End Set
        End Property
        ''' <summary>
        ''' BookedHours and AttendedHrs are both Decimal, but their names differ in form, so the
        ''' quoted names must be copied exactly.
        ''' </summary>
        Public Property BookedHours As Decimal
            Get
                Return GetValue(Of Decimal)("BookedHours")
            End Get
            Set(value As Decimal)
                Me("BookedHours") = value
            End Set
        End Property
        Public Property AttendedHrs As Decimal
            Get
                Return GetValue(Of Decimal)("AttendedHrs")
            End Get
            Set(value As Decimal)
                Me("AttendedHrs") = value
            End Set
        End Property
        ''' <summary>
        ''' Abs is a String column, not a number.
        ''' </summary>
        Public Property Abs As String
            Get
                Return GetValue(Of String)("Abs")
            End Get
            Set(value As String)
                Me("Abs") = value
            End Set
        End Property
        ''' <summary>
        ''' WeeklyFee and the fee and total columns after it are Decimal, as are the JFA hour and
        ''' fee columns further down.
        ''' </summary>
        Public Property WeeklyFee As Decimal
            Get
                Return GetValue(Of Decimal)("WeeklyFee")
            End Get
            Set(value As Decimal)
                Me("WeeklyFee") = value
            End Set
        End Property
        Public Property FeeForChargedStandardHours As Decimal
            Get
                Return GetValue(Of Decimal)("FeeForChargedStandardHours")
            End Get
            Set(value As Decimal)
                Me("FeeForChargedStandardHours") = value
            End Set
        End Property
        Public Property FeeForAllChargedHours As Decimal
            Get
                Return GetValue(Of Decimal)("FeeForAllChargedHours")
            End Get
            Set(value As Decimal)
                Me("FeeForAllChargedHours") = value
            End Set
        End Property
        Public Property TotalFee As Decimal
            Get
                Return GetValue(Of Decimal)("TotalFee")
            End Get
            Set(value As Decimal)
                Me("TotalFee") = value
            End Set
        End Property
        ''' <summary>
        ''' Each access goes by name, so where a column sits in the constructor string and where its
        ''' property sits here are independent.
        ''' </summary>
        Public Property ChargedStandardHours As Decimal
            Get
                Return GetValue(Of Decimal)("ChargedStandardHours")
            End Get
            Set(value As Decimal)
                Me("ChargedStandardHours") = value
            End Set
        End Property
        Public Property NumberOfAbsences As Integer
            Get
                Return GetValue(Of Integer)("NumberOfAbsences")
            End Get
            Set(value As Integer)
                Me("NumberOfAbsences") = value
            End Set
        End Property
        ''' <summary>
        ''' The column and the property both write "of" in lower case, and the quoted lookup must
        ''' keep that spelling.
        ''' </summary>
        Public Property ClaimedPeriodsof24HourCare As Integer
            Get
                Return GetValue(Of Integer)("ClaimedPeriodsof24HourCare")
            End Get
            Set(value As Integer)
                Me("ClaimedPeriodsof24HourCare") = value
            End Set
        End Property
        Public Property ChargedJFAStandardHours As Decimal
            Get
                Return GetValue(Of Decimal)("ChargedJFAStandardHours")
            End Get
            Set(value As Decimal)
                Me("ChargedJFAStandardHours") = value
            End Set
        End Property
        ''' <summary>
        ''' FeeforChargedJFAStandardHours writes "for" in lower case, unlike
        ''' FeeForChargedStandardHours above; each quoted name keeps its own spelling.
        ''' </summary>
        Public Property FeeforChargedJFAStandardHours As Decimal
            Get
                Return GetValue(Of Decimal)("FeeforChargedJFAStandardHours")
            End Get
            Set(value As Decimal)
                Me("FeeforChargedJFAStandardHours") = value
            End Set
        End Property
        Public Property FeeForAllChargedJFAHours As Decimal
            Get
                Return GetValue(Of Decimal)("FeeForAllChargedJFAHours")
            End Get
            Set(value As Decimal)
                Me("FeeForAllChargedJFAHours") = value
            End Set
        End Property
        Public Property TotalJFAFee As Decimal
            Get
                Return GetValue(Of Decimal)("TotalJFAFee")
            End Get
            Set(value As Decimal)
                Me("TotalJFAFee") = value
            End Set
        End Property
        Public Property ClaimedMultipleChildCount As Integer
            Get
                Return GetValue(Of Integer)("ClaimedMultipleChildCount")
            End Get
            Set(value As Integer)
                Me("ClaimedMultipleChildCount") = value
            End Set
        End Property
        ''' <summary>
        ''' NominatedHours is Integer, unlike the Decimal hour columns above, so fractional hours
        ''' cannot be set through this property.
        ''' </summary>
        Public Property NominatedHours As Integer
            Get
                Return GetValue(Of Integer)("NominatedHours")
            End Get
            Set(value As Integer)
                Me("NominatedHours") = value
            End Set
        End Property
        Public Property SpecialReason As String
            Get
                Return GetValue(Of String)("SpecialReason")
            End Get
            Set(value As String)
                Me("SpecialReason") = value
            End Set
        End Property
        Public Property ExtendedHoursReason As String
            Get
                Return GetValue(Of String)("ExtendedHoursReason")
            End Get
            Set(value As String)
                Me("ExtendedHoursReason") = value
            End Set
        End Property
        Public Property Errors As String
            Get
                Return GetValue(Of String)("Errors")
            End Get
            Set(value As String)
                Me("Errors") = value
            End Set
        End Property
        Public Property Uploaded As Boolean
            Get
                Return GetValue(Of Boolean)("Uploaded")
            End Get
            Set(value As Boolean)
                Me("Uploaded") = value
            End Set
        End Property
        Public Property Synchronized As Boolean
            Get
                Return GetValue(Of Boolean)("Synchronized")
            End Get
            Set(value As Boolean)
                Me("Synchronized") = value
            End Set
        End Property
        ''' <summary>
        ''' IsNull comes from DataRow and checks the column for DBNull without going through
        ''' GetValue; AttendedHrs is the only column this row offers such a test for.
        ''' </summary>
        Public Function IsAttendedHrsNull() As Boolean
            Return IsNull("AttendedHrs")
        End Function
    End Class
End Class
