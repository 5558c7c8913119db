' Reprints or restamps a leasing invoice identified by its series and folio. ReimprimeFactura
' loads the invoice's stored file paths, amounts and RFCs into the passed FacturaSAT, and decides
' from whether a UUID row exists if the invoice still needs stamping. An unstamped invoice has its
' dates and receiver data refreshed inside one transaction before GeneraXML and TimbrarXML_WS run
' and the transaction commits. FormTimbra then reports the outcome. On success the XML is reread,
' a QR image is written and the report form prints the invoice. On failure the user may move the
' error file back and retry stamping.
Imports System.Runtime.CompilerServices
Imports System.ServiceModel
Imports System.ServiceModel.Configuration
Imports System.Xml.Serialization
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render
Imports MailKit.Security
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports MimeKit
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.IO
Partial Public Class Arrendamiento
    ''' <summary>
    ''' Has no declared return type and returns False on every path, including after an exception.
    ''' The caller's FacturaSAT is filled in place, though later reassignments from LeeXML33 or
    ''' LeeXML40 replace only the local reference.
    ''' </summary>
    Function ReimprimeFactura(facturaSAT As FacturaSAT)
        ' Opens the shared conexion field, which is closed again at the end. Every command below
        ' runs on it under the same transaction.
        conexion = SQLConexion.AbrirConexion()
        Dim errorTimbrado As String = String.Empty
        Dim comandoSQL As New SqlClient.SqlCommand
        Dim transaccion As SqlClient.SqlTransaction = Nothing
        Dim RutaPDF As String = String.Empty
        Dim nuevoCFDI As Boolean = False
        Try
            ' All reads and updates share this transaction so that the refreshed invoice data is
            ' committed only together with a stamping attempt.
            transaccion = conexion.BeginTransaction
            ' If TbaParametros has no row, RutaPDF stays empty, and
            ' Directory.Exists/CreateDirectory further down then receive an empty path.
            comandoSQL = New SqlCommand("Select RutaPDF from TbaParametros", conexion)
            comandoSQL.Transaction = transaccion
            Using lector As SqlDataReader = comandoSQL.ExecuteReader
                If lector.HasRows Then
                    lector.Read()
                    RutaPDF = lector.Item("RutaPDF")
                End If
            End Using
            ' The join matches series under an explicit collation so the two tables compare alike.
            ' When no row matches, facturaSAT keeps whatever values the caller passed in.
            comandoSQL = New SqlCommand("Select Total,ArchivoTimbrar, ArchivoCFD, ArchivoPDF,ArchivoErrores,VersionXML, Monto, Impuesto,
									RFC, FechaHora, Fs.metodoPago 
								from TbaFacturasSAT Fs  inner join cfdiComprobante c
									on Fs.serie collate Modern_Spanish_CI_AS = c.Serie collate Modern_Spanish_CI_AS and fs.Folio = c.Folio 
								WHERE Fs.Folio = @Folio AND Fs.Serie = @Serie", conexion)
            comandoSQL.Transaction = transaccion
            comandoSQL.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            comandoSQL.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            Using lector As SqlDataReader = comandoSQL.ExecuteReader
                If lector.HasRows Then
                    lector.Read()
                    If IsDBNull(lector.Item("ArchivoTimbrar")) Then
                        facturaSAT.archivo_timbrar = String.Empty
                    Else
                        facturaSAT.archivo_timbrar = lector.Item("ArchivoTimbrar")
                    End If
                    If IsDBNull(lector.Item("ArchivoCFD")) Then
                        facturaSAT.archivo_CFD = String.Empty
                    Else
                        facturaSAT.archivo_CFD = lector.Item("ArchivoCFD")
                    End If
                    If IsDBNull(lector.Item("ArchivoPDF")) Then
                        facturaSAT.archivo_PDF = String.Empty
                    Else
                        facturaSAT.archivo_PDF = lector.Item("ArchivoPDF")
                    End If
                    If IsDBNull(lector.Item("ArchivoErrores")) Then
                        facturaSAT.archivo_errores = String.Empty
                    Else
                        facturaSAT.archivo_errores = lector.Item("ArchivoErrores")
                    End If
                    If IsDBNull(lector.Item("VersionXML")) Then
                        ' A missing version is read as "3.2". That fails the "3.3" test below, so
                        ' such invoices are reread with LeeXML40.
                        facturaSAT.versionXMLPrinter = "3.2"
                    Else
                        facturaSAT.versionXMLPrinter = lector.Item("VersionXML")
                    End If
                    If IsDBNull(lector.Item("Monto")) Then
                        facturaSAT.monto = 0.0
                    Else
                        facturaSAT.monto = lector.Item("Monto")
                    End If
                    If IsDBNull(lector.Item("Impuesto")) Then
                        facturaSAT.impuesto = 0.0
                    Else
                        facturaSAT.impuesto = lector.Item("Impuesto")
                    End If
                    If IsDBNull(lector.Item("RFC")) Then
                        facturaSAT.receptorRFC = String.Empty
                    Else
                        facturaSAT.receptorRFC = lector.Item("RFC")
                    End If
                    ' FechaHora and Total are read without a DBNull check, so a NULL in either
                    ' column raises an exception and falls into the Catch.
                    facturaSAT.fecha_factura = Convert.ToDateTime(lector.Item("FechaHora")).Date()
                    If IsDBNull(lector.Item("metodoPago")) Then
                        facturaSAT.metod_pago = String.Empty
                    Else
                        facturaSAT.metod_pago = lector.Item("metodoPago")
                    End If
                    ' total_factura later feeds the padded "tt" amount in the QR text.
                    facturaSAT.total_factura = lector.Item("Total")
                End If
            End Using
            ' A row here means the invoice already has a UUID and seal. nuevoCFDI stays False, and
            ' every stamping step below is skipped.
            comandoSQL = New SqlCommand("SELECT UUID, SelloCFD FROM TbaFacturasSATCFDI Where Folio = @Folio and Serie = @Serie", conexion)
            comandoSQL.Transaction = transaccion
            comandoSQL.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
            comandoSQL.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
            Using lector As SqlDataReader = comandoSQL.ExecuteReader
                If lector.HasRows Then
                    lector.Read()
                    nuevoCFDI = False
                    facturaSAT.uuid = lector.Item("UUID")
                    facturaSAT.folio_fiscal = lector.Item("UUID")
                    facturaSAT.SelloCFD = lector.Item("SelloCFD")
                Else
                    ' No UUID row marks the invoice as still unstamped. This flag also tells
                    ' FormTimbra whether stamping was attempted.
                    nuevoCFDI = True
                End If
            End Using

            ' The issuer RFC comes from the parameters table, not from the invoice, and becomes
            ' the "re" value in the QR text.
            comandoSQL = New SqlCommand("Select RFC from TbaParametros", conexion)
            comandoSQL.Transaction = transaccion
            Using lector As SqlDataReader = comandoSQL.ExecuteReader
                If lector.HasRows Then
                    lector.Read()
                    facturaSAT.emisorRFC = lector.Item("RFC")
                End If
            End Using


            If Not Directory.Exists(RutaPDF) Then
                Directory.CreateDirectory(RutaPDF)
            End If
            ' An invoice without a file to stamp goes straight to printing, with errorTimbrado
            ' still empty.
            If facturaSAT.archivo_timbrar <> String.Empty Then
                If nuevoCFDI Then
                    ' When the file to stamp exists, its XML is parsed into facturaSAT according
                    ' to the stored version. Otherwise the CFD file, if present, is copied over
                    ' the error file so the restamp branch below runs.
                    If File.Exists(facturaSAT.archivo_timbrar) Then
                        If facturaSAT.versionXMLPrinter = "3.3" Then
                            facturaSAT = LeeXML33(facturaSAT)
                        Else
                            facturaSAT = LeeXML40(facturaSAT)
                        End If
                    Else
                        If File.Exists(facturaSAT.archivo_CFD) Then
                            File.Copy(facturaSAT.archivo_CFD, facturaSAT.archivo_errores, True)
                        End If
                    End If
                    ' The error file's existence is what triggers regeneration. It is deleted
                    ' first, so a later failed stamping is recognised only by a new error file.
                    If File.Exists(facturaSAT.archivo_errores) Then
                        File.Delete(facturaSAT.archivo_errores)

                        ' The issue time is reset to the server's current time before the XML is
                        ' rebuilt.
                        comandoSQL = New SqlCommand("Update TbaFacturasSAT Set FechaHora = Getdate() where Folio = @Folio and Serie = @Serie", conexion)
                        comandoSQL.Transaction = transaccion
                        comandoSQL.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                        comandoSQL.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                        comandoSQL.ExecuteNonQuery()

                        ' The invoice's RFC is refreshed from the current client record through
                        ' IdCliente.
                        comandoSQL = New SqlCommand(" Update TbaFacturasSAT Set RFC =  (Select RFC From TbaCliente Where IdCliente = F.IdCliente) From TbaFacturasSAT F Where Folio = @Folio And Serie = @Serie", conexion)
                        comandoSQL.Transaction = transaccion
                        comandoSQL.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                        comandoSQL.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                        comandoSQL.ExecuteNonQuery()

                        ' The comprobante date is copied from the just-updated FechaHora, so this
                        ' must run after the Getdate update.
                        comandoSQL = New SqlCommand(" Update cfdiComprobante Set Fecha = (Select FechaHora From TbaFacturasSAT Where Serie = C.Serie collate Modern_Spanish_CI_AS And Folio = C.Folio)  From cfdiComprobante C where Folio = @Folio  And Serie  = @Serie", conexion)
                        comandoSQL.Transaction = transaccion
                        comandoSQL.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                        comandoSQL.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                        comandoSQL.ExecuteNonQuery()
                        ' The CFDI receiver's RFC, name, postal code and tax regime are refreshed
                        ' from TbaCliente, so the regenerated XML carries current client data.
                        comandoSQL = New SqlCommand("update f 
												set f.rfc = c.RFC, f.Nombre = c.Cliente, 
												f.DomicilioFiscalReceptor = c.CP, 
												f.RegimenFiscalReceptor = c.RegimenFiscalReceptor 
											from TbaCliente c inner join cfdiReceptor f 
												on f.IdCliente = c.IdCliente
											Where Folio = @Folio And Serie = @Serie", conexion)
                        comandoSQL.Transaction = transaccion
                        comandoSQL.Parameters.AddWithValue("@Folio", facturaSAT.folio_factura)
                        comandoSQL.Parameters.AddWithValue("@Serie", facturaSAT.serie_factura)
                        comandoSQL.ExecuteNonQuery()
                        ' GeneraXML receives the open transaction and command, so its writes
                        ' belong to the same unit that is committed after stamping.
                        GeneraXML(facturaSAT, transaccion, comandoSQL)
TimbrarAgain:
                        errorTimbrado = TimbrarXML_WS(facturaSAT)
                        ' After a commit or rollback the transaction's Connection is Nothing, so a
                        ' retry that jumps back to TimbrarAgain stamps again but skips this
                        ' second Commit.
                        If transaccion.Connection IsNot Nothing Then
                            transaccion.Commit()
                        End If
                    End If

                End If
            Else
                ' Jumps to the print step and skips the stamping block.
                GoTo ImprimePDF
            End If


ImprimePDF:
            ' FormTimbra receives the file path and whether stamping was attempted. Its OK result
            ' is the only signal used to decide between printing and offering a retry.
            Using Stimbra As New FormTimbra
                Stimbra.archivo_timbrar = facturaSAT.archivo_timbrar
                Stimbra.timbrado = nuevoCFDI
                Dim resp As DialogResult = Stimbra.ShowDialog
                If (resp = DialogResult.OK) Then

                    ' The stamped XML is always reread with LeeXML40, whatever the stored version,
                    ' to obtain folio_fiscal and SelloCFD for the QR text.
                    facturaSAT = LeeXML40(facturaSAT)

                    Dim qrEncoder As QrEncoder = New QrEncoder(ErrorCorrectionLevel.H)
                    ' The code holds the verification link with its query string. The total is padded to
                    ' 10 integer and 6 decimal digits, so 1234.5 becomes 0000001234.500000. fe
                    ' takes the last 8 characters of SelloCFD, and a seal shorter than 8
                    ' characters throws here.
                    Dim qrCode As QrCode = qrEncoder.Encode("https://verificacfdi.facturaelectronica.sat.gob.mx/default.aspx?re=" & facturaSAT.emisorRFC & "&rr=" & facturaSAT.receptorRFC & "&tt=" & Format(facturaSAT.total_factura, "0000000000.000000") & "&id=" & facturaSAT.folio_fiscal & "&fe=" & facturaSAT.SelloCFD.Substring(facturaSAT.SelloCFD.Length - 8, 8))
                    ' Uses error correction level H, modules of 2 pixels and a two-module quiet
                    ' zone, in black on white.
                    Dim renderer As GraphicsRenderer = New GraphicsRenderer(New FixedModuleSize(2, QuietZoneModules.Two), Brushes.Black, Brushes.White)

                    ' The QR image is written to a fixed path and overwritten on each run.
                    ' FileMode.Create truncates any previous image.
                    Using stream As FileStream = New FileStream("c:\Punto de Venta\SelloBD.jpg", FileMode.Create)
                        renderer.WriteToStream(qrCode.Matrix, Drawing.Imaging.ImageFormat.Png, stream)
                    End Using
                    Using frm As New FormReportes
                        ' The report layout is chosen by the global receiver name. A name that
                        ' matches no case leaves tipo_reporte unset here.
                        Select Case Globales.RECEPTOR
                            Case "MARIA LOPEZ"
                                frm.tipo_reporte = "FacturaHP"
                            Case "JUAN LOPEZ"
                                frm.tipo_reporte = "FacturaPP"
                            Case "LUIS LOPEZ"
                                frm.tipo_reporte = "FacturaEP"
                            Case "OBRAS DEL VALLE"
                                frm.tipo_reporte = "FacturaGALDATOR"
                            Case "BIENES RAICES MIRADOR"
                                frm.tipo_reporte = "FacturaIslaP"
                        End Select
                        frm.seriefac = facturaSAT.serie_factura
                        frm.foliofac = facturaSAT.folio_factura
                        frm.rutaFacturaPDF = facturaSAT.archivo_PDF
                        frm.ShowDialog()
                    End Using
                Else
                    ' Offers a retry when FormTimbra did not return OK.
                    Using msg As New FormMsgBox
                        ' errorTimbrado holds the stamping service's reply. It stays empty when
                        ' stamping was skipped.
                        msg.mensaje = "Error:  " & errorTimbrado
                        msg.titulo = "Factura sin timbrar ¿Desea reintentar? "
                        msg.solicitud = True
                        Dim respuesta As DialogResult = msg.ShowDialog
                        If (respuesta = DialogResult.OK) Then
                            ' Moving the error file back to the CFD path before jumping back makes
                            ' the retry stamp the same content again, without regenerating the
                            ' XML.
                            If File.Exists(facturaSAT.archivo_errores) Then
                                File.Move(facturaSAT.archivo_errores, facturaSAT.archivo_CFD)
                            End If
                            GoTo TimbrarAgain
                        End If

                    End Using
                End If
            End Using

        Catch ex As Exception
            ' The Connection check avoids rolling back a transaction that has already been
            ' committed or rolled back.
            If transaccion IsNot Nothing AndAlso transaccion.Connection IsNot Nothing Then
                transaccion.Rollback()
            End If
            Using msg As New FormMsgBox
                msg.mensaje = ex.Message
                msg.titulo = "Mensaje"
                msg.solicitud = False
                msg.ShowDialog()
            End Using
        End Try
        ' Runs after both success and handled failure, because the Catch does not rethrow.
        conexion = SQLConexion.CerrarConexion()
        Return False
    End Function
End Class
