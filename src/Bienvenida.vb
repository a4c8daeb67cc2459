''' <summary>
''' Handles its base class's Load event with an empty handler, so loading adds no custom behavior.
''' </summary>
Public Class Bienvenida
    Private Sub Bienvenida_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
