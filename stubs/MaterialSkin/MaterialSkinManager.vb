' Stand-in for MaterialSkin's MaterialSkinManager: the one shared holder of the theme and colour scheme.
Namespace MaterialSkin
    Public Class MaterialSkinManager
        Public Enum Themes
            LIGHT
        End Enum

        Public Shared ReadOnly Property Instance As New MaterialSkinManager

        Private Sub New()
        End Sub

        Public Property Theme As Themes
        Public Property ColorScheme As ColorScheme
    End Class
End Namespace
