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

''' <summary>
''' Drives the program's own modal dialogs and key handlers from a test, as a user would.
''' </summary>
Public Module Modales

    ''' <summary>Runs paso; each modal dialog that opens meanwhile is answered once by respuesta, on its own message loop.</summary>
    Public Sub Atender(respuesta As Action(Of Form), paso As Action)
        Dim vistos As New HashSet(Of Form)
        Using reloj As New Timer With {.Interval = 100}
            AddHandler reloj.Tick, Sub()
                                       For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible AndAlso vistos.Add(x)).ToList()
                                           f.BeginInvoke(Sub() respuesta(f))
                                       Next
                                   End Sub
            reloj.Start()
            paso()
        End Using
    End Sub

    ''' <summary>The first column of the first row the query gives, on the company's database.</summary>
    Public Function Valor(sql As String, Optional p As Object = Nothing) As Object
        Using cn As SqlConnection = New ConexionSQL().AbrirConexion(), cmd As New SqlCommand(sql, cn)
            cmd.Parameters.AddWithValue("@p", If(p, DBNull.Value))
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The text of the QR code the program last drew for an invoice's report.</summary>
    Public Function Qr() As String
        Using imagen As New Bitmap("c:\Punto de Venta\SelloBD.jpg")
            Return New ZXing.BarcodeReader().Decode(imagen).Text
        End Using
    End Function

    ''' <summary>What the user does to the control: raises its event nombre ("KeyDown", "CellDoubleClick") with e.</summary>
    Public Sub Evento(c As Control, nombre As String, e As EventArgs)
        c.GetType().GetMethod("On" & nombre, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    Public Sub Tecla(c As Control, k As Keys)
        Evento(c, "KeyDown", New KeyEventArgs(k))
    End Sub

    ''' <summary>
    ''' Types each step's keys (SendKeys syntax) into the focused control, one step a tick, through the
    ''' program's own message loop as a person's keys go.
    ''' </summary>
    Public Sub Teclear(ParamArray pasos As String())
        Dim bucle As New ApplicationContext, i = 0
        Using reloj As New Timer With {.Interval = 50}
            AddHandler reloj.Tick, Sub()
                                       If i = pasos.Length Then
                                           reloj.Stop()
                                           bucle.ExitThread()
                                       Else
                                           SendKeys.Send(pasos(i))
                                           i += 1
                                       End If
                                   End Sub
            reloj.Start()
            Application.Run(bucle)
        End Using
    End Sub

    ''' <summary>
    ''' Clicks the control at punto, twice when doble, as a person's mouse does: the pointer moves there
    ''' (Mono's grid reads it on a double click) and the button messages go through Mono's message queue and loop.
    ''' </summary>
    Public Sub Clic(c As Control, punto As Point, Optional doble As Boolean = False)
        Dim winforms = GetType(Control).Assembly, msg = winforms.GetType("System.Windows.Forms.Msg")
        Dim postMessage = winforms.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        Cursor.Position = c.PointToScreen(punto)
        ' WM_LBUTTONDOWN, WM_LBUTTONUP, and for the second click WM_LBUTTONDBLCLK, WM_LBUTTONUP.
        For Each m In If(doble, {&H201, &H202, &H203, &H202}, {&H201, &H202})
            postMessage.Invoke(Nothing, {c.Handle, [Enum].ToObject(msg, m), New IntPtr(If(m = &H202, 0, 1)), New IntPtr(punto.Y << 16 Or punto.X)})
        Next
        Application.DoEvents()
    End Sub
End Module
