' Reports a chosen encoding so the XML declaration names it instead of StringWriter's UTF-16.
Imports System.IO
Imports System.Text

Public Class StringWriterUTF8
    Inherits StringWriter

    Private ReadOnly m_encoding As Encoding

    Public Sub New(encoding As Encoding)
        m_encoding = encoding
    End Sub

    Public Overrides ReadOnly Property Encoding As Encoding
        Get
            Return m_encoding
        End Get
    End Property
End Class
