' Stand-in for MaterialSkin's MaterialTabSelector: a strip that shows the tabs of BaseTabControl,
' underlines the selected one and selects the one clicked.
Imports System.Drawing
Imports System.Windows.Forms

Namespace MaterialSkin.Controls
    Public Class MaterialTabSelector
        Inherits Control

        Private _baseTabControl As MaterialTabControl

        Public Property Depth As Integer
        Public Property MouseState As MouseState

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
            BackColor = Color.FromArgb(0, 96, 100)
            ForeColor = Color.White
        End Sub

        Public Property BaseTabControl As MaterialTabControl
            Get
                Return _baseTabControl
            End Get
            Set(value As MaterialTabControl)
                _baseTabControl = value
                If value IsNot Nothing Then
                    AddHandler value.SelectedIndexChanged, Sub() Invalidate()
                    AddHandler value.ControlAdded, Sub() Invalidate()
                End If
                Invalidate()
            End Set
        End Property

        Private Function TabBounds(i As Integer) As Rectangle
            ' Equal widths in this stub (300 pixels, 4 tabs: 75 each); MaterialSkin sizes each tab
            ' to its text.
            Dim w As Integer = Width \ Math.Max(1, _baseTabControl.TabCount)
            Return New Rectangle(i * w, 0, w, Height)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _baseTabControl Is Nothing Then Return
            Dim scheme As ColorScheme = MaterialSkinManager.Instance.ColorScheme
            If scheme IsNot Nothing Then e.Graphics.Clear(scheme.PrimaryColor)
            For i As Integer = 0 To _baseTabControl.TabCount - 1
                Dim r As Rectangle = TabBounds(i)
                TextRenderer.DrawText(e.Graphics, _baseTabControl.TabPages(i).Text.ToUpper(), Font, r,
                                      If(scheme Is Nothing, ForeColor, scheme.TextColor),
                                      TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
                If i = _baseTabControl.SelectedIndex Then
                    ' Always white and not animated here; MaterialSkin slides it in the accent
                    ' colour.
                    e.Graphics.FillRectangle(Brushes.White, r.X, r.Bottom - 2, r.Width, 2)
                End If
            Next
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _baseTabControl Is Nothing Then Return
            For i As Integer = 0 To _baseTabControl.TabCount - 1
                If TabBounds(i).Contains(e.Location) Then _baseTabControl.SelectedIndex = i
            Next
        End Sub
    End Class
End Namespace
