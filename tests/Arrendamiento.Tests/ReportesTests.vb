Public Class ReportesTests

    ''' <summary>
    ''' Opens Reporte de facturas from the Reportes menu, lets elegir set it up and clicks Imprimir;
    ''' returns what the report viewer shows, or the message the program gives instead.
    ''' </summary>
    Private Function Reporte(elegir As Action(Of FormReporteFacturas)) As String
        Dim visto As String = Nothing
        Modales.Atender(Sub(f As Form)
                            If TypeOf f Is FormReporteFacturas Then
                                elegir(f)
                                CType(f, FormReporteFacturas).BtnImprimir.PerformClick()
                                f.Close()
                            ElseIf TypeOf f Is FormReportes Then
                                visto = CType(f, FormReportes).reportView.Controls(0).Text
                                f.Close()
                            Else
                                visto = CType(f, FormMsgBox).mensaje
                                f.DialogResult = DialogResult.OK
                            End If
                        End Sub, Sub() Principal().ReporteDeFacturasToolStripMenuItem.PerformClick())
        Return visto
    End Function

    <Fact>
    Public Sub ReportePorPeriodoYPorCliente()
        Entrar("Juan Lopez")
        Dim periodo = Reporte(Sub(f)
                                  f.dFechaI.Value = New Date(2024, 1, 1)
                                  f.dFechaF.Value = New Date(2024, 1, 31)
                              End Sub)
        Assert.Equal(String.Join(vbCrLf, "Report: RptFacturasPeriodoPP", "Server: servidor-lm.example", "Database: ArrendamientoLM",
                                 "@FechaI = 2024-01-01", "@FechaF = 2024-01-31"), periodo.Replace(Environment.NewLine, vbCrLf))

        Entrar("Bienes Raices Mirador")
        Dim cliente = Reporte(Sub(f)
                                  f.rCliente.Checked = True
                                  f.dropCliente.SelectedIndex = f.dropCliente.FindStringExact("MARIA OLIVIA MARTINEZ SAGAZ")
                              End Sub)
        Assert.StartsWith("Report: RptFacturasClienteIP" & Environment.NewLine & "Server: servidor-brm.example" & Environment.NewLine & "Database: BienesRaicesBRM", cliente)
        Assert.EndsWith("@IdCliente = 2", cliente)
    End Sub

    <Fact>
    Public Sub ReportePorClienteSinClientePideUno()
        Entrar("Juan Lopez")
        Assert.Equal("Seleccione un cliente para el reporte", Reporte(Sub(f) f.rCliente.Checked = True))
    End Sub
End Class
