' Lets the user pick an invoice report either for a date period or for one client, then opens
' FormReportes as a modal dialog set up with a report type, the date range and, in the client
' case, the client id. The client drop-down is filled on load and is enabled only while the client
' option is checked. The report type is the option's prefix ("Periodo" or "Cliente") joined to a
' suffix chosen by matching RECEPTOR.
Imports MaterialSkin

Public Class FormReporteFacturas

    ''' <summary>
    ''' Used only on load, to fill dropCliente.
    ''' </summary>
    Private arrendamientoDatos As New Arrendamiento

    Private Sub rPeriodo_CheckedChanged(sender As Object, e As EventArgs) Handles rPeriodo.CheckedChanged
        If rPeriodo.Checked = True Then
            dropCliente.Enabled = False
        Else
            dropCliente.Enabled = True
        End If
    End Sub

    Private Sub rCliente_CheckedChanged(sender As Object, e As EventArgs) Handles rCliente.CheckedChanged
        If rCliente.Checked = True Then
            dropCliente.Enabled = True
        Else
            dropCliente.Enabled = False
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' dropCliente's Left and Top are measured in its parent's coordinates, so this grey border
    ''' lines up with the combo box only while Panel1 is that parent.
    ''' </summary>
    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        Dim color As Color
        color = Color.FromArgb(155, 155, 155)
        Using Brush As New SolidBrush(color)
            Using pen As Pen = New Pen(Brush)
                e.Graphics.DrawRectangle(pen, dropCliente.Left - 1, dropCliente.Top - 1, dropCliente.Width + 1, dropCliente.Height + 1)
            End Using
        End Using
    End Sub

    Private Sub BtnImprimir_Click(sender As Object, e As EventArgs) Handles BtnImprimir.Click
        ' The report form is disposed when the dialog closes. If neither option is checked,
        ' nothing is shown.
        Using frmReportes As New FormReportes
            If rPeriodo.Checked = True Then
                ' If RECEPTOR matches none of the five cases, this form never assigns
                ' tipo_reporte, but the dialog still opens.
                Select Case RECEPTOR
                    Case "MARIA LOPEZ"
                        frmReportes.tipo_reporte = "PeriodoHP"
                    Case "JUAN LOPEZ"
                        frmReportes.tipo_reporte = "PeriodoPP"
                    Case "LUIS LOPEZ"
                        frmReportes.tipo_reporte = "PeriodoEP"
                    Case "OBRAS DEL VALLE"
                        frmReportes.tipo_reporte = "PeriodoGALDATOR"
                    Case "BIENES RAICES MIRADOR"
                        frmReportes.tipo_reporte = "PeriodoIP"
                End Select

                ' .Date drops the time of day, so a picker set to 15:30 passes midnight of that
                ' day.
                frmReportes.fechaI = dFechaI.Value.Date
                frmReportes.fechaF = dFechaF.Value.Date
                frmReportes.ShowDialog()
            ElseIf rCliente.Checked = True Then
                ' A SelectedIndex of -1 means no client is chosen, so a message is shown instead
                ' of the report.
                If dropCliente.SelectedIndex <> -1 Then
                    Select Case RECEPTOR
                        Case "MARIA LOPEZ"
                            frmReportes.tipo_reporte = "ClienteHP"
                        Case "JUAN LOPEZ"
                            frmReportes.tipo_reporte = "ClientePP"
                        Case "LUIS LOPEZ"
                            frmReportes.tipo_reporte = "ClienteEP"
                        Case "OBRAS DEL VALLE"
                            frmReportes.tipo_reporte = "ClienteGALDATOR"
                        Case "BIENES RAICES MIRADOR"
                            frmReportes.tipo_reporte = "ClienteIP"
                    End Select
                    frmReportes.fechaI = dFechaI.Value.Date
                    frmReportes.fechaF = dFechaF.Value.Date
                    ' CInt requires the combo's SelectedValue to be numeric; otherwise the
                    ' conversion throws.
                    frmReportes.idCliente = CInt(dropCliente.SelectedValue)
                    frmReportes.ShowDialog()
                Else
                    Using frm As New FormMsgBox
                        frm.mensaje = "Seleccione un cliente para el reporte"
                        frm.titulo = "Mensaje"
                        frm.solicitud = False
                        frm.ShowDialog()
                    End Using
                End If
            End If
        End Using
    End Sub

    Private Sub FormReporteFacturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        arrendamientoDatos.ComboBoxClientes(dropCliente)
    End Sub

    ''' <summary>
    ''' Clicking the label selects the period option if it is not already checked. The client option
    ''' is cleared explicitly as well.
    ''' </summary>
    Private Sub lblPeriodo_MouseClick(sender As Object, e As MouseEventArgs) Handles lblPeriodo.MouseClick
        If rPeriodo.Checked = False Then
            rPeriodo.Checked = True
            rCliente.Checked = False
        End If
    End Sub

    Private Sub lblCliente_MouseClick(sender As Object, e As MouseEventArgs) Handles lblCliente.MouseClick
        If rCliente.Checked = False Then
            rPeriodo.Checked = False
            rCliente.Checked = True
        End If
    End Sub
End Class
