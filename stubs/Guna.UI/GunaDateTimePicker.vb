' Stand-in for Guna.UI's GunaDateTimePicker: a Windows Forms DateTimePicker; BaseColor is its BackColor.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaDateTimePicker
        Inherits DateTimePicker

        ''' <summary>
        ''' Only stored in this stub; Guna.UI draws borders and hover colours.
        ''' </summary>
        Public Property BorderColor As Color
        Public Property BorderSize As Integer
        Public Property FocusedColor As Color
        Public Property OnHoverBaseColor As Color
        Public Property OnHoverBorderColor As Color
        Public Property OnHoverForeColor As Color
        Public Property OnPressedColor As Color

        Public Property BaseColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
            End Set
        End Property
    End Class
End Namespace
