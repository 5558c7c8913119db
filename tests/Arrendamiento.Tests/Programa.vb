''' <summary>
''' Starts the program as its VB application does: the default FormPrincipal instance, which
''' embeds FormLogin, and gives the tests the embedded screens.
''' </summary>
Public Module Programa

    Public Function Principal() As Global.Arrendamiento.FormPrincipal
        Dim f = Global.Arrendamiento.My.MyProject.Forms.FormPrincipal
        If Not f.Visible Then f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The screen of type T that FormPrincipal shows in its panel.</summary>
    Public Function Pantalla(Of T As Form)() As T
        Return Principal().pnlFormularios.Controls.OfType(Of T)().First()
    End Function

    ''' <summary>Picks the company on the login screen and logs in.</summary>
    Public Function Entrar(empresa As String, Optional usuario As String = "ADMIN", Optional contraseña As String = "1234") As Global.Arrendamiento.FormLogin
        Dim p = Principal()
        If Global.Arrendamiento.USUARIO_LOGUEADO Then p.BtnCerrarSesion.PerformClick()
        Dim login = Pantalla(Of Global.Arrendamiento.FormLogin)()
        login.dropEmpresa.SelectedIndex = login.dropEmpresa.FindStringExact(empresa)
        login.TxtUsuario.Text = usuario
        login.TxtContraseña.Text = contraseña
        login.BtnIngresar.PerformClick()
        Application.DoEvents()
        Return login
    End Function
End Module
