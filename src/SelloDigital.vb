Imports System.IO
Imports System.Text
Imports Org.BouncyCastle.Security
Imports Org.BouncyCastle.X509

''' <summary>
''' The seal of a CFDI: the certificate number and the certificate from the .cer file (DER X.509),
''' and the RSA-SHA256 signature of the original chain with the private key of the .key file
''' (PKCS#8 encrypted DER, as the tax authority issues it).
''' </summary>
Public Class SelloDigital

    ''' <summary>
    ''' Reads the .cer at rutaCertificado and sets noCertificado. The tax authority's certificates
    ''' carry the 20-digit certificate number as the ASCII characters of their serial number. The
    ''' other three arguments are left as they were.
    ''' </summary>
    Public Shared Sub leerCER(rutaCertificado As String, ByRef keyPem As String, ByRef rutaLlavePrivada As String, ByRef passLlave As String, ByRef noCertificado As String)
        Dim cer As X509Certificate = New X509CertificateParser().ReadCertificate(File.ReadAllBytes(rutaCertificado))
        noCertificado = Encoding.ASCII.GetString(cer.SerialNumber.ToByteArrayUnsigned())
    End Sub

    ''' <summary>
    ''' The certificate file as base64, the value of the Certificado attribute.
    ''' </summary>
    Public Function Certificado(rutaCertificado As String) As String
        Return Convert.ToBase64String(File.ReadAllBytes(rutaCertificado))
    End Function

    ''' <summary>
    ''' Signs the UTF-8 bytes of cadenaOriginal with SHA256withRSA and returns the signature as
    ''' base64. rutaKey is the .key file; password is its password as read from the password
    ''' file.
    ''' </summary>
    Public Function Sellar(cadenaOriginal As String, rutaKey As String, password As String) As String
        Dim llave = PrivateKeyFactory.DecryptKey(password.ToCharArray(), File.ReadAllBytes(rutaKey))
        Dim firma = SignerUtilities.GetSigner("SHA256WITHRSA")
        firma.Init(True, llave)
        Dim datos As Byte() = Encoding.UTF8.GetBytes(cadenaOriginal)
        firma.BlockUpdate(datos, 0, datos.Length)
        Return Convert.ToBase64String(firma.GenerateSignature())
    End Function
End Class
