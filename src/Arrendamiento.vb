Imports System.Data.SqlClient
Imports MimeKit
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit.Utils
Imports System.IO

Partial Public Class Arrendamiento

    ''' <summary>
    ''' SQLConexion supplies the open and close calls that each data method here wraps around its
    ''' work. conexion holds whatever AbrirConexion or CerrarConexion last returned.
    ''' </summary>
    Dim SQLConexion As New ConexionSQL

    ''' <summary>
    ''' conexion is shared by every method in the class. Each method reassigns it on entry, so none
    ''' depends on state left by an earlier call.
    ''' </summary>
    Dim conexion As New SqlConnection

    ''' <summary>
    ''' Maps a branch name to the SERVER, BASE_DATOS and RECEPTOR values used for later connections.
    ''' The match ignores the input's case because only the input is upper-cased and every Case
    ''' literal is already upper case.
    ''' </summary>
    Sub setConexion(ByVal sucursal As String)

        Select Case sucursal.ToUpper
            Case "MARIA LOPEZ"

                SERVER = "servidor-at.example"
                BASE_DATOS = "ArrendamientoAT"
                RECEPTOR = "MARIA LOPEZ"
            Case "JUAN LOPEZ"

                SERVER = "servidor-lm.example"
                BASE_DATOS = "ArrendamientoLM"
                RECEPTOR = "JUAN LOPEZ"
            Case "LUIS LOPEZ"
                SERVER = "servidor-jr.example"
                BASE_DATOS = "ArrendamientoJR"
                RECEPTOR = "LUIS LOPEZ"
            Case "OBRAS DEL VALLE"
                SERVER = "servidor-dd.example"
                BASE_DATOS = "DESARROLLOS_DEMO"
                RECEPTOR = "OBRAS DEL VALLE"
            Case "BIENES RAICES MIRADOR"
                SERVER = "servidor-brm.example"
                BASE_DATOS = "BienesRaicesBRM"
                RECEPTOR = "BIENES RAICES MIRADOR"
            ' An unrecognized name sets only SERVER to "GENERICO". BASE_DATOS and RECEPTOR keep
            ' whatever values they held before the call.
            Case Else
                SERVER = "GENERICO"
        End Select

    End Sub

    ''' <summary>
    ''' Reports the flag that Login sets and cerrarSesion clears. The function has no declared
    ''' return type, so callers receive an Object.
    ''' </summary>
    Function isLogin()
        Return USUARIO_LOGUEADO
    End Function
    Sub cerrarSesion()
        USUARIO_LOGUEADO = False
    End Sub

    ''' <summary>
    ''' Collapses every run of whitespace, including tabs and newlines, into one space, so "a  \t b"
    ''' becomes "a b". Leading and trailing runs become a single space rather than being removed.
    ''' </summary>
    Function QuitaEspaciosDobles(ByVal Cadena As String)
        Return System.Text.RegularExpressions.Regex.Replace(Cadena, "\s+", " ")
    End Function

    ''' <summary>
    ''' Sizes pShowing, centres it in an area of CSWidth by CSHeight, and docks Addpanel inside it.
    ''' Example: a 400x300 panel in a 1000x700 area is placed at (300, 200).
    ''' </summary>
    Sub ShowPHelpers(ByVal pShowing As Panel, ByVal Width As Integer, ByVal Height As Integer, ByVal CSWidth As Integer, ByVal CSHeight As Integer, ByVal Addpanel As Panel)
        pShowing.Size = New System.Drawing.Size(Width, Height)
        ' The divisions produce Doubles, and Point takes Integers, so half-pixel results are
        ' rounded by the implicit conversion. Example: (401/2) - (100/2) = 150.5 becomes 150.
        pShowing.Location = New System.Drawing.Point((CSWidth / 2) - (pShowing.Width / 2), (CSHeight / 2) - (pShowing.Height / 2))

        ' Anchor None keeps the panel at the computed centre instead of stretching with its
        ' parent's edges.
        pShowing.Anchor = AnchorStyles.None
        pShowing.BringToFront()
        Addpanel.Visible = True
        pShowing.Visible = True

        ' Addpanel is added only after pShowing has its final size. It is then docked so it fills
        ' that size.
        pShowing.Controls.Add(Addpanel)
        Addpanel.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Reads the branch name, the SMTP settings and the invoice's recipients and file paths,
    ''' validates them, then mails the PDF and XML as attachments. Every outcome, including
    ''' exceptions, is shown in a FormMsgBox. The function returns Problemas, which is empty unless
    ''' a check assigned it text.
    ''' </summary>
    Function EnvioCorreoDeFacturas(ByVal IdFacturaSAT As Integer)
        ' All three queries below run on this one connection in turn. Each reader is disposed by
        ' its Using block before the next command executes.
        conexion = SQLConexion.AbrirConexion

        Dim cmd As New SqlCommand
        Dim Nombre_Sucursal As String = String.Empty
        Dim Host As String = String.Empty
        Dim UserName As String = String.Empty
        Dim Password As String = String.Empty
        Dim Puerto As String = String.Empty
        Dim Folio As String = String.Empty
        Dim Email1 As String = String.Empty
        Dim Email2 As String = String.Empty
        Dim Email3 As String = String.Empty
        Dim ArchivoTimbrar As String = String.Empty
        Dim ArchivoPDF As String = String.Empty
        Dim Problemas As String = String.Empty

        ' The two flags separate SMTP-configuration failures from invoice-data failures, so each
        ' kind gets its own message below.
        Dim CorreoConfigurado As Boolean = True
        Dim FacturasConfiguradas As Boolean = True
        Try
            ' Only the first joined row is read. If there is none, Read returns False and reading
            ' Descripcion throws, which is handled by the Catch.
            cmd = New SqlCommand("SELECT s.Descripcion FROM TbaParametros P INNER JOIN TbaSucursales S on p.IdSucursal = s.IdSucursal", conexion)
            Using Data As SqlDataReader = cmd.ExecuteReader
                Data.Read()
                Nombre_Sucursal = Data("Descripcion")
            End Using


            ' ISNULL turns NULL columns into the text 'NULL'. A NULL setting therefore arrives as
            ' a non-empty string and passes the IsNullOrEmpty checks below. Only an empty table
            ' leaves these variables empty.
            cmd = New SqlCommand(" Select isnull(Host,'NULL') AS Host, isnull(UserName,'NULL') AS UserName, isnull(Password,'NULL') as Password, isnull(Puerto,'NULL') AS Puerto from TbaServidorEmail", conexion)
            Using Data As SqlDataReader = cmd.ExecuteReader
                If Data.HasRows Then
                    Data.Read()
                    Host = Data("Host")
                    UserName = Data("UserName")
                    Password = Data("Password")
                    Puerto = Data("Puerto")
                End If
            End Using


            ' Joins the invoice to its customer to get the folio, up to three e-mail addresses and
            ' both file paths. If no invoice matches, every variable stays empty and validation
            ' fails.
            cmd = New SqlCommand(" Select F.Folio, C.Email, C.Email2, c.Email3, F.ArchivoTimbrar, f.ArchivoPDF from TbaCliente C inner join TbaFacturasSAT F ON C.IdCliente = F.IdCliente where F.IdFacturaSAT = @IdFacturaSAT", conexion)
            cmd.Parameters.AddWithValue("@IdFacturaSAT", IdFacturaSAT)

            Using Data As SqlDataReader = cmd.ExecuteReader
                If Data.HasRows Then
                    Data.Read()
                    ' Each column is tested for DBNull so that a missing value becomes an empty
                    ' string rather than causing a cast error.
                    If IsDBNull(Data("Folio")) Then
                        Folio = String.Empty
                    Else
                        Folio = Data("Folio")
                    End If

                    If IsDBNull(Data("Email")) Then
                        Email1 = String.Empty
                    Else
                        Email1 = Data("Email")
                    End If

                    If IsDBNull(Data("Email2")) Then
                        Email2 = String.Empty
                    Else
                        Email2 = Data("Email2")
                    End If

                    If IsDBNull(Data("Email3")) Then
                        Email3 = String.Empty
                    Else
                        Email3 = Data("Email3")
                    End If

                    If IsDBNull(Data("ArchivoTimbrar")) Then
                        ArchivoTimbrar = String.Empty
                    Else
                        ArchivoTimbrar = Data("ArchivoTimbrar")
                    End If

                    If IsDBNull(Data("ArchivoPDF")) Then
                        ArchivoPDF = String.Empty
                    Else
                        ArchivoPDF = Data("ArchivoPDF")
                    End If
                End If


            End Using

            ' Any single empty setting is enough to stop the send.
            If String.IsNullOrEmpty(Host) Then CorreoConfigurado = False
            If String.IsNullOrEmpty(UserName) Then CorreoConfigurado = False
            If String.IsNullOrEmpty(Password) Then CorreoConfigurado = False
            If String.IsNullOrEmpty(Puerto) Then CorreoConfigurado = False

            ' An empty folio clears the flag without setting Problemas. In that case the message
            ' shown and the value returned can both be empty.
            If String.IsNullOrEmpty(Folio) Then FacturasConfiguradas = False
            ' Problemas keeps only the last failing check, because later checks overwrite it.
            ' Example: with no customer e-mail and a missing PDF file, the result is "Archivo PDF
            ' no encontrado en la ruta especificada".
            If String.IsNullOrEmpty(Email1) Then
                FacturasConfiguradas = False
                Problemas = "Correo"
            End If

            ' The path must be set and must also exist on disk when the send runs.
            If String.IsNullOrEmpty(ArchivoTimbrar) Then
                FacturasConfiguradas = False
                Problemas = "Archvo XML no asignado a la factura"
            Else
                If Not File.Exists(ArchivoTimbrar) Then
                    FacturasConfiguradas = False
                    Problemas = "Archivo XML no encontrado en la ruta especificada"

                End If
            End If

            If String.IsNullOrEmpty(ArchivoPDF) Then
                FacturasConfiguradas = False
                Problemas = "Archivo PDF no asignado a la factura"
            Else
                If Not File.Exists(ArchivoPDF) Then
                    FacturasConfiguradas = False
                    Problemas = "Archivo PDF no encontrado en la ruta especificada"

                End If
            End If

            If CorreoConfigurado Then
                If FacturasConfiguradas Then
                    Dim message = New MimeMessage
                    ' The sender address is the SMTP login name, shown under a display name built
                    ' from the branch description.
                    message.From.Add(New MailboxAddress("FACTURACIÓN DEMO: SUC " + Nombre_Sucursal, UserName))
                    message.To.Add(New MailboxAddress("", Email1))
                    ' Email1 is always a recipient. The second and third addresses are added only
                    ' when they are non-empty.
                    If Not Email2 = String.Empty Then message.To.Add(New MailboxAddress("", Email2))
                    If Not Email3 = String.Empty Then message.To.Add(New MailboxAddress("", Email3))
                    message.Subject = "Folio factura: " + Folio


                    Dim Bodybuilder As New BodyBuilder
                    ' The PDF is attached first and the XML second. adjunto ends up referring to
                    ' the XML part, and that part's Content-Id is the one set here.
                    Dim adjunto As MimeEntity = Bodybuilder.Attachments.Add(ArchivoPDF)

                    adjunto = Bodybuilder.Attachments.Add(ArchivoTimbrar)
                    adjunto.ContentId = MimeUtils.GenerateMessageId()

                    'Puedo cambiar datos en el body
                    Bodybuilder.HtmlBody = String.Format("ENVÍO DE FACTURAS ELECTRONICAS", adjunto.ContentId)
                    ' ToMessageBody combines the HTML text and both attachments into the multipart
                    ' body of the message.
                    message.Body = Bodybuilder.ToMessageBody



                    ' Puerto is converted with CInt, so a non-numeric value throws and is reported
                    ' through the Catch. SecureSocketOptions.Auto lets MailKit choose whether to
                    ' use TLS from the port and the server's capabilities.
                    Using smtp = New SmtpClient
                        smtp.Connect(Host, CInt(Puerto), SecureSocketOptions.Auto)
                        ' Removing XOAUTH2 keeps MailKit from choosing OAuth, so Authenticate uses
                        ' a user-name-and-password mechanism.
                        smtp.AuthenticationMechanisms.Remove("XOAUTH2")
                        smtp.Authenticate(UserName, Password)
                        smtp.Send(message)
                        smtp.Disconnect(True)
                    End Using
                    Using mensaje As New FormMsgBox
                        mensaje.mensaje = "Correo enviado correctamente"
                        mensaje.titulo = "Mensaje"
                        mensaje.solicitud = False
                        mensaje.ShowDialog()
                    End Using

                Else
                    ' When the last recorded problem is "Correo" (no customer e-mail and no later
                    ' failure), nothing is shown. The caller receives "Correo" and handles it.
                    If Not Problemas = "Correo" Then
                        Using mensaje As New FormMsgBox
                            mensaje.mensaje = Problemas
                            mensaje.titulo = "Mensaje"
                            mensaje.solicitud = False
                            mensaje.ShowDialog()
                        End Using
                    End If

                End If

            Else
                ' This message appears whenever any SMTP setting is empty, whatever the invoice
                ' checks found.
                Using mensaje As New FormMsgBox
                    mensaje.mensaje = "El servidor de correo no esta configurado"
                    mensaje.titulo = "Mensaje"
                    mensaje.solicitud = False
                    mensaje.ShowDialog()
                End Using
            End If
        Catch ex As Exception
            ' Any exception from the queries, file checks or SMTP steps is shown by its message.
            ' Problemas is still returned with whatever had been assigned before the failure.
            Using mensaje As New FormMsgBox
                mensaje.mensaje = ex.Message
                mensaje.titulo = "Mensaje"
                mensaje.solicitud = False
                mensaje.ShowDialog()
            End Using

        End Try

        Return Problemas
    End Function

    ''' <summary>
    ''' Checks the credentials with a single query that returns Bandera and IdUsuario. On success it
    ''' stores IDUSUARIO and the upper-cased USUARIO and sets USUARIO_LOGUEADO; on failure it clears
    ''' that flag. It returns Bandera.
    ''' </summary>
    Function Login(ByVal nombre As String, ByVal contraseña As String)


        conexion = SQLConexion.AbrirConexion

        Dim FlagLogin As Boolean = False

        ' The SELECT with no FROM always yields exactly one row, so Read succeeds. IdUsuario is
        ' NULL when nothing matches, and it is read only when Bandera is true.
        Dim cmd As New SqlCommand("SELECT CASE WHEN EXISTS (
									SELECT * FROM TbaUsuarios 
									WHERE Usuario = @Usuario AND Password = @Contraseña) 
								THEN 
									CAST(1 AS BIT) ELSE CAST(0 AS BIT) END as Bandera, 
									(SELECT TOP 1 IdUsuario FROM TbaUsuarios WHERE Usuario = @Usuario
										And Password = @Contraseña) as IdUsuario", conexion)

        ' The name and password are sent as parameters, so quote characters in them are compared
        ' literally.
        cmd.Parameters.AddWithValue("@Usuario", nombre)
        cmd.Parameters.AddWithValue("@Contraseña", contraseña)

        Using data As SqlDataReader = cmd.ExecuteReader()
            data.Read()
            FlagLogin = data("Bandera")
            If data("Bandera") Then
                IDUSUARIO = data("IdUsuario")
                USUARIO = nombre.ToUpper
                USUARIO_LOGUEADO = True
            Else
                USUARIO_LOGUEADO = False
            End If

        End Using
        conexion = SQLConexion.CerrarConexion


        Return FlagLogin

    End Function

    ''' <summary>
    ''' Fills TxtUsuarios's suggestions with every user name in alphabetical order, turns on
    ''' suggest-and-append, and gives the box focus.
    ''' </summary>
    Sub Usuarios(ByVal TxtUsuarios As TextBox)
        conexion = SQLConexion.AbrirConexion

        TxtUsuarios.AutoCompleteCustomSource = Nothing

        ' Each call builds a new collection and assigns it, so repeated calls replace the
        ' suggestions rather than adding to them.
        Dim AutoCompleteCollection As New AutoCompleteStringCollection

        Dim cmd As New SqlCommand("SELECT IdUsuario, Usuario from TbaUsuarios order by usuario", conexion)
        Using Data As SqlDataReader = cmd.ExecuteReader
            While Data.Read
                AutoCompleteCollection.Add(Data("Usuario"))
            End While
        End Using

        With TxtUsuarios
            .AutoCompleteCustomSource = AutoCompleteCollection
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
            .AutoCompleteSource = AutoCompleteSource.CustomSource
            .TextAlign = HorizontalAlignment.Center

        End With
        TxtUsuarios.Focus()
        conexion = SQLConexion.CerrarConexion
    End Sub


    ''' <summary>
    ''' The combo-box methods that follow share one pattern: unbind the old source, fill a DataSet
    ''' from a query, set ValueMember and DisplayMember, bind the first table, and leave nothing
    ''' selected.
    ''' </summary>
    Sub ComboBoxSerieFacturas(ByVal dropSerie As ComboBox)
        conexion = SQLConexion.AbrirConexion
        ' Setting DataSource to Nothing unbinds the previous table before the members are set
        ' again.
        dropSerie.DataSource = Nothing
        Dim cmd As New SqlCommand("select  IdSerie, Serie from TbaParametrosSeries", conexion)
        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            ' ValueMember and DisplayMember are set before DataSource, so the binding uses them as
            ' soon as it is made.
            dropSerie.ValueMember = "IdSerie"
            dropSerie.DisplayMember = "Serie"
            dropSerie.DataSource = DT.Tables(0)
            ' Index -1 clears the selection that binding would otherwise make on the first row, so
            ' the user must pick a value.
            dropSerie.SelectedIndex = -1
        End Using
        With dropSerie
            ' ListItems autocomplete draws its suggestions from the display texts of the bound
            ' rows.
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend

        End With
        conexion = SQLConexion.CerrarConexion
    End Sub
    ''' <summary>
    ''' Binds customers ordered by name, showing Cliente and using IdCliente as the value.
    ''' </summary>
    Sub ComboBoxClientes(ByVal dropClientes As ComboBox)
        conexion = SQLConexion.AbrirConexion
        dropClientes.DataSource = Nothing
        Dim cmd As New SqlCommand("SELECT Cliente, IdCliente FROM TbaCliente ORDER BY Cliente", conexion)


        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            dropClientes.ValueMember = "IdCliente"
            dropClientes.DisplayMember = "Cliente"
            dropClientes.DataSource = DT.Tables(0)
            dropClientes.SelectedIndex = -1
        End Using
        With dropClientes
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        conexion = SQLConexion.CerrarConexion
    End Sub
    ''' <summary>
    ''' Binds the c_UsoCFDI catalogue, showing Descripción and using the c_UsoCFDI code as the
    ''' value.
    ''' </summary>
    Sub ComboBoxUSOCFDI(ByVal dropCFDI As ComboBox)
        conexion = SQLConexion.AbrirConexion
        dropCFDI.DataSource = Nothing
        Dim cmd As New SqlCommand("SELECT Descripción, c_UsoCFDI FROM c_UsoCFDI", conexion)
        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            dropCFDI.ValueMember = "c_UsoCFDI"
            dropCFDI.DisplayMember = "Descripción"
            dropCFDI.DataSource = DT.Tables(0)
            dropCFDI.SelectedIndex = -1
        End Using
        With dropCFDI
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        conexion = SQLConexion.CerrarConexion
    End Sub

    ''' <summary>
    ''' Binds the c_metodoPago table, showing Descripcion and using the c_metodoPago code as the
    ''' value.
    ''' </summary>
    Sub ComboBoxFormaPago(ByVal dropMetodoPago As ComboBox)
        conexion = SQLConexion.AbrirConexion
        dropMetodoPago.DataSource = Nothing
        Dim cmd As New SqlCommand("Select c_metodoPago, Descripcion from c_metodoPago ", conexion)
        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            dropMetodoPago.ValueMember = "c_metodoPago"
            dropMetodoPago.DisplayMember = "Descripcion"
            dropMetodoPago.DataSource = DT.Tables(0)
            dropMetodoPago.SelectedIndex = -1
        End Using
        With dropMetodoPago
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        conexion = SQLConexion.CerrarConexion
    End Sub

    ''' <summary>
    ''' Binds the TbaMetodosPagos table, showing Descripcion and using clave as the value.
    ''' </summary>
    Sub ComboBoxMetodoPago(ByVal dropFormaPago As ComboBox)
        conexion = SQLConexion.AbrirConexion
        dropFormaPago.DataSource = Nothing
        Dim cmd As New SqlCommand("Select clave, Descripcion From TbaMetodosPagos ", conexion)
        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            dropFormaPago.ValueMember = "clave"
            dropFormaPago.DisplayMember = "Descripcion"
            dropFormaPago.DataSource = DT.Tables(0)
            dropFormaPago.SelectedIndex = -1
        End Using
        With dropFormaPago
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        conexion = SQLConexion.CerrarConexion
    End Sub

    Sub ComboBoxInmueble(ByVal dropInmueble As ComboBox)
        conexion = SQLConexion.AbrirConexion
        dropInmueble.DataSource = Nothing
        ' The display text joins the cadastral key and the address with "   |   ". Under SQL
        ' Server's default null handling, a NULL in either column makes the whole text NULL, so
        ' that item shows blank.
        Dim cmd As New SqlCommand("SELECT ClaveCatastral +'   |   ' + Domicilio as Inmueble, Idinmueble FROM TbaInmueblesDomicilio", conexion)
        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            dropInmueble.ValueMember = "Idinmueble"
            dropInmueble.DisplayMember = "Inmueble"
            dropInmueble.DataSource = DT.Tables(0)
            dropInmueble.SelectedIndex = -1
        End Using
        With dropInmueble
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        conexion = SQLConexion.CerrarConexion
    End Sub

    Sub ComboBoxMoneda(ByVal dropMoneda As ComboBox)
        conexion = SQLConexion.AbrirConexion
        dropMoneda.DataSource = Nothing
        ' Currency names are upper-cased in the query, and the c_Moneda code is the value.
        Dim cmd As New SqlCommand("SELECT UPPER(Descripcion) AS Descripcion, c_Moneda FROM c_Moneda", conexion)
        Dim DT As New DataSet
        Using smd As New SqlDataAdapter(cmd)
            smd.SelectCommand = cmd
            smd.Fill(DT)
            smd.Dispose()
            cmd.Dispose()

            dropMoneda.ValueMember = "c_Moneda"
            dropMoneda.DisplayMember = "Descripcion"
            dropMoneda.DataSource = DT.Tables(0)
            dropMoneda.SelectedIndex = -1
        End Using
        With dropMoneda
            .AutoCompleteSource = AutoCompleteSource.ListItems
            .AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End With
        conexion = SQLConexion.CerrarConexion
    End Sub


    ''' <summary>
    ''' Returns the c_ClaveUnidad for an exact Nombre match, as an Object, taking the first row if
    ''' several match. With no match, Read returns False and reading the column throws.
    ''' </summary>
    Function GetClaveUnidad(ByVal unidad As String)
        conexion = SQLConexion.AbrirConexion
        Dim cmd As New SqlCommand("select c_ClaveUnidad from c_ClaveUnidad where Nombre = @Unidad", conexion)
        cmd.Parameters.AddWithValue("@Unidad", unidad)
        Dim clave As Object
        Using data As SqlDataReader = cmd.ExecuteReader
            data.Read()
            clave = data("c_ClaveUnidad")
        End Using
        conexion = SQLConexion.CerrarConexion
        Return clave
    End Function

    ''' <summary>
    ''' Returns True when at least one row of c_ClaveProdServ has the given key. Only HasRows is
    ''' checked; no row is read.
    ''' </summary>
    Function CodigofiscalExiste(ByVal codigoFiscal As String)
        conexion = SQLConexion.AbrirConexion
        Dim Bandera As Boolean

        Dim cmd As New SqlCommand("Select * from c_ClaveProdServ where c_ClaveProdServ = @CodigoFiscal", conexion)
        cmd.Parameters.AddWithValue("@CodigoFiscal", codigoFiscal)
        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then
                Bandera = True
            Else
                Bandera = False
            End If
        End Using
        conexion = SQLConexion.CerrarConexion
        Return Bandera
    End Function

    ''' <summary>
    ''' Builds the upper-cased unit names used for autocomplete. GetClaveUnidad matches on Nombre,
    ''' so whether an upper-cased choice finds its row depends on the database collation.
    ''' </summary>
    Function AutoCompleteCollectionUnidad()
        conexion = SQLConexion.AbrirConexion
        Dim AutoCompleteCollection As New AutoCompleteStringCollection
        Dim cmd As New SqlCommand("SELECT UPPER(Nombre) AS Unidad, c_ClaveUnidad FROM c_ClaveUnidad", conexion)
        Using data As SqlDataReader = cmd.ExecuteReader
            While data.Read
                AutoCompleteCollection.Add(data("Unidad"))
            End While
        End Using
        conexion = SQLConexion.CerrarConexion
        Return AutoCompleteCollection

    End Function

    ''' <summary>
    ''' Finds the UUID for a series and folio whose invoice row has Estado 0. When found, it appends
    ''' (folio, UUID) to gridUUID and returns True; otherwise it returns False. Only the first match
    ''' is used, and repeating a folio adds another grid row.
    ''' </summary>
    Function AddUUIDCancelado(ByVal gridUUID As DataGridView, ByVal serie As String, ByVal folio As String)
        conexion = SQLConexion.AbrirConexion
        Dim Flag As Boolean = False
        Dim cmd As New SqlCommand("Select UUID
								from TbaFacturasSATCFDI Cf inner join TbaFacturasSAT fs
									on cf.serie = fs.Serie
									and cf.Folio = fs.Folio
								where fs.Estado = 0 
									and Fs.Serie = @Serie AND Fs.Folio = @Folio", conexion)
        cmd.Parameters.AddWithValue("@Serie", serie)
        cmd.Parameters.AddWithValue("@Folio", folio)
        Using data As SqlDataReader = cmd.ExecuteReader
            If data.HasRows Then
                data.Read()
                gridUUID.Rows.Add(folio, data("UUID"))
                Flag = True
            Else
                Flag = False
            End If
        End Using
        conexion = SQLConexion.CerrarConexion
        Return Flag
    End Function

End Class
