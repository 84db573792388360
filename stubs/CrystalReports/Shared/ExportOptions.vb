' Stands in for CrystalDecisions.Shared of the Crystal Reports runtime (not to be had here): the
' export options, export formats and destinations, paper orientation and request context that
' the program's reports use.
Namespace CrystalDecisions.[Shared]

    ''' <summary>The formats the stand-in can write: PDF (PdfSharpCore), plain text and CSV.</summary>
    Public Enum ExportFormatType
        NoFormat = 0
        PortableDocFormat = 5
        Text = 8
        CharacterSeparatedValues = 9
    End Enum

    Public Enum ExportDestinationType
        NoDestination = 0
        DiskFile = 1
    End Enum

    Public Enum PaperOrientation
        DefaultPaperOrientation = 0
        Portrait = 1
        Landscape = 2
    End Enum

    ''' <summary>Where and how ReportDocument.Export writes.</summary>
    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType = ExportDestinationType.NoDestination
        Public Property ExportFormatType As ExportFormatType = ExportFormatType.NoFormat
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    ''' <summary>Format options of a PDF export; the program sets none.</summary>
    Public Class PdfRtfWordFormatOptions
    End Class

    ''' <summary>What a cached report is asked for; the program's Cached* classes only pass it on.</summary>
    Public Class RequestContext
    End Class

End Namespace
