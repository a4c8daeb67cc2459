''' <summary>
''' Shows Bienvenida and Usuarios, then checks that Bienvenida's picture loaded and that each of
''' four form types finds its icon in its resource file.
''' </summary>
Public Class ArranqueTests
    Inherits Prueba

    <Test>
    Public Sub LasVentanasDelArranqueAbrenConSusRecursos()
        Ventanas.Bienvenida.Show()
        Ventanas.Usuarios.Show()

        Assert.That(Ventanas.Bienvenida.PictureBox1.Image, [Is].Not.Null)
        For Each tipo In {GetType(Bienvenida), GetType(Usuarios), GetType(Registro), GetType(PantallaCompleta)}
            Assert.That(New ComponentModel.ComponentResourceManager(tipo).GetObject("$this.Icon"), [Is].Not.Null, tipo.Name)
        Next
    End Sub
End Class
