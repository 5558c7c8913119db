' Stand-in for Guna.UI's GunaGroupBox: a Windows Forms Panel with a header band (LineColor, LineTop),
' its Text at TextLocation and a border.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaGroupBox
        Inherits Panel

        Public Property BorderColor As Color
        Public Property LineColor As Color
        Public Property LineTop As Integer
        ''' <summary>
        ''' Ignored in this stub, which draws square corners; Guna.UI rounds them by this radius.
        ''' </summary>
        Public Property Radius As Integer
        Public Property TextLocation As Point
        Public Property TextRenderingHint As DrawingTextRenderingHint

        Public Property BaseColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.TextRenderingHint = CType(TextRenderingHint, Drawing.Text.TextRenderingHint)
            Using b As New SolidBrush(LineColor)
                e.Graphics.FillRectangle(b, 0, 0, Width, LineTop)
            End Using
            TextRenderer.DrawText(e.Graphics, Text, Font, TextLocation, ForeColor)
            Using p As New Pen(BorderColor)
                e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub
    End Class
End Namespace
