' Stand-in for MaterialSkin's MaterialTabControl: a Windows Forms TabControl whose own tab strip is
' squeezed away, its tabs being shown by a MaterialTabSelector.
Imports System.Drawing
Imports System.Windows.Forms

Namespace MaterialSkin.Controls
    Public Class MaterialTabControl
        Inherits TabControl

        Public Property Depth As Integer
        Public Property MouseState As MouseState

        Public Sub New()
            Appearance = TabAppearance.FlatButtons
            SizeMode = TabSizeMode.Fixed
            ItemSize = New Size(0, 1)
        End Sub
    End Class
End Namespace
