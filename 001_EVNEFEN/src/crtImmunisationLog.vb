Imports System.ComponentModel
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Report class that registers one text object by name and fixes its resource names.
''' </summary>
Public Class crtImmunisationLog
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
        ' The objects its callers look up by name (there is no .rpt layout to hold them).
        AddReportObjects(Of TextObject)(Nothing, "txtReportRange")
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            ' The empty setter discards any assignment, so the name stays fixed.
            Return "crtImmunisationLog.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            ' NewGenerator is held at True in the same way.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Overrides Property FullResourceName() As String
        Get
            ' Must stay the EVNEFEN-prefixed form of ResourceName; both name the same .rpt file.
            Return "EVNEFEN.crtImmunisationLog.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
