' Stand-in for Crystal Reports (CrystalDecisions.CrystalReports.Engine): a report document that
' keeps its connection and parameter values and exports them as a plain one-page PDF.
Imports System.ComponentModel
Imports System.Globalization
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Public Overridable Property ResourceName As String = ""
        Public Overridable Property FullResourceName As String = ""
        Public Overridable Property NewGenerator As Boolean

        Public ReadOnly Property DataSourceConnections As New DataSourceConnections
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public ReadOnly Property ExportOptions As New ExportOptions

        Public Sub SetParameterValue(name As String, value As Object)
            SetParameterValue(name, value, "")
        End Sub

        Public Sub SetParameterValue(name As String, value As Object, subreportName As String)
            ' An unknown name adds a new parameter here instead of failing; Crystal rejects a
            ' parameter the report does not define.
            Dim field = DataDefinition.ParameterFields.Find(Function(f) f.Name = name AndAlso f.ReportName = subreportName)
            If field Is Nothing Then
                field = New ParameterFieldDefinition With {.Name = name, .ReportName = subreportName}
                DataDefinition.ParameterFields.Add(field)
            End If
            field.CurrentValue = value
        End Sub

        ''' <summary>Writes the report to ExportOptions' disk file as PDF.</summary>
        Public Sub Export()
            Dim destino = TryCast(ExportOptions.DestinationOptions, DiskFileDestinationOptions)
            If ExportOptions.ExportDestinationType <> ExportDestinationType.DiskFile OrElse destino Is Nothing Then
                Throw New NotSupportedException("Only export to a disk file is supported.")
            End If
            If ExportOptions.ExportFormatType <> ExportFormatType.PortableDocFormat Then
                Throw New NotSupportedException("Only PDF export is supported.")
            End If
            ' The PDF holds only the text from Lines(), with no report data or layout, unlike a
            ' Crystal export.
            PdfWriter.Write(destino.DiskFileName, Lines())
        End Sub

        ''' <summary>The text the report shows: its name, connection and parameter values.</summary>
        Friend Function Lines() As List(Of String)
            Dim result As New List(Of String)
            result.Add("Report: " & IO.Path.GetFileNameWithoutExtension(ResourceName))
            For Each c In DataSourceConnections.Items
                result.Add("Server: " & c.ServerName)
                result.Add("Database: " & c.DatabaseName)
            Next
            For Each f In DataDefinition.ParameterFields
                Dim value = If(TypeOf f.CurrentValue Is Date,
                               CDate(f.CurrentValue).ToString("yyyy-MM-dd", CultureInfo.InvariantCulture),
                               Convert.ToString(f.CurrentValue, CultureInfo.InvariantCulture))
                result.Add(If(f.ReportName = "", "", f.ReportName & ": ") & f.Name & " = " & value)
            Next
            Return result
        End Function
    End Class

    Public Class ReportClass
        Inherits ReportDocument
    End Class

    ''' <summary>The report's data source connections; a report reads through one connection.</summary>
    Public Class DataSourceConnections
        ''' <summary>
        ''' Every report here has exactly one connection, whatever its design; in Crystal the count
        ''' comes from the report's tables.
        ''' </summary>
        Friend ReadOnly Items As New List(Of ConnectionInfo) From {New ConnectionInfo}

        Default Public ReadOnly Property Item(index As Integer) As ConnectionInfo
            Get
                Return Items(index)
            End Get
        End Property

        ''' <summary>Forgets the logon values given so far; the connection itself stays.</summary>
        Public Sub Clear()
            For Each c In Items
                c.SetConnection("", "", "", "")
            Next
        End Sub
    End Class

    Public Class ParameterFieldDefinition
        Implements IParameterField

        Public Property Name As String
        ''' <summary>Subreport the parameter belongs to; empty for the main report.</summary>
        Public Property ReportName As String
        Public Property CurrentValue As Object
    End Class

    Public Class ParameterFieldDefinitions
        Inherits List(Of ParameterFieldDefinition)
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class

    Public Class Section
    End Class

    Public Class Sections
        Inherits List(Of Section)
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New Sections
    End Class

End Namespace
