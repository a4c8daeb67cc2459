''' <summary>
''' Follows a reader and an archivero through the books, checking which URL Dame_imagen returns for
''' each page and whether it adds a row to Estadisticas. It does so by comparing images pixel for
''' pixel with the repository and by counting rows before and after. The last two tests call
''' campo_numerico and regresion_lineal with plain values.
''' </summary>
Public Class NavegacionTests
    Inherits Prueba

    <Test>
    Public Sub UnLectorEligeUnLibroYVeSusPaginas()
        Assert.That(Entrar("lector", "lector2026"), [Is].Empty)
        Dim principal = Ventanas.Form1
        Assert.That(principal.ListBox2.Items, [Is].EqualTo({"Bautismos Nº 1", "Bautismos Nº 7", "Defunciones Nº 4"}))
        Assert.That(principal.ListBox3.Items, [Is].EqualTo({"1850 - 1871", "1921 - 1962", "1995 - 2008"}))

        ' ListBox3's handler sets ListBox2 to the same index and exits; ListBox2's event then
        ' loads the book's seven scans and selects page 0.
        principal.ListBox3.SelectedIndex = 1
        Assert.That(principal.ListBox2.SelectedIndex, [Is].EqualTo(1))
        Assert.That(principal.ComboBox1.Items, [Is].EqualTo({0, 1, 2, 3, 4, 5, 6}))
        EsLaPagina(principal.PictureBox1.Image, "/Bautismos7/web/BAU0007_00000.jpg")

        ' Page 5 lies in the book's alphabetical index: shown, and the view is logged.
        principal.ComboBox1.SelectedIndex = 5
        ' Choosing page 5 copies tbl2(5).id, scan Id 11, into tbl1(1).idFich before the download.
        Assert.That(tbl1(1).idFich, [Is].EqualTo(11))
        EsLaPagina(principal.PictureBox1.Image, "/Bautismos7/web/BAU0007_00005.jpg")
        Assert.That(UltimaVista(), [Is].EqualTo("2 11 2 127.0.0.1"))

        ' Page 3 comes after the last sheet older than the fondo's historia and outside the index.
        Dim antes = Vistas()
        principal.ComboBox1.SelectedIndex = 3
        EsLaPagina(principal.PictureBox1.Image, "/DatosProtegidos.jpg")
        Assert.That(Vistas(), [Is].EqualTo(antes))
    End Sub

    <Test>
    Public Sub UnUsuarioConPrivilegioVeCadaPaginaSinMarcaDeAgua()
        ' Abrir's own selection already fetches page 0, so the count is taken after it.
        Abrir("archivero", "archivo2026", 1, 0)
        Dim antes = Vistas()

        ' The arguments follow Form1's call: idArchivo, idDoc, idFich, book index, page. The
        ' archivero is sent to the jpg folder where the reader gets web.
        Assert.That(Dame_imagen(1, 2, 9, 1, 3), [Is].EqualTo(url_repositorio & "/Bautismos7/jpg/BAU0007_00003.jpg"))
        Assert.That(UltimaVista(), [Is].EqualTo("2 9 1 127.0.0.1"))
        ' The cover is shown but not logged.
        Assert.That(Dame_imagen(1, 2, 6, 1, 0), [Is].EqualTo(url_repositorio & "/Bautismos7/jpg/BAU0007_00000.jpg"))
        Assert.That(Vistas(), [Is].EqualTo(antes + 1))
    End Sub

    <Test>
    Public Sub UnLibroMasAntiguoQueSuHistoriaSeVeEntero()
        Abrir("lector", "lector2026", 0, 0)

        Assert.That(Dame_imagen(1, 1, 4, 0, 3), [Is].EqualTo(url_repositorio & "/Bautismos1/web/BAU0001_00003.jpg"))
        Assert.That(UltimaVista(), [Is].EqualTo("1 4 2 127.0.0.1"))
    End Sub

    <Test>
    Public Sub EnUnLibroRestringidoSeVenLasPaginasHastaLaUltimaHojaAntigua()
        Abrir("lector", "lector2026", 1, 0)
        Dim antes = Vistas()

        Assert.That(Dame_imagen(1, 2, 8, 1, 2), [Is].EqualTo(url_repositorio & "/Bautismos7/web/BAU0007_00002.jpg"))
        ' Page 2 still shows its scan but writes no row to Estadisticas.
        Assert.That(Vistas(), [Is].EqualTo(antes))
    End Sub

    <Test>
    Public Sub SinHojasAntiguasSoloSeVeElIndice()
        Abrir("lector", "lector2026", 2, 0)

        Assert.That(Dame_imagen(1, 3, 17, 2, 4), [Is].EqualTo(url_repositorio & "/Defunciones4/web/DEF0004_00004.jpg"))
        Assert.That(UltimaVista(), [Is].EqualTo("3 17 2 127.0.0.1"))
        ' Page 1 returns DatosProtegidos.jpg in place of the scan.
        Assert.That(Dame_imagen(1, 3, 14, 2, 1), [Is].EqualTo(url_repositorio & "/DatosProtegidos.jpg"))
    End Sub

    <Test>
    Public Sub CampoNumericoRellenaConCeros()
        Assert.That(campo_numerico("42", 5), [Is].EqualTo("00042"))
        ' An empty string becomes all zeros, and a string longer than the width comes back whole.
        Assert.That(campo_numerico("", 4), [Is].EqualTo("0000"))
        Assert.That(campo_numerico("123456", 4), [Is].EqualTo("123456"))
    End Sub

    <Test>
    Public Sub RegresionLinealEstimaElFolio()
        ' Points on y = 2x give exactly 10 at x = 5.
        Assert.That(regresion_lineal({1, 2, 3}, {2, 4, 6}, 5), [Is].EqualTo(10))
        ' A negative estimate is returned positive.
        Assert.That(regresion_lineal({1, 2}, {2, 1}, 5), [Is].EqualTo(2))
        ' With every x equal there is no line.
        Assert.Throws(Of OverflowException)(Sub() regresion_lineal({3, 3}, {1, 2}, 5))
    End Sub
End Class
