''' <summary>
''' Answers the program's modal dialogs while a test runs on this thread: it records each
''' FormMsgBox's mensaje and answers it with Respuesta, and closes any other modal form once it
''' has shown (FormTimbra, FormReportes) through its accept button, or with OK.
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Mensajes As New List(Of String)
    Public ReadOnly Formas As New List(Of String)
    Public Respuesta As DialogResult = DialogResult.OK
    Private WithEvents reloj As New Timer With {.Interval = 100}

    Public Sub New()
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal AndAlso x.Visible).ToList()
            Formas.Add(f.GetType().Name)
            Dim msg = TryCast(f, Global.Arrendamiento.FormMsgBox)
            If msg IsNot Nothing Then
                Mensajes.Add(msg.mensaje)
                f.DialogResult = If(msg.solicitud, Respuesta, DialogResult.OK)
            ElseIf f.AcceptButton IsNot Nothing Then
                f.AcceptButton.PerformClick()
            Else
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
