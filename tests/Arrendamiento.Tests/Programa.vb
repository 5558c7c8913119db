''' <summary>
''' Starts the program as its VB application does: the default FormPrincipal instance, which
''' embeds FormLogin, and gives the tests the embedded screens.
''' </summary>
Public Module Programa

    Public Function Principal() As Global.Arrendamiento.FormPrincipal
        Dim f = Global.Arrendamiento.My.MyProject.Forms.FormPrincipal
        If Not f.Visible Then
            ' The program runs in run/, where its Windows paths are file names; xunit starts elsewhere.
            Directory.SetCurrentDirectory(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../run")))
            f.Show()
        End If
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The screen of type T that FormPrincipal shows in its panel.</summary>
    Public Function Pantalla(Of T As Form)() As T
        Return Principal().pnlFormularios.Controls.OfType(Of T)().First()
    End Function

    ''' <summary>The login screen, after logging out as Cerrar sesión does if a user is in.</summary>
    Public Function PantallaLogin() As Global.Arrendamiento.FormLogin
        If Global.Arrendamiento.USUARIO_LOGUEADO Then Principal().BtnCerrarSesion.PerformClick()
        Return Pantalla(Of Global.Arrendamiento.FormLogin)()
    End Function

    ''' <summary>Picks the company on the login screen and logs in.</summary>
    Public Function Entrar(empresa As String, Optional usuario As String = "ADMIN", Optional contraseña As String = "1234") As Global.Arrendamiento.FormLogin
        Dim login = PantallaLogin()
        login.dropEmpresa.SelectedIndex = login.dropEmpresa.FindStringExact(empresa)
        login.TxtUsuario.Text = usuario
        login.TxtContraseña.Text = contraseña
        login.BtnIngresar.PerformClick()
        Application.DoEvents()
        Return login
    End Function
End Module
