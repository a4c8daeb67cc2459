Imports System.Drawing.Printing
Imports System.IO
Imports MySql.Data.MySqlClient

''' <summary>
''' Main window, opened by Usuarios after login: lists the archive's books, shows the chosen page,
''' and opens PantallaCompleta and Seleccion.
''' </summary>
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim da As New MySqlDataAdapter("SELECT id, Descrip FROM FondosDocumentales", CadenaConexion())
        Dim fondos As New DataTable
        Dim libros As New DataTable

        define_repositorio()

        ' carpeta is indexed by the fondo's id, which Documentos.TipoDoc holds.
        da.Fill(fondos)
        ReDim carpeta(fondos.Compute("MAX(id)", ""))
        For Each fila As DataRow In fondos.Rows
            carpeta(fila("id")) = fila("Descrip")
        Next

        da.SelectCommand.CommandText = "SELECT idArchivo, idDoc, TipoDoc, NDoc, FechaPrimeraInscripcion, FechaUltimaInscripcion FROM Documentos ORDER BY TipoDoc, NDoc"
        da.Fill(libros)

        ' Both lists hold the books in tbl1's order, so index i in either is tbl1(i).
        ReDim tbl1(libros.Rows.Count - 1)
        For i As Integer = 0 To libros.Rows.Count - 1
            With libros.Rows(i)
                tbl1(i).idarchivo = .Item("idArchivo")
                tbl1(i).idDoc = .Item("idDoc")
                tbl1(i).tipodoc = .Item("TipoDoc")
                tbl1(i).NDoc = .Item("NDoc")
                tbl1(i).fechaPrimera = .Item("FechaPrimeraInscripcion")
                tbl1(i).fechaultima = .Item("FechaUltimaInscripcion")
            End With
            ListBox2.Items.Add(carpeta(tbl1(i).tipodoc) & " Nº " & tbl1(i).NDoc)
            ListBox3.Items.Add(tbl1(i).fechaPrimera.Year & " - " & tbl1(i).fechaultima.Year)
        Next

        Button2.Visible = user_impresion

    End Sub

    Private Sub ListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged, ListBox3.SelectedIndexChanged
        Dim i As Integer = CType(sender, ListBox).SelectedIndex
        Dim escaneos As New DataTable

        ' The other list follows the one chosen; the book loads once both agree.
        If i < 0 Then Exit Sub
        If ListBox2.SelectedIndex <> i Then
            ListBox2.SelectedIndex = i
            Exit Sub
        End If
        If ListBox3.SelectedIndex <> i Then
            ListBox3.SelectedIndex = i
            Exit Sub
        End If

        Dim da As New MySqlDataAdapter("SELECT Id, idArchivo, idDoc, fichTiff FROM Escaneos WHERE idArchivo = @idArchivo AND idDoc = @idDoc ORDER BY fichTiff", CadenaConexion())
        da.SelectCommand.Parameters.AddWithValue("@idArchivo", tbl1(i).idarchivo)
        da.SelectCommand.Parameters.AddWithValue("@idDoc", tbl1(i).idDoc)
        da.Fill(escaneos)

        ' tbl2 keeps one empty slot past the last scan: the pages are 0 to UBound(tbl2) - 1.
        ReDim tbl2(escaneos.Rows.Count)
        ComboBox1.Items.Clear()
        For p As Integer = 0 To escaneos.Rows.Count - 1
            tbl2(p).id = escaneos.Rows(p)("Id")
            tbl2(p).idArchivo = escaneos.Rows(p)("idArchivo")
            tbl2(p).idDoc = escaneos.Rows(p)("idDoc")
            tbl2(p).fichTiff = escaneos.Rows(p)("fichTiff")
            ComboBox1.Items.Add(p)
        Next
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim i As Integer = ListBox2.SelectedIndex
        Dim pagina As Integer = ComboBox1.SelectedIndex

        If i < 0 Or pagina < 0 Then Exit Sub

        ' Seleccion hands idFich to Dame_imagen.
        tbl1(i).idFich = tbl2(pagina).id

        Dim webClient As New System.Net.WebClient
        Dim imageBytes As Byte() = webClient.DownloadData(Dame_imagen(tbl1(i).idarchivo, tbl1(i).idDoc, tbl1(i).idFich, i, pagina))
        webClient.Dispose()

        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        ' The stream stays open for as long as the bitmap read from it is in use.
        PictureBox1.Image = Bitmap.FromStream(New MemoryStream(imageBytes))

        Button1.Enabled = True
        Button2.Enabled = True

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        PantallaCompleta.Bot_impr.Visible = user_impresion
        PantallaCompleta.Descargar.Visible = user_descarga
        PantallaCompleta.Show()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        Seleccion.Show()

    End Sub

    ''' <summary>
    ''' Draws the page shown in PantallaCompleta, as large as fits on the paper, centred.
    ''' </summary>
    Public Sub PrintImage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim imagen As Image = PantallaCompleta.ImageBox1.Image
        Dim escala As Double = Math.Min(e.PageBounds.Width / imagen.Width, e.PageBounds.Height / imagen.Height)
        Dim ancho As Integer = imagen.Width * escala
        Dim alto As Integer = imagen.Height * escala

        e.Graphics.DrawImage(imagen, (e.PageBounds.Width - ancho) \ 2, (e.PageBounds.Height - alto) \ 2, ancho, alto)

    End Sub
End Class
