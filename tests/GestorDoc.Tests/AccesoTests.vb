''' <summary>
''' Logs in through the Usuarios window with three accounts. The reader gets an empty message list,
''' Form1 opens and the session globals take the listed values. A wrong key or an expired account
''' returns exactly one error message, and Form1 stays closed.
''' </summary>
Public Class AccesoTests
    Inherits Prueba

    <Test>
    Public Sub UnLectorEntraYSeAbreLaVentanaPrincipal()
        Assert.That(Entrar("lector", "lector2026"), [Is].Empty)

        Assert.That(Abierta(Of Form1)())
        Assert.That({id_usuario, n_usuario, user_privilegio, user_impresion, Marca_Agua, user_descarga},
                    [Is].EqualTo({2, "lector", False, False, True, False}))
    End Sub

    <Test>
    Public Sub ConLaClaveEquivocadaNoEntra()
        Assert.That(Entrar("lector", "otra"), [Is].EqualTo({"Error de Usuario"}))
        Assert.That(Abierta(Of Form1)(), [Is].False)
    End Sub

    <Test>
    Public Sub UnUsuarioExpiradoNoEntra()
        Assert.That(Entrar("caducado", "caducado2026"), [Is].EqualTo({"Error de Usuario: Expirado"}))
        Assert.That(Abierta(Of Form1)(), [Is].False)
    End Sub
End Class
