Public Class SeleccionTests
    Inherits Prueba

    <Test>
    Public Sub RecortaUnaZonaYLaImprimeBajoSuCabecera()
        Abrir("archivero", "archivo2026", 1, 5).Button2.PerformClick()
        Dim recorte = Ventanas.Seleccion
        EsLaPagina(recorte.PictureBox1.Image, "/Bautismos7/jpg/BAU0007_00005.jpg")
        Dim papel = CType(recorte.PictureBox1.Image, Bitmap).GetPixel(5, 5)

        For Each evento In {"OnMouseDown", "OnMouseMove", "OnMouseUp"}
            Dim punto = If(evento = "OnMouseDown", New Point(40, 40), New Point(240, 190))
            GetType(Control).GetMethod(evento, Oculto).Invoke(recorte.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, punto.X, punto.Y, 0)})
        Next
        Dim fichero = IO.Path.Combine(Application.StartupPath, "img.jpg")
        Assert.That(recorte.Button1.Visible)
        Assert.That(IO.File.Exists(fichero))

        ' A click without a drag, over the page's text, crops nothing: the saved crop stays as it was.
        Dim recortado = IO.File.ReadAllBytes(fichero)
        For Each evento In {"OnMouseDown", "OnMouseUp"}
            GetType(Control).GetMethod(evento, Oculto).Invoke(recorte.PictureBox1, {New MouseEventArgs(MouseButtons.Left, 1, 180, 260, 0)})
        Next
        Assert.That(IO.File.ReadAllBytes(fichero), [Is].EqualTo(recortado))

        ' The crop spans the paper's width, centred down the page; the header is drawn over the top.
        Dim hoja = Imprimir(AddressOf recorte.PrintImage)
        Dim centro = hoja.GetPixel(425, 550)
        Assert.That({centro.R, centro.G, centro.B}, [Is].EqualTo({papel.R, papel.G, papel.B}).Within(6))
        Dim cabecera = From x In Enumerable.Range(0, 400) From y In Enumerable.Range(0, 60) Where hoja.GetPixel(x, y).GetBrightness() < 0.3
        Assert.That(cabecera.Count(), [Is].GreaterThan(100))

        ' Imprimir: the print dialog, then the preview; afterwards the window closes and the crop is deleted.
        Mensajes(Sub() recorte.Button1.PerformClick(),
                 Sub(dialogo)
                     If TypeOf dialogo Is PrintPreviewDialog Then
                         dialogo.Close()
                     Else
                         dialogo.Controls.OfType(Of Button)().First(Function(boton) boton.Text = "OK").PerformClick()
                     End If
                 End Sub)
        Assert.That(Abierta(Of Seleccion)(), [Is].False)
        Assert.That(IO.File.Exists(fichero), [Is].False)
    End Sub
End Class
