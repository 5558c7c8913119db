''' <summary>
''' Drives Reporte de facturas through Modales.Atender: the menu click opens FormReporteFacturas as
''' a modal. The responder fills it in through elegir and clicks Imprimir. The FormReportes or
''' message box that follows is captured and closed. The tests then read the report type, source and
''' parameters from FormReportes, or the message from FormMsgBox.
''' </summary>
Public Class ReportesTests

    ''' <summary>
    ''' Opens Reporte de facturas from the Reportes menu, lets elegir set it up and clicks Imprimir;
    ''' returns the report screen that opens, or the message box the program gives instead.
    ''' </summary>
    Private Function Reporte(elegir As Action(Of FormReporteFacturas)) As Form
        ' Set inside the responder, on the dialog's own message loop. It holds the last
        ' FormReportes or other non-filter modal answered.
        Dim visto As Form = Nothing
        Modales.Atender(Sub(f As Form)
                            If TypeOf f Is FormReporteFacturas Then
                                elegir(f)
                                CType(f, FormReporteFacturas).BtnImprimir.PerformClick()
                                ' Atender picks only modal forms, so closing this one lets the
                                ' menu click, and so paso and Atender, return.
                                f.Close()
                            ElseIf TypeOf f Is FormReportes Then
                                visto = f
                                f.Close()
                            Else
                                visto = f
                                ' Setting DialogResult on a modal form closes it; FormMsgBox is
                                ' dismissed this way.
                                f.DialogResult = DialogResult.OK
                            End If
                        End Sub, Sub() Principal().ReporteDeFacturasToolStripMenuItem.PerformClick())
        Return visto
    End Function

    <Fact>
    Public Sub ReportePorPeriodoYPorCliente()
        Entrar("Juan Lopez")
        ' With rCliente left unchecked and dates set to January 2024, Imprimir gives the period
        ' report.
        Dim periodo = CType(Reporte(Sub(f)
                                        f.dFechaI.Value = New Date(2024, 1, 1)
                                        f.dFechaF.Value = New Date(2024, 1, 31)
                                    End Sub), FormReportes)
        Assert.Equal("PeriodoPP", periodo.tipo_reporte)
        Assert.IsType(Of RptFacturasPeriodoPP)(periodo.reportView.ReportSource)
        Assert.Equal({New Date(2024, 1, 1), New Date(2024, 1, 31)}, {periodo.fechaI, periodo.fechaF})

        ' Entrar logs out first, so the next report runs on another company's data.
        Entrar("Bienes Raices Mirador")
        Dim cliente = CType(Reporte(Sub(f)
                                        f.rCliente.Checked = True
                                        f.dropCliente.SelectedIndex = f.dropCliente.FindStringExact("MARIA OLIVIA MARTINEZ SAGAZ")
                                    End Sub), FormReportes)
        Assert.Equal("ClienteIP", cliente.tipo_reporte)
        Assert.IsType(Of RptFacturasClienteIP)(cliente.reportView.ReportSource)
        ' The client picked by name has id 2 in that company's data.
        Assert.Equal(2, cliente.idCliente)
    End Sub

    <Fact>
    Public Sub ReportePorClienteSinClientePideUno()
        Entrar("Juan Lopez")
        ' With no client selected, Imprimir gives a FormMsgBox instead of FormReportes. The cast
        ' fails if the report screen came instead.
        Assert.Equal("Seleccione un cliente para el reporte", CType(Reporte(Sub(f) f.rCliente.Checked = True), FormMsgBox).mensaje)
    End Sub
End Class
