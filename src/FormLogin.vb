''' <summary>
''' Login window that connects to the company chosen in a dropdown, fills the user box with that
''' company's users, and checks credentials through one shared Arrendamiento instance. On success it
''' closes and copies Globales.USUARIO and Globales.RECEPTOR into FormPrincipal's labels. On failure
''' it clears the password and shows a warning label. The Ingresar button and Enter in the password
''' box run the same checks.
''' </summary>
Public Class FormLogin

    ''' <summary>
    ''' Shared by load, company change and both login paths, so Login uses whichever connection was
    ''' set last by setConexion.
    ''' </summary>
    Private arrendamientoActual As New Arrendamiento

    Private Sub FormLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Changing the index from its default raises SelectedIndexChanged, which sets the
        ' connection before the next line loads users. The dropdown needs at least two items.
        dropEmpresa.SelectedIndex = 1
        arrendamientoActual.Usuarios(txtUsuario)
        txtUsuario.Focus()
    End Sub

    Private Sub BtnIngresar_Click(sender As Object, e As EventArgs) Handles BtnIngresar.Click
        If TxtUsuario.Text <> String.Empty Then
            ' Only the user name is required above, so an empty password still reaches Login.
            If Not (String.IsNullOrEmpty(TxtUsuario.Text) And String.IsNullOrEmpty(TxtContraseña.Text)) Then
                If arrendamientoActual.Login(txtUsuario.Text, txtContraseña.Text) Then
                    ' The handler keeps running after Close, so the labels below are still
                    ' updated.
                    Me.Close()
                    lblAviso.Visible = False
                    FormPrincipal.lblUsuario.Text = Globales.USUARIO
                    FormPrincipal.lblTitulo.Text = Globales.RECEPTOR
                Else
                    txtContraseña.Focus()
                    ' Tab moves focus from the password box to the next control in the tab order.
                    SendKeys.Send("{Tab}")
                    txtContraseña.Text = ""
                    lblAviso.Visible = True
                End If
            End If
        Else
            Using msg As New FormMsgBox
                msg.mensaje = "No permiten campos vacios"
                msg.titulo = "Mensaje"
                msg.solicitud = False
                msg.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Enter in the user box moves to the password instead of submitting.
    ''' </summary>
    Private Sub TxtUsuario_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtUsuario.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtContraseña.Focus()
        End If
    End Sub

    Private Sub TxtContraseña_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtContraseña.KeyDown
        If e.KeyCode = Keys.Enter Then
            If TxtUsuario.Text <> String.Empty Then
                If Not (String.IsNullOrEmpty(TxtUsuario.Text) And String.IsNullOrEmpty(TxtContraseña.Text)) Then
                    If arrendamientoActual.Login(txtUsuario.Text, txtContraseña.Text) Then
                        Me.Close()
                        lblAviso.Visible = False
                        FormPrincipal.lblUsuario.Text = Globales.USUARIO
                        FormPrincipal.lblTitulo.Text = Globales.RECEPTOR
                    Else
                        txtContraseña.Focus()
                        SendKeys.Send("{Tab}")
                        txtContraseña.Text = ""
                        lblAviso.Visible = True
                    End If
                End If
            Else
                Using msg As New FormMsgBox
                    msg.mensaje = "No permiten campos vacios"
                    msg.titulo = "Mensaje"
                    msg.solicitud = False
                    msg.ShowDialog()
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' The border runs one pixel outside the dropdown on every side, because DrawRectangle also
    ''' paints the right and bottom edge pixels.
    ''' </summary>
    Private Sub FormLogin_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim c1 As Color = Color.FromArgb(155, 155, 155)
        ' Defining the solid brush with the color above
        Using b As New SolidBrush(c1)
            ' Defining the pen with the brush
            Using p As New Pen(b)
                ' Drawing the actual border
                e.Graphics.DrawRectangle(p,
                dropEmpresa.Left - 1, dropEmpresa.Top - 1, dropEmpresa.Width + 1, dropEmpresa.Height + 1)
            End Using
        End Using
    End Sub

    Private Sub dropEmpresa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dropEmpresa.SelectedIndexChanged
        ' The selected text picks the connection, and the user list is then reloaded for that
        ' company.
        arrendamientoActual.setConexion(dropEmpresa.Text)
        arrendamientoActual.Usuarios(txtUsuario)
        txtUsuario.Focus()
    End Sub
End Class
