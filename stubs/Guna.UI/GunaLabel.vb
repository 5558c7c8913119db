' Stand-in for Guna.UI's GunaLabel: a plain Windows Forms Label.
Imports System.Windows.Forms

Namespace Guna.UI.WinForms
    Public Class GunaLabel
        Inherits Label
    End Class
End Namespace
