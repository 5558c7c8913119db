' The main window of a Windows Forms app draws its own frame, and other forms open inside it.
' WndProc removes the standard non-client area and returns its own resize hit-test codes from a
' 10-pixel border band. The title label starts a native window drag. OpenFormulario embeds forms
' in pnlFormularios and keeps at most one instance per form type. At startup the form shows
' FormLogin. Menu handlers then open other forms, and most of them check the global
' USUARIO_LOGUEADO flag. arrendamientoActual holds the session, and the two logout paths use its
' isLogin and cerrarSesion.
Imports MaterialSkin

Public Class FormPrincipal
    Dim arrendamientoActual As New Arrendamiento()
    Private Declare Sub ReleaseCapture Lib "user32.DLL" ()
    Private Declare Sub SendMessage Lib "user32.DLL" (ByVal hWnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Integer, ByVal lParam As Integer)
    Dim borderSize As Integer = 4
    Sub New()
        InitializeComponent()
        Me.Padding = New System.Windows.Forms.Padding(borderSize)
        Me.BackColor = Color.FromArgb(0, 75, 85)
        ' Records the designer client size before the border style changes, then reapplies it as
        ' the window size.
        designSize = ClientSize
        FormBorderStyle = FormBorderStyle.Sizable
        Me.Size = designSize
    End Sub
    Private designSize As Size, formSize As Size
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' 132 is WM_NCHITTEST. For example, with an 800x600 window, client point (5,5) gets 13
        ' (top-left), (400,3) gets 12 (top) and (795,300) gets 11 (right). Point (400,595) gets 15
        ' (bottom). Interior points keep the base result.
        If m.Msg = 132 Then
            MyBase.WndProc(m)
            ' Edge resizing is offered only in the normal state, so a maximized or minimized
            ' window cannot be resized from its border.
            If WindowState = FormWindowState.Normal Then
                ' The result is rewritten only when the base hit-test reported the client area
                ' (HTCLIENT = 1), so existing hit codes stay untouched.
                If m.Result = 1 Then
                    ' Point(Int32) takes X from the low 16 bits and Y from the high 16 bits of
                    ' LParam, which holds screen coordinates. PointToClient converts them to
                    ' client coordinates.
                    Dim p As Point = New Point(m.LParam.ToInt32())
                    Dim p2 As Point = PointToClient(p)
                    If (p2.Y <= 10) Then
                        If (p2.X < 10) Then
                            m.Result = CType(13, IntPtr)
                        Else
                            If (p2.X < (Me.Size.Width - 10)) Then
                                m.Result = CType(12, IntPtr)
                            Else
                                m.Result = CType(14, IntPtr)
                            End If
                        End If
                    Else
                        If (p2.Y <= (Me.Size.Height - 10)) Then
                            If (p2.X <= 10) Then
                                m.Result = CType(10, IntPtr)
                            Else
                                If (p2.X > (Me.Width - 10)) Then
                                    m.Result = CType(11, IntPtr)
                                End If
                            End If
                        Else
                            If (p2.X <= 10) Then
                                m.Result = CType(16, IntPtr)
                            Else
                                If (p2.X < (Me.Size.Width - 10)) Then
                                    m.Result = CType(15, IntPtr)
                                Else
                                    m.Result = CType(17, IntPtr)
                                End If
                            End If
                        End If
                    End If

                End If
            End If
        ElseIf m.Msg = 131 And m.WParam.ToInt64 = 1 Then
            ' 131 is WM_NCCALCSIZE. When wParam is 1, skipping the base call leaves the whole
            ' window as client area. This hides the frame and caption that Sizable would draw
            ' while keeping the form resizable.
            Return
        ElseIf m.Msg = &H112 Then
            ' &H112 is WM_SYSCOMMAND. Masking with &HFFF0 drops the low four bits the system uses
            ' internally. &HF020 is SC_MINIMIZE, so the client size is saved just before
            ' minimizing.
            If (m.WParam.ToInt32 And &HFFF0) = &HF020 Then
                formSize = ClientSize
            End If
            ' &HF120 is SC_RESTORE, so the size saved at minimize is applied again when the window
            ' is restored.
            If (m.WParam.ToInt32 And &HFFF0) = &HF120 Then
                Me.Size = formSize
            End If
            MyBase.WndProc(m)
        Else
            MyBase.WndProc(m)
        End If
    End Sub
    ''' <summary>
    ''' When maximized, the bottom padding is set to zero and the other three sides keep borderSize.
    ''' In the normal state, a uniform border is reapplied only if the top padding differs, which
    ''' avoids a needless layout pass.
    ''' </summary>
    Sub AjustarFormulario()
        Select Case WindowState
            Case FormWindowState.Maximized
                Me.Padding = New System.Windows.Forms.Padding(borderSize, borderSize, borderSize, 0)
            Case FormWindowState.Normal
                If (Me.Padding.Top <> borderSize) Then _
                Me.Padding = New System.Windows.Forms.Padding(borderSize)
        End Select
    End Sub
    ''' <summary>
    ''' Looks in pnlFormularios for a form of the requested type and reuses it if one is found.
    ''' Otherwise it creates the form, embeds it, shows it and stores it in the panel's Tag. Any
    ''' exception is shown in a FormMsgBox instead of propagating.
    ''' </summary>
    Public Sub OpenFormulario(Of MiForm As {Form, New})()
        Try
            Dim MiFormPrincipal As Form
            MiFormPrincipal = pnlFormularios.Controls.OfType(Of MiForm).FirstOrDefault()
            If MiFormPrincipal Is Nothing Then
                MiFormPrincipal = New MiForm
                ' A Form must have TopLevel set to False before it can be added to another
                ' control's Controls collection.
                MiFormPrincipal.TopLevel = False
                MiFormPrincipal.FormBorderStyle = FormBorderStyle.None
                MiFormPrincipal.Dock = DockStyle.Fill
                ' Every newly created form makes topPanel visible. Callers that open FormLogin
                ' hide it again afterwards.
                topPanel.Visible = True
                topPanel.BackColor = Color.FromKnownColor(System.Drawing.KnownColor.Control)
                pnlFormularios.Dock = DockStyle.Fill
                pnlFormularios.BringToFront()
                pnlFormularios.Controls.Add(MiFormPrincipal)
                pnlFormularios.Tag = MiFormPrincipal
                MiFormPrincipal.Show()
                MiFormPrincipal.BringToFront()

            Else
                ' A reused form is only brought to the front, so its state stays as the user left
                ' it.
                pnlFormularios.Dock = DockStyle.Fill
                MiFormPrincipal.BringToFront()
            End If
        Catch ex As Exception
            Using msg As New FormMsgBox With {.mensaje = ex.Message, .titulo = "Mensaje", .solicitud = False}
                msg.ShowDialog()
            End Using
        End Try
    End Sub
    Private Sub FormPrincipal_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.Size = Screen.PrimaryScreen.WorkingArea.Size
        Me.Location = Screen.PrimaryScreen.WorkingArea.Location
        ' The minimum width is half the working-area width. For example, 1366 / 2 gives 683. The
        ' Double result is rounded by CType, so 1365 / 2 = 682.5 becomes 682 under banker's
        ' rounding.
        Me.MinimumSize = New Size(CType(Me.Width / 2, Integer), 450)

        topPanel.Visible = False
        AjustarFormulario()
        OpenFormulario(Of FormLogin)()
        ' Hidden again because OpenFormulario has just made the panel visible while creating the
        ' login form.
        topPanel.Visible = False
        LblModulo.Text = "INICIO DE SESION"

        ' Obtener instancia de MaterialSkinManager
        Dim skinManager As MaterialSkinManager = MaterialSkinManager.Instance

        ' Configurar el tema
        skinManager.Theme = MaterialSkinManager.Themes.LIGHT

        ' Configurar el esquema de colores
        skinManager.ColorScheme = New ColorScheme(Primary.Cyan900, Primary.Cyan900, CType(Accent.Cyan700, Primary), CType(Primary.Cyan900, Accent), TextShade.WHITE)

    End Sub
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Application.Exit()
    End Sub
    Private Sub btnRestaurar_Click(sender As Object, e As EventArgs) Handles btnRestaurar.Click
        ' Restores a fixed 882x549 size. SendToBack lowers the button in z-order within its
        ' container, so any control overlapping it draws above it.
        Me.Size = New Size(882, 549)
        Me.CenterToScreen()
        btnRestaurar.SendToBack()
    End Sub
    Private Sub btnMaximizar_Click(sender As Object, e As EventArgs) Handles btnMaximizar.Click

        If WindowState = FormWindowState.Normal Then
            ' Fills the primary screen's working area instead of setting WindowState. The state
            ' stays Normal, so the edge hit-testing in WndProc keeps working.
            Me.Size = Screen.PrimaryScreen.WorkingArea.Size
            Me.Location = Screen.PrimaryScreen.WorkingArea.Location
            btnMaximizar.SendToBack()
        End If
    End Sub
    Private Sub bMinimize_Click(sender As Object, e As EventArgs) Handles bMinimize.Click
        WindowState = FormWindowState.Minimized
    End Sub
    Private Sub lblTitulo_MouseDown(sender As Object, e As MouseEventArgs) Handles lblTitulo.MouseDown
        ' Every mouse-down on the title resets the size to 882x549 before the drag begins.
        Me.Size = New Size(882, 549)
        btnRestaurar.SendToBack()
        Try
            ReleaseCapture()
            ' Sends WM_SYSCOMMAND with &HF012 (SC_MOVE combined with the caption hit code).
            ' Windows then runs its own move loop after the mouse capture is released.
            SendMessage(Me.Handle, &H112, &HF012, 0)
        Catch ex As TypeLoadException ' user32 is not there under Mono on Linux: no drag
        End Try
    End Sub
    Private Sub BtnCerrarSesion_Click(sender As Object, e As EventArgs) Handles BtnCerrarSesion.Click
        If arrendamientoActual.isLogin Then

            ' The main window is excluded so it stays open. ToList takes a snapshot, because
            ' closing forms changes OpenForms and would break a live enumeration.
            Dim otherOpenForms As List(Of Form) = My.Application.OpenForms.Cast(Of Form)().Except(New Form() {Me}).ToList()

            otherOpenForms.ForEach(Sub(form) form.Close())
            Me.OpenFormulario(Of FormLogin)()
            topPanel.Visible = False
            arrendamientoActual.cerrarSesion()
            lblUsuario.Text = USUARIO
        Else
            lblUsuario.Text = String.Empty
        End If

    End Sub
    ''' <summary>
    ''' F10 ends the session like the logout button, but it leaves other open forms as they are.
    ''' </summary>
    Private Sub FormPrincipal_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Then
            If arrendamientoActual.isLogin Then

                Me.OpenFormulario(Of FormLogin)()
                topPanel.Visible = False
                arrendamientoActual.cerrarSesion()
                lblUsuario.Text = USUARIO
            Else
                lblUsuario.Text = String.Empty
            End If
        End If
    End Sub
    Private Sub BtnArchivo_Click(sender As Object, e As EventArgs) Handles BtnArchivo.Click
        If USUARIO_LOGUEADO Then
            ' Shows the menu just below the button by offsetting one pixel past its height.
            SubMenuArrendamiento.Show(BtnArchivo, 0, BtnArchivo.Height + 1)
        End If
    End Sub
    Private Sub FacturacionDetalladaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturacionDetalladaToolStripMenuItem.Click
        LblModulo.Text = "Facturación"
        Me.OpenFormulario(Of FormFacturacion)()
    End Sub

    Private Sub CatálogoDeFacturasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatálogoDeFacturasToolStripMenuItem.Click
        LblModulo.Text = "Catálogo de facturas"
        Me.OpenFormulario(Of FormCatalogoFacturas)
    End Sub

    Private Sub CatálogoDeClientesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CatálogoDeClientesToolStripMenuItem.Click
        LblModulo.Text = "Catálogo de clientes"
        Me.OpenFormulario(Of FormClientes)
    End Sub
    Private Sub ReporteDeFacturasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeFacturasToolStripMenuItem.Click
        If USUARIO_LOGUEADO Then
            ' This report opens as a modal dialog instead of being embedded in pnlFormularios.
            Using MiForm = New FormReporteFacturas()
                MiForm.ShowDialog()
            End Using
        End If
    End Sub
    Private Sub BtnReportes_Click(sender As Object, e As EventArgs) Handles BtnReportes.Click
        If USUARIO_LOGUEADO Then
            SubMenuReportes.Show(BtnReportes, 0, BtnReportes.Height + 1)
        End If
    End Sub
    Private Sub CloseAllForms_Click(sender As Object, e As EventArgs) Handles CloseAllForms.Click
    End Sub

    Private Sub InmueblesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InmueblesToolStripMenuItem.Click


        ' When RECEPTOR equals this one literal value, access is refused with a message box. Any
        ' other value opens the property form.
        If Not RECEPTOR = "OBRAS DEL VALLE" Then
            LblModulo.Text = "Inmuebles"
            Me.OpenFormulario(Of FormInmueble)()
        Else

            Using MiForm = New FormMsgBox
                MiForm.mensaje = "Acceso denegado"
                MiForm.titulo = "Mensaje"
                MiForm.solicitud = False
                MiForm.ShowDialog()

            End Using
        End If

    End Sub


End Class
