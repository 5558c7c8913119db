' Stand-in for Gma.QrCodeNet (Gma.QrCodeNet.Encoding): encodes text as a QR code, handing the
' encoding on to QRCoder.
Imports QRCoder

Namespace Gma.QrCodeNet.Encoding

    Public Enum ErrorCorrectionLevel
        H
    End Enum

    ''' <summary>The code's modules, True for dark; Item(x, y) with x the column and y the row.</summary>
    Public Class BitMatrix
        Private ReadOnly modules As Boolean(,)

        Public Sub New(width As Integer)
            modules = New Boolean(width - 1, width - 1) {}
        End Sub

        Public ReadOnly Property Width As Integer
            Get
                Return modules.GetLength(0)
            End Get
        End Property

        Default Public Property Item(x As Integer, y As Integer) As Boolean
            Get
                Return modules(x, y)
            End Get
            Set(value As Boolean)
                modules(x, y) = value
            End Set
        End Property
    End Class

    Public Class QrCode
        Public Property Matrix As BitMatrix
    End Class

    Public Class QrEncoder
        Private ReadOnly level As ErrorCorrectionLevel

        Public Sub New(errorCorrectionLevel As ErrorCorrectionLevel)
            level = errorCorrectionLevel
        End Sub

        Public Function Encode(content As String) As QrCode
            Dim ecc = CType([Enum].Parse(GetType(QRCodeGenerator.ECCLevel), level.ToString()), QRCodeGenerator.ECCLevel)
            Using data = QRCodeGenerator.GenerateQrCode(content, ecc, False, False, QRCodeGenerator.EciMode.Default, -1)
                ' QRCoder's matrix carries a quiet zone around the symbol; the matrix here holds the symbol only.
                Dim size = 17 + 4 * data.Version
                Dim pad = (data.ModuleMatrix.Count - size) \ 2
                Dim matrix As New BitMatrix(size)
                For y = 0 To size - 1
                    For x = 0 To size - 1
                        matrix(x, y) = data.ModuleMatrix(y + pad)(x + pad)
                    Next
                Next
                Return New QrCode With {.Matrix = matrix}
            End Using
        End Function
    End Class

End Namespace
