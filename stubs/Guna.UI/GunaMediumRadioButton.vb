' Stand-in for Guna.UI's GunaMediumRadioButton: a Windows Forms RadioButton; BaseColor is its BackColor.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaMediumRadioButton
        Inherits RadioButton

        Public Property CheckedOffColor As Color
        Public Property CheckedOnColor As Color
        Public Property FillColor As Color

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
