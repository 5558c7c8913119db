' Stand-in for Guna.UI's GunaTextBox: a Windows Forms TextBox; BaseColor is its BackColor, BorderSize its border.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaTextBox
        Inherits TextBox

        Private _borderSize As Integer = 1

        ''' <summary>
        ''' Guna.UI paints with these; this stub only stores them, so focus changes nothing.
        ''' </summary>
        Public Property BorderColor As Color
        Public Property FocusedBaseColor As Color
        Public Property FocusedBorderColor As Color
        Public Property FocusedForeColor As Color

        Public Property BaseColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property

        Public Property BorderSize As Integer
            Get
                Return _borderSize
            End Get
            Set(value As Integer)
                _borderSize = value
                BorderStyle = If(value > 0, BorderStyle.FixedSingle, BorderStyle.None)
            End Set
        End Property
    End Class
End Namespace
