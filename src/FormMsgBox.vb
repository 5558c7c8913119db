''' <summary>
''' The program's message dialog. It shows titulo and mensaje. With solicitud False only Aceptar is
''' shown; with solicitud True the user answers Aceptar (OK) or Cancelar (Cancel), and ShowDialog
''' returns that answer.
''' </summary>
Public Class FormMsgBox
    Public mensaje As String
    Public titulo As String
    Public solicitud As Boolean

    Private Sub FormMsgBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblTitulo.Text = titulo
        lblMensaje.Text = mensaje
        If Not solicitud Then
            BtnCancelar.Visible = False
            BtnAceptar.Left = (pnlBotones.Width - BtnAceptar.Width) \ 2
        End If
    End Sub
End Class
