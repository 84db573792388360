' Stands in for the layout objects of CrystalDecisions.CrystalReports.Engine (Crystal Reports
' runtime): sections, report objects (field and text objects) and their formats. There is no .rpt
' layout to read: a report class names its sections (its Section properties) and the objects its
' callers look up, and these keep what the program sets on them.
Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
        ''' <summary>Every object of the report, whatever section holds it.</summary>
        Public ReadOnly Property ReportObjects As New ReportObjects
    End Class

    Public Class Sections
        Implements IEnumerable

        Private ReadOnly mItems As New List(Of Section)

        Default Public ReadOnly Property Item(index As Integer) As Section
            Get
                Return mItems(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As Section
            Get
                Dim s = mItems.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If s Is Nothing Then Throw New IndexOutOfRangeException("Invalid section name: " & name)
                Return s
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Friend Sub Add(section As Section)
            mItems.Add(section)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    Public Class Section
        Public Property Name As String
        Public Property Height As Integer
        Public ReadOnly Property SectionFormat As New SectionFormat
        Public ReadOnly Property ReportObjects As New ReportObjects
    End Class

    Public Class SectionFormat
        Public Property EnableSuppress As Boolean
        Public Property EnableNewPageBefore As Boolean
    End Class

    Public Class ReportObjects
        Implements IEnumerable

        Private ReadOnly mItems As New List(Of ReportObject)

        Default Public ReadOnly Property Item(index As Integer) As ReportObject
            Get
                Return mItems(index)
            End Get
        End Property

        Default Public ReadOnly Property Item(name As String) As ReportObject
            Get
                Dim o = mItems.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If o Is Nothing Then Throw New IndexOutOfRangeException("Invalid report object name: " & name)
                Return o
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Friend Sub Add(obj As ReportObject)
            mItems.Add(obj)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    ''' <summary>An object placed on the report; a report class names its kind where its callers need it.</summary>
    Public Class ReportObject
        Public Property Name As String
        Public Property Left As Integer
        Public Property Top As Integer
        Public Property Width As Integer
        Public Property Height As Integer
        Public ReadOnly Property ObjectFormat As New ObjectFormat
    End Class

    Public Class ObjectFormat
        Public Property EnableSuppress As Boolean
    End Class

    Public Class FieldObject
        Inherits ReportObject
        Public ReadOnly Property FieldFormat As New FieldFormat
    End Class

    Public Class FieldFormat
        Public ReadOnly Property NumericFormat As New NumericFieldFormat
    End Class

    Public Class NumericFieldFormat
        Public Property DecimalPlaces As Integer = 2
    End Class

    Public Class TextObject
        Inherits ReportObject
        Public Property Text As String = ""
    End Class

End Namespace
