' Stand-in for MaterialSkin's ColorScheme and its palette enums (values are the RGB of each colour).
Imports System.Drawing

Namespace MaterialSkin
    Public Class ColorScheme
        Public ReadOnly PrimaryColor, TextColor As Color

        Public Sub New(primary As Primary, darkPrimary As Primary, lightPrimary As Primary, accent As Accent, textShade As TextShade)
            PrimaryColor = Color.FromArgb(255, Color.FromArgb(primary))
            TextColor = Color.FromArgb(255, Color.FromArgb(textShade))
        End Sub
    End Class

    Public Enum Primary
        Cyan900 = &H6064
    End Enum

    Public Enum Accent
        Cyan700 = &HB8D4
    End Enum

    Public Enum TextShade
        WHITE = &HFFFFFF
    End Enum

    Public Enum MouseState
        HOVER
    End Enum
End Namespace
