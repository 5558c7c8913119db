' Stand-in for Guna.UI's GunaButton: a flat Windows Forms Button whose Guna colours go to FlatAppearance.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaButton
        Inherits Button

        Private _textAlign As HorizontalAlignment = HorizontalAlignment.Center

        Public Sub New()
            FlatStyle = FlatStyle.Flat
        End Sub

        ''' <summary>
        ''' Only stored in this stub, so nothing animates and focus or hover change only the back
        ''' colours set below; Guna.UI draws with all of these.
        ''' </summary>
        Public Property AnimationHoverSpeed As Single
        Public Property AnimationSpeed As Single
        Public Property FocusedColor As Color
        Public Property ImageSize As Size
        Public Property OnHoverBorderColor As Color
        Public Property OnHoverForeColor As Color
        Public Property OnHoverImage As Image

        Public Property BaseColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return FlatAppearance.BorderColor
            End Get
            Set(value As Color)
                FlatAppearance.BorderColor = value
            End Set
        End Property

        Public Property BorderSize As Integer
            Get
                Return FlatAppearance.BorderSize
            End Get
            Set(value As Integer)
                FlatAppearance.BorderSize = value
            End Set
        End Property

        Public Property OnHoverBaseColor As Color
            Get
                Return FlatAppearance.MouseOverBackColor
            End Get
            Set(value As Color)
                FlatAppearance.MouseOverBackColor = value
            End Set
        End Property

        Public Property OnPressedColor As Color
            Get
                Return FlatAppearance.MouseDownBackColor
            End Get
            Set(value As Color)
                FlatAppearance.MouseDownBackColor = value
            End Set
        End Property

        Public Shadows Property TextAlign As HorizontalAlignment
            Get
                Return _textAlign
            End Get
            Set(value As HorizontalAlignment)
                _textAlign = value
                Select Case value
                    Case HorizontalAlignment.Left : MyBase.TextAlign = ContentAlignment.MiddleLeft
                    Case HorizontalAlignment.Right : MyBase.TextAlign = ContentAlignment.MiddleRight
                    Case Else : MyBase.TextAlign = ContentAlignment.MiddleCenter
                End Select
            End Set
        End Property
    End Class
End Namespace
