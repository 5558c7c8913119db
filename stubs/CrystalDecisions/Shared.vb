' Stand-in for Crystal Reports (CrystalDecisions.Shared): export settings, connection and parameter
' shapes the program's reports use.

Namespace CrystalDecisions.Shared

    Public Enum ExportDestinationType
        DiskFile = 1
    End Enum

    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

    Public Class ExportOptions
        Public Property ExportDestinationType As ExportDestinationType
        Public Property ExportFormatType As ExportFormatType
        Public Property DestinationOptions As Object
        Public Property FormatOptions As Object
    End Class

    Public Class DiskFileDestinationOptions
        Public Property DiskFileName As String
    End Class

    Public Class PdfRtfWordFormatOptions
    End Class

    ''' <summary>A report's database logon: server and database (user and password are not kept).</summary>
    Public Class ConnectionInfo
        Public Property ServerName As String = ""
        Public Property DatabaseName As String = ""

        Public Sub SetConnection(server As String, database As String, user As String, password As String)
            ServerName = server
            DatabaseName = database
        End Sub
    End Class

    Public Interface IParameterField
    End Interface

    Public Class RequestContext
    End Class

End Namespace
