' Stand-in for the PAC's stamping web service WSTimbradoCFDI (http://wservicios/, SOAP 1.1 document/literal):
' serves TimbrarCFDI over HTTP on 127.0.0.1. It checks that credentials are given, that the CFDI 4.0 is well
' formed and that its Sello verifies with its Certificado over the original chain of the given stylesheet, and
' returns the CFDI with a TimbreFiscalDigital 1.1 sealed with the stand-in's own test key.
' Start: dotnet run --project stubs/Pac -- <cadenaoriginal_4_0.xslt> [port, 8089 unless given]
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Xml
Imports System.Xml.Xsl

Module Pac

    ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    ReadOnly Ws As XNamespace = "http://wservicios/"
    ReadOnly Cfdi As XNamespace = "http://www.sat.gob.mx/cfd/4"
    ReadOnly Tfd As XNamespace = "http://www.sat.gob.mx/TimbreFiscalDigital"
    ReadOnly Xsi As XNamespace = "http://www.w3.org/2001/XMLSchema-instance"
    Const RfcProvCertif As String = "AAA010101AAA"

    Dim archivoXslt As String
    Dim certPac As X509Certificate2
    Dim noCertificadoPac As String

    Sub Main(args As String())
        archivoXslt = Path.GetFullPath(args(0))
        Dim puerto = If(args.Length > 1, args(1), "8089")
        certPac = CertificadoPac(Path.Combine(AppContext.BaseDirectory, "pac-prueba.pem"))
        ' As the SAT numbers its certificates, the number is the serial number read as ASCII digits.
        noCertificadoPac = Encoding.ASCII.GetString(Convert.FromHexString(certPac.SerialNumber))
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://127.0.0.1:" & puerto & "/")
        listener.Start()
        Console.WriteLine("PAC stand-in on http://127.0.0.1:" & puerto & "/ (stylesheet " & archivoXslt & ", certificate " & noCertificadoPac & ")")
        Do
            Dim ctx = listener.GetContext()
            Try
                Atender(ctx)
            Catch ex As Exception
                Console.WriteLine(Now.ToString("s") & " fault: " & ex.Message)
                Responder(ctx, 500, New XElement(Soap + "Fault", New XElement("faultcode", "S:Server"), New XElement("faultstring", ex.Message)))
            End Try
        Loop
    End Sub

    ' Answers one SOAP request: TimbrarCFDI gets its TimbrarCFDIResponse, any other operation a client fault.
    Sub Atender(ctx As HttpListenerContext)
        Dim peticion As XDocument
        Using lector As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            peticion = XDocument.Parse(lector.ReadToEnd())
        End Using
        Dim operacion = peticion.Root.Element(Soap + "Body").Elements().First()
        If operacion.Name <> Ws + "TimbrarCFDI" Then
            Responder(ctx, 500, New XElement(Soap + "Fault", New XElement("faultcode", "S:Client"), New XElement("faultstring", "Operación no disponible: " & operacion.Name.LocalName)))
            Return
        End If
        Dim accesos = operacion.Element("accesos")
        Dim acuse = Timbrar(CStr(accesos?.Element("usuario")), CStr(accesos?.Element("password")), CStr(operacion.Element("comprobante")))
        Console.WriteLine(Now.ToString("s") & " TimbrarCFDI: " & If(CStr(acuse.Element("codigoError")), "timbrado") & " " & CStr(acuse.Element("error")))
        Responder(ctx, 200, New XElement(Ws + "TimbrarCFDIResponse", New XAttribute(XNamespace.Xmlns + "ns2", Ws), acuse))
    End Sub

    Sub Responder(ctx As HttpListenerContext, estado As Integer, contenido As XElement)
        Dim sobre = New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "S", Soap), New XElement(Soap + "Body", contenido))
        Dim bytes = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & sobre.ToString(SaveOptions.DisableFormatting))
        ctx.Response.StatusCode = estado
        ctx.Response.ContentType = "text/xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
        ctx.Response.Close()
    End Sub

    ' The acuseCFDI element: xmlTimbrado for a stamped CFDI, codigoError and error for a refused one.
    Function Timbrar(usuario As String, password As String, comprobante As String) As XElement
        ' Any non-empty user and password pass here; a real PAC refuses accounts it does not know.
        If String.IsNullOrEmpty(usuario) OrElse String.IsNullOrEmpty(password) Then Return Rechazo("300", "Usuario o contraseña no proporcionados")
        Dim doc As XDocument
        Try
            doc = XDocument.Parse(comprobante, LoadOptions.PreserveWhitespace)
        Catch ex As Exception When TypeOf ex Is XmlException OrElse TypeOf ex Is ArgumentNullException
            Return Rechazo("301", "XML mal formado: " & ex.Message)
        End Try
        Dim raiz = doc.Root
        If raiz.Name <> Cfdi + "Comprobante" Then Return Rechazo("301", "XML mal formado: no es un CFDI 4.0")
        If raiz.Descendants(Tfd + "TimbreFiscalDigital").Any() Then Return Rechazo("307", "El CFDI contiene un timbre previo")
        Dim cadena = CadenaOriginal(comprobante)
        Dim sello = CStr(raiz.Attribute("Sello"))
        Try
            Dim cert = X509CertificateLoader.LoadCertificate(Convert.FromBase64String(CStr(raiz.Attribute("Certificado"))))
            Using rsa = cert.GetRSAPublicKey()
                If Not rsa.VerifyData(Encoding.UTF8.GetBytes(cadena), Convert.FromBase64String(sello), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1) Then
                    Return Rechazo("302", "Sello mal formado o inválido")
                End If
            End Using
        Catch ex As Exception
            Return Rechazo("302", "Sello o certificado mal formado o inválido: " & ex.Message)
        End Try

        ' Verifying the seal is the only certificate check in this stub; the SAT rules also refuse
        ' a certificate that does not match the issuer's RFC, is out of force at the issue date,
        ' is not a CSD or was not issued by the SAT (codes 303 to 306 and 308), and code 301 also
        ' covers an XML that breaks the CFDI schema, which is not checked here either.
        Dim uuid = Guid.NewGuid().ToString().ToUpper()
        ' This machine's local clock is used here; the SAT standard states FechaTimbrado in
        ' central Mexico time.
        Dim fecha = Now.ToString("yyyy-MM-ddTHH:mm:ss")
        Dim cadenaTimbre = "||1.1|" & uuid & "|" & fecha & "|" & RfcProvCertif & "|" & sello & "|" & noCertificadoPac & "||"
        Dim selloSat As String
        Using rsa = certPac.GetRSAPrivateKey()
            selloSat = Convert.ToBase64String(rsa.SignData(Encoding.UTF8.GetBytes(cadenaTimbre), HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1))
        End Using
        Dim timbre = New XElement(Tfd + "TimbreFiscalDigital", New XAttribute(XNamespace.Xmlns + "tfd", Tfd),
            New XAttribute(Xsi + "schemaLocation", "http://www.sat.gob.mx/TimbreFiscalDigital http://www.sat.gob.mx/sitio_internet/cfd/TimbreFiscalDigital/TimbreFiscalDigitalv11.xsd"),
            New XAttribute("Version", "1.1"), New XAttribute("UUID", uuid), New XAttribute("FechaTimbrado", fecha),
            New XAttribute("RfcProvCertif", RfcProvCertif), New XAttribute("SelloCFD", sello),
            New XAttribute("NoCertificadoSAT", noCertificadoPac), New XAttribute("SelloSAT", selloSat))
        Dim complemento = raiz.Element(Cfdi + "Complemento")
        If complemento Is Nothing Then
            complemento = New XElement(Cfdi + "Complemento")
            raiz.Add(complemento)
        End If
        complemento.Add(timbre)
        Dim declaracion = If(doc.Declaration IsNot Nothing, doc.Declaration.ToString(), "<?xml version=""1.0"" encoding=""utf-8""?>")
        Return New XElement("acuseCFDI", New XElement("xmlTimbrado", declaracion & vbCrLf & raiz.ToString(SaveOptions.DisableFormatting)))
    End Function

    Function Rechazo(codigo As String, texto As String) As XElement
        Return New XElement("acuseCFDI", New XElement("codigoError", codigo), New XElement("error", texto))
    End Function

    ' The original chain as the program makes it: the stylesheet applied to the CFDI, written with its output settings.
    Function CadenaOriginal(comprobante As String) As String
        Dim xslt As New XslCompiledTransform()
        xslt.Load(archivoXslt)
        Using escritor As New StringWriter()
            Using salida = XmlWriter.Create(escritor, xslt.OutputSettings), entrada = XmlReader.Create(New StringReader(comprobante))
                xslt.Transform(entrada, salida)
            End Using
            Return escritor.ToString()
        End Using
    End Function

    ' The stand-in's own test key and certificate, made at the first start and kept next to the program as PEM.
    Function CertificadoPac(archivo As String) As X509Certificate2
        If Not File.Exists(archivo) Then
            Using rsa = System.Security.Cryptography.RSA.Create(2048)
                Dim solicitud = New CertificateRequest("CN=PAC DE PRUEBA, O=PAC DE PRUEBA, C=MX", rsa, HashAlgorithmName.SHA256, RSASignaturePadding.Pkcs1)
                Dim serie = Encoding.ASCII.GetBytes("99" & Now.ToString("yyMMddHHmmss") & "000001")
                Using cert = solicitud.Create(solicitud.SubjectName, X509SignatureGenerator.CreateForRSA(rsa, RSASignaturePadding.Pkcs1), Now.AddDays(-1), Now.AddYears(4), serie)
                    File.WriteAllText(archivo, cert.ExportCertificatePem() & vbLf & rsa.ExportPkcs8PrivateKeyPem() & vbLf)
                End Using
            End Using
        End If
        Return X509Certificate2.CreateFromPemFile(archivo)
    End Function

End Module
