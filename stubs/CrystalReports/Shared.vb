' Stand-in for CrystalDecisions.Shared (the export, connection and page settings of Crystal Reports), which no
' registry serves: only the types and members the project calls.
Namespace CrystalDecisions.[Shared]

    ' The numbers are those of the project's IsoExportFormatType, which mirrors this enum for COM callers.
    Public Enum ExportFormatType
        RichText = 2
        WordForWindows = 3
        Excel = 4
        PortableDocFormat = 5
        ExcelRecord = 8
        Text = 9
        CharacterSeparatedValues = 10
        TabSeperatedText = 11
    End Enum

    Public Enum ExportDestinationType
        DiskFile = 1
    End Enum

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportDestinationOptions As Object
        Public Property ExportFormatType As ExportFormatType
    End Class

    Public Class ConnectionInfo
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String
    End Class

    Public Class TableLogOnInfo
        Public Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Class PageRequestContext
        Public Property PageNumber As Integer = 1
    End Class

    Public Enum PaperOrientation
        DefaultPaperOrientation
        Portrait
        Landscape
    End Enum

    Public Enum PaperSize
        DefaultPaperSize
    End Enum

    Public Enum AreaSectionKind
        PageFooter
    End Enum

End Namespace
