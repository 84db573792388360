Imports System.ComponentModel

''' <summary>
''' Supplies fixed resource names to the base ReportClass and nothing else: no section accessors, no
''' registered objects.
''' </summary>
Public Class crtCCMSEnrolments
    Inherits CrystalDecisions.CrystalReports.Engine.ReportClass

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Property ResourceName() As String
        Get
            Return "crtCCMSEnrolments.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

    Public Overrides Property NewGenerator() As Boolean
        Get
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    ''' <summary>
    ''' "EVNEFEN." joined to the ResourceName value; both getters return literals and both setters
    ''' ignore input.
    ''' </summary>
    Public Overrides Property FullResourceName() As String
        Get
            Return "EVNEFEN.crtCCMSEnrolments.rpt"
        End Get
        Set(ByVal value As String)
        End Set
    End Property

End Class
