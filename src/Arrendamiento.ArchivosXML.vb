' Builds, stamps and records CFDI invoice XML. A Comprobante is serialized to text, trimmed of two
' namespace declarations and saved to disk. The XML text in a FacturaSAT is then sent to the
' stamping web service, and the files at archivo_CFD, archivo_timbrar and archivo_errores are
' moved or written according to the result. The stamped file at archivo_timbrar is read
' afterwards, its TimbreFiscalDigital is stored once per Serie and Folio in TbaFacturasSATCFDI,
' and the UUID and SelloCFD are copied back onto the FacturaSAT. Those database steps, like the
' invoice catalogue grid, run on the class's shared conexion field, which
' SQLConexion.AbrirConexion opens.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Linq
Imports System.Text
Imports Comprobante_40 = Arrendamiento.Comprobante
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.ServiceModel
Imports System.Xml.XPath
Imports Guna.UI.WinForms
Imports MailKit
Imports MailKit.Net.Smtp
Imports MimeKit
Imports System.Data

Partial Public Class Arrendamiento

#Region "ARCHIVOS XML CFDI y CFDI"

    '40
    Public Function CrearXML40(ByVal pathXML As String, ByVal oComprobante As Comprobante) As Object
        ' Serializes oComprobante to text, edits that text as a plain string, writes it to pathXML
        ' and returns it. The prefixes registered here are the ones the serializer uses for these
        ' four namespaces. The cartaporte30 and pago20 declarations it writes are then cut out of
        ' the text below.
        Dim espacios As System.Xml.Serialization.XmlSerializerNamespaces = New System.Xml.Serialization.XmlSerializerNamespaces

        espacios.Add("cfdi", "http://www.sat.gob.mx/cfd/4")
        espacios.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance")
        espacios.Add("cartaporte30", "http://www.sat.gob.mx/CartaPorte30")
        espacios.Add("pago20", "http://www.sat.gob.mx/Pagos20")

        Try

            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(Comprobante))
            Dim xml As String = String.Empty
            Using sww As New StringWriterUTF8(System.Text.Encoding.UTF8)
                Using writer As XmlWriter = XmlWriter.Create(sww)
                    serializer.Serialize(writer, oComprobante, espacios)
                    xml = sww.ToString()

                End Using
            End Using

            Dim DeclaracionNamespace As String = "xmlns:cartaporte30=""http://www.sat.gob.mx/CartaPorte30"""
            Dim NamespaceBegin As Integer = InStrRev(xml, DeclaracionNamespace)
            ' InStrRev is 1-based, so subtracting 1 gives the 0-based start Remove expects. The 55
            ' characters are exactly the length of the cartaporte30 declaration: 19 for the name
            ' and equals sign, 2 for the quotes and 34 for the URI. The space before it stays in
            ' place. If the declaration is absent, InStrRev returns 0 and Remove(-1) throws. The
            ' Catch then passes the exception on, and no file is written.
            xml = xml.Remove(NamespaceBegin - 1, 55)

            DeclaracionNamespace = "xmlns:pago20=""http://www.sat.gob.mx/Pagos20"""
            NamespaceBegin = InStrRev(xml, DeclaracionNamespace)
            ' Same removal for pago20. The 44 characters are 13 for xmlns:pago20=, 2 for the
            ' quotes and 29 for the URI. InStrRev searches from the end, so only the last
            ' occurrence is removed, and a missing declaration throws in the same way.
            xml = xml.Remove(NamespaceBegin - 1, 44)

            ' These replacements run over the whole text, attribute values and content included,
            ' so every occurrence of these strings is renamed, not only element names.
            xml = xml.Replace("Comprobante_40", "Comprobante")
            xml = xml.Replace("CartaPorte_30", "CartaPorte")
            xml = xml.Replace("Pagos_20", "Pagos")

            ' File.WriteAllText replaces any existing file at pathXML and writes UTF-8 without a
            ' byte order mark.
            File.WriteAllText(pathXML, xml)

            Return xml
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so callers see the serializer
            ' or Remove exception unchanged.
            Throw
        End Try


    End Function


    ''' <summary>
    ''' Returns the whole file at pathLlave as text, without parsing or checking it. If the file
    ''' cannot be opened, OpenTextFileReader throws to the caller.
    ''' </summary>
    Function leeLlavePrivada(ByVal pathLlave As String) As Object
        Dim keyReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(pathLlave)
        Dim contenido As String = keyReader.ReadToEnd
        keyReader.Close()

        Return contenido
    End Function

    ''' <summary>
    ''' The return value is empty on success. On a service error it is "codigoError error", and on
    ''' an exception it is the exception message. On success, archivo_CFD is overwritten with the
    ''' stamped XML and moved to archivo_timbrar, or the stamped XML is written there when archivo_CFD
    ''' is absent. On error it is moved unchanged to archivo_errores.
    ''' </summary>
    Function TimbrarXML_WS(ByVal facturaSAT As FacturaSAT) As Object

        Dim result As String = String.Empty

        Try


            Dim CFDI_Timbrar = New TimbradorWS.TimbrarCFDIRequest()

            Dim accesos = New TimbradorWS.accesos

            ' The account (usuario;password) is picked by the upper-cased RECEPTOR name from
            ' app.config's appSettings. Any name not listed there takes the PAC entry's account.
            Dim cuentas = System.Configuration.ConfigurationManager.AppSettings
            ' If() with two arguments falls back to the PAC entry only when the named key is
            ' missing, not when its value is empty. Split with a limit of 2 keeps later semicolons
            ' in the password, so "u;p;q" gives usuario "u" and password "p;q". A value with no
            ' semicolon yields one element, so cuenta(1) throws and the Catch treats the call as a
            ' failed stamp.
            Dim cuenta = Split(If(cuentas("PAC." & RECEPTOR.ToUpper), cuentas("PAC")), ";", 2)
            accesos.usuario = cuenta(0)
            accesos.password = cuenta(1)

            ' The service receives the text held in cadena_xml. The file at archivo_CFD is never
            ' read here; it is only moved or overwritten.
            CFDI_Timbrar.comprobante = facturaSAT.cadena_xml
            CFDI_Timbrar.accesos = accesos


            Dim WS As TimbradorWS.WSTimbradoCFDIClient = New TimbradorWS.WSTimbradoCFDIClient

            ' Called off the UI thread's context: under Mono the reply could wait on the blocked UI thread.
            Dim timbrar = Task.Run(Function() WS.TimbrarCFDI(CFDI_Timbrar)).GetAwaiter().GetResult()

            ' An error value in the acuse decides failure. codigoError only feeds the returned
            ' message.
            If timbrar.acuseCFDI.error <> Nothing Then

                ' The file is moved only if it is at archivo_CFD; the error is logged and returned
                ' either way.
                If System.IO.File.Exists(facturaSAT.archivo_CFD) Then
                    System.IO.File.Move(facturaSAT.archivo_CFD, facturaSAT.archivo_errores)
                End If

                Dim pathString As String = "C:\XML\Reportes\"
                If Not System.IO.Directory.Exists(pathString) Then
                    System.IO.Directory.CreateDirectory(pathString)
                End If
                ' One log file per day, named by the current date as dd_MM_yyyy. Each failure is
                ' appended to that day's file.
                pathString = "C:\XML\Reportes\" & "Logs_" & (Date.Now.Date.ToString("dd_MM_yyyy")) & ".txt"

                Dim escribir As StreamWriter = File.AppendText(pathString)

                escribir.Write(timbrar.acuseCFDI.error)
                escribir.Flush()
                escribir.Close()

                result = timbrar.acuseCFDI.codigoError.ToString & " " & timbrar.acuseCFDI.error

            Else


                If System.IO.File.Exists(facturaSAT.archivo_CFD) Then

                    ' The stamped XML overwrites the unstamped content before the move, so
                    ' archivo_timbrar receives xmlTimbrado on both branches. If archivo_timbrar
                    ' already exists, Move throws and the Catch moves the now-stamped file from
                    ' archivo_CFD to archivo_errores.
                    System.IO.File.WriteAllText(facturaSAT.archivo_CFD, timbrar.acuseCFDI.xmlTimbrado)
                    System.IO.File.Move(facturaSAT.archivo_CFD, facturaSAT.archivo_timbrar)
                Else
                    System.IO.File.WriteAllText(facturaSAT.archivo_timbrar, timbrar.acuseCFDI.xmlTimbrado)
                End If
            End If


        Catch ex As Exception
            ' Reached for any exception above: configuration, service call or file operations. The
            ' caller gets only ex.Message.
            If System.IO.File.Exists(facturaSAT.archivo_CFD) Then
                System.IO.File.Move(facturaSAT.archivo_CFD, facturaSAT.archivo_errores)
            End If
            result = ex.Message

            ' Same daily log as the error branch, but holding the exception message.
            Dim pathString As String = "C:\XML\Reportes\"
            If Not System.IO.Directory.Exists(pathString) Then
                System.IO.Directory.CreateDirectory(pathString)
            End If
            pathString = "C:\XML\Reportes\" & "Logs_" & (Date.Now.Date.ToString("dd_MM_yyyy")) & ".txt"

            Dim escribir As StreamWriter = File.AppendText(pathString)

            escribir.Write(result)
            escribir.Flush()
            escribir.Close()

        End Try

        Return result

    End Function

    'CFDI 3.3 (CARTA PORTE 2.0)
    Public Function LeeXML33(ByVal facturaSAT As FacturaSAT) As Object

        ' Reads a CFDI 3.3 stamp from archivo_timbrar when that file exists and inserts it unless
        ' a row with the same Serie and Folio is already there. Otherwise it falls back to that
        ' row. Either way UUID and SelloCFD are copied onto facturaSAT, which is returned. With
        ' neither a file nor a row, both fields end up empty.
        Dim NameSpaceCfdi As XNamespace = "http://www.sat.gob.mx/cfd/3"
        Dim NameSpaceTimbreFiscalDigital As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
        Dim valorUUID As String = String.Empty
        Dim command As SqlCommand = New SqlCommand
        ' Every command below runs on this shared connection.
        conexion = SQLConexion.AbrirConexion
        Dim separador = "|"
        Dim ExisteFactura = False
        Dim MsgCadenaOriginal As String = String.Empty
        Dim Version As String = String.Empty
        Dim UUID As String = String.Empty
        Dim URLSAT As String = String.Empty
        Dim FechaTimbrado As String = String.Empty
        Dim SelloSAT As String = String.Empty
        Dim SelloCFD As String = String.Empty
        Dim NoCertificadoSAT As String = String.Empty
        Dim RfcProvCertif As String = String.Empty
        Dim Total As String = String.Empty
        Dim CadenaOriginalCOMPLETA As String = String.Empty

        If System.IO.File.Exists(facturaSAT.archivo_timbrar) Then

            Dim xmlTimbrado As XDocument = XDocument.Load(facturaSAT.archivo_timbrar)

            ' Element returns Nothing for an absent level. A file without cfdi/3 Comprobante and
            ' Complemento, such as a CFDI 4.0 file, therefore throws NullReferenceException here
            ' or at the attribute reads, and this method does not catch it.
            Dim TimbreFiscal = xmlTimbrado.Element(NameSpaceCfdi + "Comprobante").Element(NameSpaceCfdi + "Complemento").Element(NameSpaceTimbreFiscalDigital + "TimbreFiscalDigital")
            Dim Cfdi = xmlTimbrado.Element(NameSpaceCfdi + "Comprobante")

            UUID = TimbreFiscal.Attribute("UUID").Value
            valorUUID = UUID

            Version = TimbreFiscal.Attribute("Version").Value
            URLSAT = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx"
            FechaTimbrado = TimbreFiscal.Attribute("FechaTimbrado").Value
            SelloSAT = TimbreFiscal.Attribute("SelloSAT").Value
            SelloCFD = TimbreFiscal.Attribute("SelloCFD").Value
            NoCertificadoSAT = TimbreFiscal.Attribute("NoCertificadoSAT").Value
            RfcProvCertif = TimbreFiscal.Attribute("RfcProvCertif").Value
            Total = Cfdi.Attribute("Total").Value

            '||Version|UUID|FechaTimbrado|RfcProvCertif|SelloCFD|NoCertificadoSAT||
            MsgCadenaOriginal = separador + separador
            ' Values go in exactly as read, with no trimming. SelloSAT is read but is not part of
            ' this string.
            MsgCadenaOriginal = MsgCadenaOriginal + Version + separador
            MsgCadenaOriginal = MsgCadenaOriginal + UUID + separador
            MsgCadenaOriginal = MsgCadenaOriginal + FechaTimbrado + separador
            MsgCadenaOriginal = MsgCadenaOriginal + RfcProvCertif + separador
            MsgCadenaOriginal = MsgCadenaOriginal + SelloCFD + separador
            MsgCadenaOriginal += NoCertificadoSAT
            MsgCadenaOriginal = MsgCadenaOriginal + separador + separador

            ' Only the presence of a row matters here. Its values are not read, and an existing
            ' row is left unchanged.
            command = New SqlCommand("Select * From TbaFacturasSATCFDI Where Serie = @Serie And Folio = @Folio", conexion)
            command.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            command.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)

            Using reader = command.ExecuteReader()
                If reader.HasRows Then
                    ExisteFactura = True
                Else
                    ExisteFactura = False
                End If
            End Using

            If ExisteFactura = False Then

                ' TipoDoc is stored for 3.3 stamps only; the 4.0 insert has no such column.
                command = New SqlCommand(" Insert into TbaFacturasSATCFDI (Serie, Folio, Version, UUID, FechaTimbrado, SelloCFD, SelloSAT, NoCertificadoSAT, CadenaOriginalCom, RfcProvCertif, TipoDoc) values (@Serie, @Folio, @Version, @UUID, @FechaTimbrado, @SelloCFD, @SelloSAT, @NoCertificadoSAT, @CadenaOriginalCom,@RfcProvCertif, @TipoDoc)", conexion)
                command.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                command.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                command.Parameters.AddWithValue("@Version", Version)
                command.Parameters.AddWithValue("@UUID", UUID)
                command.Parameters.AddWithValue("@FechaTimbrado", FechaTimbrado)
                command.Parameters.AddWithValue("@SelloCFD", SelloCFD)
                command.Parameters.AddWithValue("@SelloSAT", SelloSAT)
                command.Parameters.AddWithValue("@NoCertificadoSAT", NoCertificadoSAT)
                command.Parameters.AddWithValue("@CadenaOriginalCom", MsgCadenaOriginal)
                command.Parameters.AddWithValue("@RfcProvCertif", RfcProvCertif)
                command.Parameters.AddWithValue("@TipoDoc", facturaSAT.tipo_documento)
                command.ExecuteNonQuery()

            End If

            conexion.Close()
        Else

            ' Without the stamped file, the values come from the stored row. If there is no row,
            ' UUID and SelloCFD stay empty.
            command = New SqlCommand("Select * From TbaFacturasSATCFDI Where Serie = @Serie And Folio = @Folio", conexion)
            command.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            command.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)

            Using reader = command.ExecuteReader
                If reader.HasRows = True Then
                    reader.Read()
                    ' A NULL UUID or SelloCFD column makes this conversion to String throw
                    ' InvalidCastException.
                    valorUUID = reader("UUID")
                    SelloCFD = reader("SelloCFD")
                End If
            End Using

        End If

        conexion = SQLConexion.CerrarConexion

        ' When the file was read, these are the file's values, even if an existing row holds
        ' different ones.
        facturaSAT.folio_fiscal = valorUUID
        facturaSAT.SelloCFD = SelloCFD

        Return facturaSAT

    End Function

    'CFDI 4 (CARTA PORTE 3)
    Public Function LeeXML40(ByVal facturaSAT As FacturaSAT) As Object

        ' Same steps as LeeXML33, but for CFDI 4.0. The Comprobante is looked up in the cfd/4
        ' namespace, the insert has no TipoDoc column, and the connection is closed once, through
        ' SQLConexion.CerrarConexion, without assigning conexion.
        Dim NameSpaceCfdi As XNamespace = "http://www.sat.gob.mx/cfd/4"
        Dim NameSpaceTimbreFiscalDigital As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
        Dim valorUUID As String = String.Empty
        Dim command As SqlCommand = New SqlCommand
        conexion = SQLConexion.AbrirConexion
        Dim separador = "|"
        Dim ExisteFactura = False
        Dim MsgCadenaOriginal As String = String.Empty
        Dim Version As String = String.Empty
        Dim UUID As String = String.Empty
        Dim URLSAT As String = String.Empty
        Dim FechaTimbrado As String = String.Empty
        Dim SelloSAT As String = String.Empty
        Dim SelloCFD As String = String.Empty
        Dim NoCertificadoSAT As String = String.Empty
        Dim RfcProvCertif As String = String.Empty
        Dim Total As String = String.Empty
        Dim CadenaOriginalCOMPLETA As String = String.Empty

        If System.IO.File.Exists(facturaSAT.archivo_timbrar) Then

            Dim xmlTimbrado As XDocument = XDocument.Load(facturaSAT.archivo_timbrar)

            ' A 3.3 file has its Comprobante in cfd/3, so it fails here just as a 4.0 file fails
            ' in LeeXML33.
            Dim TimbreFiscal = xmlTimbrado.Element(NameSpaceCfdi + "Comprobante").Element(NameSpaceCfdi + "Complemento").Element(NameSpaceTimbreFiscalDigital + "TimbreFiscalDigital")
            Dim Cfdi = xmlTimbrado.Element(NameSpaceCfdi + "Comprobante")

            UUID = TimbreFiscal.Attribute("UUID").Value
            valorUUID = UUID

            Version = TimbreFiscal.Attribute("Version").Value
            URLSAT = "https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx"
            FechaTimbrado = TimbreFiscal.Attribute("FechaTimbrado").Value
            SelloSAT = TimbreFiscal.Attribute("SelloSAT").Value
            SelloCFD = TimbreFiscal.Attribute("SelloCFD").Value
            NoCertificadoSAT = TimbreFiscal.Attribute("NoCertificadoSAT").Value
            RfcProvCertif = TimbreFiscal.Attribute("RfcProvCertif").Value
            Total = Cfdi.Attribute("Total").Value

            '||Version|UUID|FechaTimbrado|RfcProvCertif|SelloCFD|NoCertificadoSAT||
            MsgCadenaOriginal = separador + separador
            MsgCadenaOriginal = MsgCadenaOriginal + Version + separador
            MsgCadenaOriginal = MsgCadenaOriginal + UUID + separador
            MsgCadenaOriginal = MsgCadenaOriginal + FechaTimbrado + separador
            MsgCadenaOriginal = MsgCadenaOriginal + RfcProvCertif + separador
            MsgCadenaOriginal = MsgCadenaOriginal + SelloCFD + separador
            MsgCadenaOriginal += NoCertificadoSAT
            MsgCadenaOriginal = MsgCadenaOriginal + separador + separador


            command = New SqlCommand("Select * From TbaFacturasSATCFDI Where Serie = @Serie And Folio = @Folio", conexion)
            command.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            command.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)

            Using reader = command.ExecuteReader()
                If reader.HasRows Then
                    ExisteFactura = True
                Else
                    ExisteFactura = False
                End If
            End Using

            If ExisteFactura = False Then

                ' TipoDoc is not among the inserted columns, so this statement leaves it unset.
                command = New SqlCommand(" Insert into TbaFacturasSATCFDI (Serie, Folio, Version, UUID, FechaTimbrado, SelloCFD, SelloSAT, NoCertificadoSAT, CadenaOriginalCom, RfcProvCertif) values (@Serie, @Folio, @Version, @UUID, @FechaTimbrado, @SelloCFD, @SelloSAT, @NoCertificadoSAT, @CadenaOriginalCom,@RfcProvCertif)", conexion)
                command.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                command.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                command.Parameters.AddWithValue("@Version", Version)
                command.Parameters.AddWithValue("@UUID", UUID)
                command.Parameters.AddWithValue("@FechaTimbrado", FechaTimbrado)
                command.Parameters.AddWithValue("@SelloCFD", SelloCFD)
                command.Parameters.AddWithValue("@SelloSAT", SelloSAT)
                command.Parameters.AddWithValue("@NoCertificadoSAT", NoCertificadoSAT)
                command.Parameters.AddWithValue("@CadenaOriginalCom", MsgCadenaOriginal)
                command.Parameters.AddWithValue("@RfcProvCertif", RfcProvCertif)
                command.ExecuteNonQuery()

            End If

        Else

            command = New SqlCommand("Select * From TbaFacturasSATCFDI Where Serie = @Serie And Folio = @Folio", conexion)
            command.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            command.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)

            Using reader = command.ExecuteReader
                If reader.HasRows = True Then
                    reader.Read()
                    valorUUID = reader("UUID")
                    SelloCFD = reader("SelloCFD")
                End If
            End Using

        End If

        SQLConexion.CerrarConexion()

        facturaSAT.folio_fiscal = valorUUID
        facturaSAT.SelloCFD = SelloCFD

        Return facturaSAT

    End Function

    ''' <summary>
    ''' Refills the grid from the SP_CatalogoFacturas stored procedure, one grid row per record. The
    ''' eight values are added by position, so the grid's columns must follow this order:
    ''' IdFacturaSAT, Serie, folio, Fecha, Cliente, Total, Estado, IdCliente.
    ''' </summary>
    Public Sub catalogoFacturas(gridCatalogo As DataGridView)

        conexion = SQLConexion.AbrirConexion

        ' Clearing before the query means a failed query leaves the grid empty rather than showing
        ' stale rows.
        gridCatalogo.Rows.Clear()

        Dim command As SqlCommand

        command = New SqlCommand("SP_CatalogoFacturas", conexion)
        command.CommandType = CommandType.StoredProcedure

        Using reader = command.ExecuteReader()
            While (reader.Read())
                gridCatalogo.Rows.Add(reader("IdFacturaSAT"), reader("Serie"), reader("folio"), reader("Fecha"), reader("Cliente"), reader("Total"), reader("Estado"), reader("IdCliente"))
            End While
        End Using
        ' Mono's grid (EditOnEnter) opens the Id cell's edit box before the values are added; its
        ' empty text would be refused as an Int32 and keep every click on the first row.
        gridCatalogo.RefreshEdit()

    End Sub


#End Region

End Class
