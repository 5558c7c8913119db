' Stand-in for Gma.QrCodeNet (Gma.QrCodeNet.Encoding.Windows.Render): draws a QR module matrix as
' an image with System.Drawing.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO

Namespace Gma.QrCodeNet.Encoding.Windows.Render

    Public Enum QuietZoneModules
        ''' <summary>
        ''' Only the two-module quiet zone exists here; the library's enum also offers Zero and
        ''' Four.
        ''' </summary>
        Two = 2
    End Enum

    Public Class FixedModuleSize
        Public ReadOnly Property ModuleSize As Integer
        Public ReadOnly Property QuietZoneModules As QuietZoneModules

        Public Sub New(moduleSize As Integer, quietZoneModules As QuietZoneModules)
            Me.ModuleSize = moduleSize
            Me.QuietZoneModules = quietZoneModules
        End Sub
    End Class

    Public Class GraphicsRenderer
        Private ReadOnly size As FixedModuleSize
        Private ReadOnly darkBrush As Brush
        Private ReadOnly lightBrush As Brush

        Public Sub New(sizeCalculator As FixedModuleSize, darkBrush As Brush, lightBrush As Brush)
            size = sizeCalculator
            Me.darkBrush = darkBrush
            Me.lightBrush = lightBrush
        End Sub

        Public Sub WriteToStream(matrix As BitMatrix, imageFormat As ImageFormat, stream As Stream)
            Dim m = size.ModuleSize
            Dim quiet = CInt(size.QuietZoneModules)
            Dim side = (matrix.Width + 2 * quiet) * m
            Using image As New Bitmap(side, side), g = Graphics.FromImage(image)
                g.FillRectangle(lightBrush, 0, 0, side, side)
                For y = 0 To matrix.Width - 1
                    For x = 0 To matrix.Width - 1
                        If matrix(x, y) Then g.FillRectangle(darkBrush, (x + quiet) * m, (y + quiet) * m, m, m)
                    Next
                Next
                image.Save(stream, imageFormat)
            End Using
        End Sub
    End Class

End Namespace
