''' <summary>
''' Tests the session and the main window. A login sets USUARIO_LOGUEADO and fills the header
''' labels. F10 or Cerrar sesión clears it and shows FormLogin again. A wrong password or an empty
''' user name is refused. The restore, maximize and close buttons are checked last. Every test
''' shares the default FormPrincipal.
''' </summary>
Public Class SesionTests

    <Fact>
    Public Sub EntrarMuestraUsuarioYEmpresaYF10OCerrarSesionVuelvenAlInicio()
        Dim p = Principal()
        Entrar("Luis Lopez")
        Assert.True(USUARIO_LOGUEADO)
        Assert.Equal("ADMIN", p.lblUsuario.Text)
        ' The title shows the company's name in upper case.
        Assert.Equal("LUIS LOPEZ", p.lblTitulo.Text)
        ' After a login, FormLogin is gone from the panel.
        Assert.Empty(p.pnlFormularios.Controls.OfType(Of FormLogin)())

        ' Tecla raises the form's own KeyDown handler with F10.
        Modales.Tecla(p, Keys.F10)
        Assert.False(USUARIO_LOGUEADO)
        Assert.True(Pantalla(Of FormLogin)().Visible)

        ' The user name typed in lower case is accepted, and the label still reads ADMIN.
        Entrar("Bienes Raices Mirador", "admin")
        Assert.True(USUARIO_LOGUEADO)
        Assert.Equal("ADMIN", p.lblUsuario.Text)
        Assert.Equal("BIENES RAICES MIRADOR", p.lblTitulo.Text)
        p.BtnCerrarSesion.PerformClick()
        Assert.False(USUARIO_LOGUEADO)
        Assert.True(Pantalla(Of FormLogin)().Visible)
    End Sub

    <Fact>
    Public Sub EntrarRechazaContraseñaErroneaYUsuarioVacio()
        Entrar("Juan Lopez")
        ' Entrar logs out first, so this is a fresh login screen.
        Dim login = Entrar("Juan Lopez", "ADMIN", "mala")
        Assert.False(USUARIO_LOGUEADO)
        Assert.True(login.lblAviso.Visible)
        ' A refused login clears the password box and shows lblAviso.
        Assert.Equal("", login.TxtContraseña.Text)

        ' d.Mensajes holds the text of each message shown while d is in scope; exactly one message
        ' is expected.
        Using d As New Dialogos
            Entrar("Juan Lopez", "", "1234")
            Assert.Equal({"No permiten campos vacios"}, d.Mensajes)
        End Using
        Assert.False(USUARIO_LOGUEADO)
    End Sub

    <Fact>
    Public Sub RestaurarMaximizarYCerrarLaVentana()
        Dim p = Principal()
        Modales.Evento(p.btnRestaurar, "Click", EventArgs.Empty)
        Assert.Equal(New Drawing.Size(882, 549), p.Size)
        ' pMax holds only one of the two buttons, and each click swaps which one it is.
        Assert.Same(p.btnMaximizar, p.pMax.Controls(0))
        Modales.Evento(p.btnMaximizar, "Click", EventArgs.Empty)
        ' Maximizing fills the primary screen's working area, not the whole screen.
        Assert.Equal(Screen.PrimaryScreen.WorkingArea.Size, p.Size)
        Assert.Same(p.btnRestaurar, p.pMax.Controls(0))

        ' Closing ends the whole program: the test refuses it in FormClosing and sees it was asked.
        Dim razon = CloseReason.None
        ' Cancelling keeps the test process and FormPrincipal alive for the tests that follow.
        Dim rehusa As FormClosingEventHandler = Sub(s, e)
                                                    razon = e.CloseReason
                                                    e.Cancel = True
                                                End Sub
        AddHandler p.FormClosing, rehusa
        Modales.Evento(p.btnClose, "Click", EventArgs.Empty)
        RemoveHandler p.FormClosing, rehusa
        ' ApplicationExitCall means the close button ended the program through Application.Exit,
        ' not by closing just this form.
        Assert.Equal(CloseReason.ApplicationExitCall, razon)
        Assert.True(p.Visible)
    End Sub
End Class
