''' <summary>
''' Opens the full-screen viewer from Form1 as the archivero and checks paging, zooming and handing
''' the page back on close. It also prints through Form1.PrintImage onto the Letter-size bitmap from
''' Prueba.Imprimir, and downloads through the save dialog, which Mensajes answers from its timer.
''' </summary>
Public Class PantallaCompletaTests
    Inherits Prueba

    <Test>
    Public Sub PasaPaginasAmpliaYDevuelveSuPaginaALaVentanaPrincipal()
        Dim principal = Abrir("archivero", "archivo2026", 0, 2)
        principal.Button1.PerformClick()
        Dim visor = Ventanas.PantallaCompleta
        ' The viewer opens on Form1's chosen page. Form1's Button1 set both buttons from
        ' user_impresion and user_descarga, which are true for this account.
        Assert.That(visor.ComboBox1.Text, [Is].EqualTo("2"))
        Assert.That({visor.Bot_impr.Visible, visor.Descargar.Visible}, [Is].EqualTo({True, True}))

        ' Pages 0 to 4: the third Next finds the last page and stays there.
        For i = 1 To 3
            visor.Button1.PerformClick()
        Next
        Assert.That(visor.ComboBox1.Text, [Is].EqualTo("4"))
        EsLaPagina(visor.ImageBox1.Image, "/Bautismos1/jpg/BAU0001_00004.jpg")
        visor.Button2.PerformClick()
        Assert.That(visor.ComboBox1.Text, [Is].EqualTo("3"))

        ' Button3 must reach the first listed level above the starting zoom and Button4 the last
        ' one below that, the steps of ZoomIn and ZoomOut.
        Dim ajustado = visor.ImageBox1.Zoom
        visor.Button3.PerformClick()
        Dim ampliado = visor.ImageBox1.Zoom
        Assert.That(ampliado, [Is].EqualTo(visor.ImageBox1.ZoomLevels.First(Function(nivel) nivel > ajustado)))
        visor.Button4.PerformClick()
        Assert.That(visor.ImageBox1.Zoom, [Is].EqualTo(visor.ImageBox1.ZoomLevels.Last(Function(nivel) nivel < ampliado)))

        visor.Button5.PerformClick()
        Assert.That(Abierta(Of PantallaCompleta)(), [Is].False)
        Assert.That(principal.ComboBox1.SelectedIndex, [Is].EqualTo(3))
        EsLaPagina(principal.PictureBox1.Image, "/Bautismos1/jpg/BAU0001_00003.jpg")
    End Sub

    <Test>
    Public Sub ImprimeLaPaginaAjustadaAlPapel()
        Abrir("archivero", "archivo2026", 0, 2).Button1.PerformClick()
        ' Pixel (5, 5) samples the page's paper, the colour expected wherever the scaled image
        ' covers the sheet.
        Dim papel = CType(Ventanas.PantallaCompleta.ImageBox1.Image, Bitmap).GetPixel(5, 5)

        Dim hoja = Imprimir(AddressOf Ventanas.Form1.PrintImage)

        ' The 600 × 800 page becomes 825 × 1100, centred across the 850 × 1100 paper.
        Assert.That(hoja.GetPixel(6, 550).ToArgb(), [Is].EqualTo(Color.White.ToArgb()))
        ' PrintImage scales by min(850/600, 1100/800) = 1.375 and centres at x = (850 - 825) \ 2 =
        ' 12, so these four points fall inside the image, near each edge.
        For Each punto In {New Point(20, 550), New Point(830, 550), New Point(425, 3), New Point(425, 1096)}
            Dim color = hoja.GetPixel(punto.X, punto.Y)
            Assert.That({color.R, color.G, color.B}, [Is].EqualTo({papel.R, papel.G, papel.B}).Within(4), punto.ToString())
        Next
    End Sub

    <Test>
    Public Sub DescargaLaPaginaComoJpeg()
        Abrir("archivero", "archivo2026", 0, 1).Button1.PerformClick()
        Dim carpeta = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Dim propuesto As String = Nothing

        Mensajes(Sub() Ventanas.PantallaCompleta.Descargar.PerformClick(),
                 Sub(dialogo)
                     ' The timer may hand over the dialog on several ticks; only the first answers
                     ' it.
                     If propuesto IsNot Nothing Then Return
                     ' Private fields of the dialog give its name box and Save button, so the
                     ' proposed name is read, moved into the temporary folder and saved.
                     Dim guardar = dialogo.GetType().GetField("owner", Oculto).GetValue(dialogo)
                     Dim nombre = CType(GetType(FileDialog).GetField("fileNameComboBox", Oculto).GetValue(guardar), ComboBox)
                     propuesto = nombre.Text
                     nombre.Text = IO.Path.Combine(carpeta, propuesto)
                     CType(GetType(FileDialog).GetField("openSaveButton", Oculto).GetValue(guardar), Button).PerformClick()
                 End Sub)

        Assert.That(propuesto, [Is].EqualTo("PAG0001"))
        Using guardada = Image.FromFile(IO.Path.Combine(carpeta, "PAG0001.jpg"))
            Assert.That(guardada.RawFormat, [Is].EqualTo(Imaging.ImageFormat.Jpeg))
            Assert.That(guardada.Size, [Is].EqualTo(Ventanas.PantallaCompleta.ImageBox1.Image.Size))
        End Using
    End Sub
End Class
