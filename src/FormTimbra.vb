''' <summary>
''' Shown after stamping. It tells whether the stamped XML is at archivo_timbrar; Aceptar then
''' returns OK when the file is there and Cancel when it is not. timbrado is True when the
''' reprint has just stamped the invoice.
''' </summary>
Public Class FormTimbra
    Public archivo_timbrar As String
    Public timbrado As Boolean

    Private Sub FormTimbra_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(archivo_timbrar) Then
            lblMensaje.Text = "Factura timbrada" & vbCrLf & archivo_timbrar
            BtnAceptar.DialogResult = DialogResult.OK
        Else
            lblMensaje.Text = "No se encontró la factura timbrada" & vbCrLf & archivo_timbrar
            BtnAceptar.DialogResult = DialogResult.Cancel
        End If
    End Sub
End Class
