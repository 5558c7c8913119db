' Stand-in for Guna.UI's DrawingTextRenderingHint: the text rendering hints, valued as System.Drawing's.
Namespace Guna.UI.WinForms
    Public Enum DrawingTextRenderingHint
        SystemDefault = 0
        AntiAlias = 4
    End Enum
End Namespace
