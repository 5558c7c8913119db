' Shows one of several prebuilt Crystal Reports in the form's viewer, chosen by the tipo_reporte
' string the caller sets before the form loads. The invoice cases bind a folio and series to the
' main report and to a related-UUID subreport, show the report, and then export that same report
' object to a PDF at rutaFacturaPDF. The period and client cases bind a date range, plus a client
' id for the client cases, and only display the report. Every case points the report's connection
' at the SERVER and BASE_DATOS values before setting parameters. All of the work happens in the
' Load handler, so the public fields must be filled in between construction and Show.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class FormReportes
    ''' <summary>
    ''' Picks the Select Case branch in Load. A value that matches no case label, including Nothing,
    ''' falls through the Select Case and leaves the viewer with no report and no message.
    ''' </summary>
    Public tipo_reporte As String
    ''' <summary>
    ''' Invoice folio and series, read only by the Factura cases. seriefac goes to the main report
    ''' unchanged and to the subreport wrapped in single quotes.
    ''' </summary>
    Public foliofac As String
    Public seriefac As String
    Public imagenURL = "C:\Punto de venta\SelloBD.jpg" 'ESTA CONSTANTE PERMITIRA ASIGNAR LA URL DEL SELLO DE AGUA
    ''' <summary>
    ''' Target file for the PDF export in the Factura cases. With the empty default, the export
    ''' receives an empty file name; any exception it raises is shown through FormMsgBox and the
    ''' preview stays on screen.
    ''' </summary>
    Public rutaFacturaPDF As String = String.Empty

    'VARIABLES PARA REPORTES POR FECHA
    Public fechaI As Date
    ''' <summary>
    ''' Both bounds are sent with their time part dropped through .Date, so the time of day the
    ''' caller puts in these fields has no effect on the parameters.
    ''' </summary>
    Public fechaF As Date
    'VARIABLE PARA REPORTES POR CLIENTE
    Public idCliente As Integer

    ''' <summary>
    ''' Runs once when the form first loads. Everything the viewer shows is decided here from the
    ''' public fields, so changing them after the form is shown does not change the displayed
    ''' report.
    ''' </summary>
    Private Sub FormReportes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'PROPIEDAD DEL FORMULARIO
        Me.Size = Screen.PrimaryScreen.WorkingArea.Size
        Me.Location = Screen.PrimaryScreen.WorkingArea.Location

        ' The outer Try catches failures from creating a report, connecting or setting parameters,
        ' and shows them in a plain MsgBox. Each export has its own inner Try, so an export
        ' failure never reaches this handler.
        Try

            Select Case tipo_reporte

                Case "FacturaHP"
                    Dim ReportePrev As RptFacturaCFDI40HP = New RptFacturaCFDI40HP
                    ReportePrev.DataSourceConnections.Clear()
                    ' Points the report's first data source connection at the SERVER and
                    ' BASE_DATOS values, which come from outside this class. The same call appears
                    ' in all fourteen branches, so a change to the connection has to be repeated
                    ' in each one.
                    ReportePrev.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    ReportePrev.SetParameterValue("@Folio", foliofac)
                    ReportePrev.SetParameterValue("@Serie", seriefac)
                    'PARAMETROS PARA IMPRIMIR LOS UUID DE FACTURAS RELACIONADAS
                    ReportePrev.SetParameterValue("Folio", foliofac, "RptUUIDRelacionados")
                    ' The third argument sends the value to the subreport RptUUIDRelacionados by
                    ' name. Unlike @Serie above, Serie is sent wrapped in single quotes, so a
                    ' series A arrives as 'A', while the folio goes through unchanged. The other
                    ' four invoice branches repeat exactly this pairing.
                    ReportePrev.SetParameterValue("Serie", $"'{seriefac}'", "RptUUIDRelacionados")
                    ' ReportSource is assigned before the export, so the preview is already
                    ' attached if the export below fails.
                    reportView.ReportSource = ReportePrev

                    'ESTA PORCION DE CODIGO PERMITE GUARDAR EN UNA RUTA ESPECIFICA EN FORMATO PDF
                    Try
                        ' Export settings: a disk file destination, the PDF format, and a fresh
                        ' default PdfRtfWordFormatOptions with nothing changed on it.
                        Dim Crdiskfileopt As New DiskFileDestinationOptions
                        Dim crFormatTypeOptions As New PdfRtfWordFormatOptions

                        Crdiskfileopt.DiskFileName = rutaFacturaPDF

                        With ReportePrev.ExportOptions
                            .ExportDestinationType = ExportDestinationType.DiskFile
                            .ExportFormatType = ExportFormatType.PortableDocFormat
                            .DestinationOptions = Crdiskfileopt
                            .FormatOptions = crFormatTypeOptions
                        End With

                        ' Export renders the same parameterized report object that the viewer
                        ' shows, so the PDF holds the same invoice that is on screen.
                        ReportePrev.Export()

                    Catch ex As Exception
                        ' The export error is shown in FormMsgBox with solicitud = False and then
                        ' swallowed, so Load goes on and the form stays open with the preview.
                        Using form As New FormMsgBox With {.mensaje = ex.Message, .titulo = "Mensaje", .solicitud = False}
                            form.ShowDialog()
                        End Using
                    End Try

                ' Same steps as FacturaHP with a different report class. A change to parameter
                ' names or export settings must be made in all five invoice branches.
                Case "FacturaEP"
                    Dim reportPrev As RptFacturaCFDI40EP = New RptFacturaCFDI40EP
                    reportPrev.DataSourceConnections.Clear()
                    reportPrev.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPrev.SetParameterValue("@Folio", foliofac)
                    reportPrev.SetParameterValue("@Serie", seriefac)
                    'PARAMETROS PARA IMPRIMIR LOS UUID DE FACTURAS RELACIONADAS
                    reportPrev.SetParameterValue("Folio", foliofac, "RptUUIDRelacionados")
                    reportPrev.SetParameterValue("Serie", $"'{seriefac}'", "RptUUIDRelacionados")
                    reportView.ReportSource = reportPrev

                    'ESTA PORCION DE CODIGO PERMITE GUARDAR EN UNA RUTA ESPECIFICA EN FORMATO PDF
                    Try
                        Dim Crdiskfileopt As New DiskFileDestinationOptions
                        Dim crFormatTypeOptions As New PdfRtfWordFormatOptions

                        Crdiskfileopt.DiskFileName = rutaFacturaPDF

                        With reportPrev.ExportOptions
                            .ExportDestinationType = ExportDestinationType.DiskFile
                            .ExportFormatType = ExportFormatType.PortableDocFormat
                            .DestinationOptions = Crdiskfileopt
                            .FormatOptions = crFormatTypeOptions
                        End With

                        reportPrev.Export()

                    Catch ex As Exception
                        Using form As New FormMsgBox With {.mensaje = ex.Message, .titulo = "Mensaje", .solicitud = False}
                            form.ShowDialog()
                        End Using
                    End Try
                Case "FacturaPP"
                    Dim reportPrev As RptFacturaCFDI40PP = New RptFacturaCFDI40PP
                    reportPrev.DataSourceConnections.Clear()
                    reportPrev.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPrev.SetParameterValue("@Folio", foliofac)
                    reportPrev.SetParameterValue("@Serie", seriefac)
                    'PARAMETROS PARA IMPRIMIR LOS UUID DE FACTURAS RELACIONADAS
                    reportPrev.SetParameterValue("Folio", foliofac, "RptUUIDRelacionados")
                    reportPrev.SetParameterValue("Serie", $"'{seriefac}'", "RptUUIDRelacionados")
                    reportView.ReportSource = reportPrev

                    'ESTA PORCION DE CODIGO PERMITE GUARDAR EN UNA RUTA ESPECIFICA EN FORMATO PDF
                    Try
                        Dim Crdiskfileopt As New DiskFileDestinationOptions
                        Dim crFormatTypeOptions As New PdfRtfWordFormatOptions

                        Crdiskfileopt.DiskFileName = rutaFacturaPDF

                        With reportPrev.ExportOptions
                            .ExportDestinationType = ExportDestinationType.DiskFile
                            .ExportFormatType = ExportFormatType.PortableDocFormat
                            .DestinationOptions = Crdiskfileopt
                            .FormatOptions = crFormatTypeOptions
                        End With

                        reportPrev.Export()

                    Catch ex As Exception
                        Using form As New FormMsgBox With {.mensaje = ex.Message, .titulo = "Mensaje", .solicitud = False}
                            form.ShowDialog()
                        End Using
                    End Try

                ' Same connect, parameter, display and export sequence as the branches above; only
                ' the report class differs.
                Case "FacturaGALDATOR"
                    Dim reportPrev As RptFacturaCFDI40GALDATOR = New RptFacturaCFDI40GALDATOR
                    reportPrev.DataSourceConnections.Clear()
                    reportPrev.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPrev.SetParameterValue("@Folio", foliofac)
                    reportPrev.SetParameterValue("@Serie", seriefac)
                    'PARAMETROS PARA IMPRIMIR LOS UUID DE FACTURAS RELACIONADAS
                    reportPrev.SetParameterValue("Folio", foliofac, "RptUUIDRelacionados")
                    reportPrev.SetParameterValue("Serie", $"'{seriefac}'", "RptUUIDRelacionados")
                    reportView.ReportSource = reportPrev

                    'ESTA PORCION DE CODIGO PERMITE GUARDAR EN UNA RUTA ESPECIFICA EN FORMATO PDF
                    Try
                        Dim Crdiskfileopt As New DiskFileDestinationOptions
                        Dim crFormatTypeOptions As New PdfRtfWordFormatOptions

                        Crdiskfileopt.DiskFileName = rutaFacturaPDF

                        With reportPrev.ExportOptions
                            .ExportDestinationType = ExportDestinationType.DiskFile
                            .ExportFormatType = ExportFormatType.PortableDocFormat
                            .DestinationOptions = Crdiskfileopt
                            .FormatOptions = crFormatTypeOptions
                        End With

                        reportPrev.Export()

                    Catch ex As Exception
                        Using form As New FormMsgBox With {.mensaje = ex.Message, .titulo = "Mensaje", .solicitud = False}
                            form.ShowDialog()
                        End Using
                    End Try
                Case "FacturaIslaP"
                    Dim reportPrev As RptFacturaCFDI40IslaP = New RptFacturaCFDI40IslaP
                    reportPrev.DataSourceConnections.Clear()
                    reportPrev.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPrev.SetParameterValue("@Folio", foliofac)
                    reportPrev.SetParameterValue("@Serie", seriefac)
                    'PARAMETROS PARA IMPRIMIR LOS UUID DE FACTURAS RELACIONADAS
                    reportPrev.SetParameterValue("Folio", foliofac, "RptUUIDRelacionados")
                    reportPrev.SetParameterValue("Serie", $"'{seriefac}'", "RptUUIDRelacionados")
                    reportView.ReportSource = reportPrev

                    'ESTA PORCION DE CODIGO PERMITE GUARDAR EN UNA RUTA ESPECIFICA EN FORMATO PDF
                    Try
                        Dim Crdiskfileopt As New DiskFileDestinationOptions
                        Dim crFormatTypeOptions As New PdfRtfWordFormatOptions

                        Crdiskfileopt.DiskFileName = rutaFacturaPDF

                        With reportPrev.ExportOptions
                            .ExportDestinationType = ExportDestinationType.DiskFile
                            .ExportFormatType = ExportFormatType.PortableDocFormat
                            .DestinationOptions = Crdiskfileopt
                            .FormatOptions = crFormatTypeOptions
                        End With

                        reportPrev.Export()

                    Catch ex As Exception
                        Using form As New FormMsgBox With {.mensaje = ex.Message, .titulo = "Mensaje", .solicitud = False}
                            form.ShowDialog()
                        End Using
                    End Try

                ' Period reports bind only the date range and are displayed without any export, so
                ' foliofac, seriefac, idCliente and rutaFacturaPDF are ignored here.
                Case "PeriodoHP"
                    Dim reportPeriodo As RptFacturasPeriodoHP = New RptFacturasPeriodoHP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    ' Dropping the time means a fechaI holding 15:30 is sent as 00:00 of the same
                    ' day. fechaF is cut the same way, so whether the final day is fully covered
                    ' depends on how the report compares @FechaF.
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportView.ReportSource = reportPeriodo

                Case "PeriodoEP"
                    Dim reportPeriodo As RptFacturasPeriodoEP = New RptFacturasPeriodoEP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportView.ReportSource = reportPeriodo

                Case "PeriodoPP"
                    Dim reportPeriodo As RptFacturasPeriodoPP = New RptFacturasPeriodoPP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportView.ReportSource = reportPeriodo

                Case "PeriodoGALDATOR"
                    Dim reportPeriodo As RptFacturasPeriodoGALDATOR = New RptFacturasPeriodoGALDATOR
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportView.ReportSource = reportPeriodo

                Case "PeriodoIP"
                    Dim reportPeriodo As RptFacturasPeriodoIP = New RptFacturasPeriodoIP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportView.ReportSource = reportPeriodo

                ' Client reports take the same date range plus idCliente. If the caller never sets
                ' idCliente, its default of 0 is sent as is.
                Case "ClienteHP"
                    Dim reportPeriodo As RptFacturasClienteHP = New RptFacturasClienteHP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportPeriodo.SetParameterValue("@IdCliente", idCliente)
                    reportView.ReportSource = reportPeriodo

                Case "ClientePP"
                    Dim reportPeriodo As RptFacturasClientePP = New RptFacturasClientePP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportPeriodo.SetParameterValue("@IdCliente", idCliente)
                    reportView.ReportSource = reportPeriodo

                Case "ClienteEP"
                    Dim reportPeriodo As RptFacturasClienteEP = New RptFacturasClienteEP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportPeriodo.SetParameterValue("@IdCliente", idCliente)
                    reportView.ReportSource = reportPeriodo

                Case "ClienteGALDATOR"
                    Dim reportPeriodo As RptFacturasClienteGALDATOR = New RptFacturasClienteGALDATOR
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportPeriodo.SetParameterValue("@IdCliente", idCliente)
                    reportView.ReportSource = reportPeriodo

                ' Last client branch. Like the others, it differs only in its report class, so the
                ' parameter names here must stay in step with the other four.
                Case "ClienteIP"
                    Dim reportPeriodo As RptFacturasClienteIP = New RptFacturasClienteIP
                    reportPeriodo.DataSourceConnections.Clear()
                    reportPeriodo.DataSourceConnections.Item(0).SetConnection(SERVER, BASE_DATOS, "sa", "<db-password>")
                    reportPeriodo.SetParameterValue("@FechaI", fechaI.Date)
                    reportPeriodo.SetParameterValue("@FechaF", fechaF.Date)
                    reportPeriodo.SetParameterValue("@IdCliente", idCliente)
                    reportView.ReportSource = reportPeriodo

            End Select

        Catch ex As Exception
            ' On any error caught here, Load ends after a plain message box. No ReportSource has
            ' been set in that case, so the form still opens with an empty viewer.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Closing affects only this form. Any PDF already exported during Load stays on disk at
    ''' rutaFacturaPDF.
    ''' </summary>
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
