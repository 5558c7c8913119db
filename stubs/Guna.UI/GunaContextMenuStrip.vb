' Stand-in for Guna.UI's GunaContextMenuStrip: a Windows Forms ContextMenuStrip drawn by a professional
' renderer whose colours come from RenderStyle.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaContextMenuStrip
        Inherits ContextMenuStrip

        Public ReadOnly Property RenderStyle As New GunaRenderStyle

        Public Sub New()
            Renderer = New GunaMenuRenderer(RenderStyle)
        End Sub
    End Class

    Public Class GunaRenderStyle
        ''' <summary>
        ''' The renderer here reads only SelectionBackColor and SelectionForeColor; the other
        ''' settings are stored and leave the professional renderer's look, while Guna.UI draws with
        ''' them.
        ''' </summary>
        Public Property ArrowColor As Color
        Public Property BorderColor As Color
        Public Property ColorTable As ProfessionalColorTable
        Public Property RoundedEdges As Boolean
        Public Property SelectionArrowColor As Color
        Public Property SelectionBackColor As Color
        Public Property SelectionForeColor As Color
        Public Property SeparatorColor As Color
        Public Property TextRenderingHint As DrawingTextRenderingHint
    End Class

    Friend Class GunaMenuRenderer
        Inherits ToolStripProfessionalRenderer

        Private ReadOnly style As GunaRenderStyle

        Public Sub New(style As GunaRenderStyle)
            Me.style = style
        End Sub

        Protected Overrides Sub OnRenderMenuItemBackground(e As ToolStripItemRenderEventArgs)
            If e.Item.Selected Then
                Using b As New SolidBrush(style.SelectionBackColor)
                    e.Graphics.FillRectangle(b, New Rectangle(Point.Empty, e.Item.Size))
                End Using
            Else
                MyBase.OnRenderMenuItemBackground(e)
            End If
        End Sub

        Protected Overrides Sub OnRenderItemText(e As ToolStripItemTextRenderEventArgs)
            e.TextColor = If(e.Item.Selected, style.SelectionForeColor, e.Item.ForeColor)
            MyBase.OnRenderItemText(e)
        End Sub
    End Class
End Namespace
