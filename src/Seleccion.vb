' Crops and prints a scanned page. The form opens by downloading the image for the entry selected
' in Form1 into PictureBox1. A left-button drag over it draws a dashed rectangle, and releasing
' the button copies that area, scaled to image pixels, into img.jpg under pathBase, then shows
' Button1. Button1 opens a printer dialog and a preview whose page handler draws img.jpg across
' the paper width. In portrait it also prints a header built from two MySQL queries. The crop
' fields, imagen and pathBase carry state from one event to the next, so MouseUp must succeed
' before Button1 can print anything.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient


Public Class Seleccion

    ' This is the cropArea
    Dim cropX As Integer = 0
    Dim cropY As Integer = 0
    Dim cropWidth As Integer = 0
    Dim cropHeight As Integer = 0

    Dim oCropX As Integer = 0
    Dim oCropY As Integer = 0

    ' Destinaton image
    Dim cropBitmap As Bitmap

    ' Define the pen style drawing 
    Dim cropPen As Pen
    ''' <summary>
    ''' Only cropPenColor and cropPenSize feed the pen built in MouseDown; that pen's dash style is
    ''' set there as DashDotDot.
    ''' </summary>
    Dim cropPenSize As Integer = 1
    Dim cropDashStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
    Dim cropPenColor As Color = Color.Yellow

    ''' <summary>
    ''' Image location from Dame_imagen, kept so MouseUp can download the same image again.
    ''' </summary>
    Dim imagen As String

    Private Sub Seleccion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Long

        ' ListBox3 is checked second, so its selection wins when both lists have one; with neither
        ' selected, i stays 0.
        If Form1.ListBox2.SelectedIndex >= 0 Then
            i = Form1.ListBox2.SelectedIndex
        End If
        If Form1.ListBox3.SelectedIndex >= 0 Then
            i = Form1.ListBox3.SelectedIndex
        End If

        ' The same index selection and tbl1(i) lookup are repeated in PrintImage, so both must
        ' keep resolving to the same record.
        imagen = Dame_imagen(tbl1(i).idarchivo, tbl1(i).idDoc, tbl1(i).idFich, i, Form1.ComboBox1.SelectedIndex)


        ' DownloadData accepts both URLs and local paths, and the whole image is read into memory
        ' before it is decoded.
        Dim wc As New System.Net.WebClient()
        Dim bytes As Byte() = wc.DownloadData(imagen)
        Dim ms As New System.IO.MemoryStream(bytes)

        PictureBox1.Image = System.Drawing.Bitmap.FromStream(ms)

    End Sub

    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Left Then
                cropX = e.X
                cropY = e.Y
                cropWidth = 0
                cropHeight = 0

                ' A new pen is created on each left press, so MouseMove always draws with a pen
                ' that exists once a drag has begun.
                cropPen = New Pen(cropPenColor, cropPenSize)
                cropPen.DashStyle = Drawing2D.DashStyle.DashDotDot

                Me.Cursor = Cursors.Cross
            End If

            ' Refresh repaints the image and erases any rectangle left from an earlier drag.
            PictureBox1.Refresh()
        Catch ex As Exception
            Return
        End Try
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Try
            ' No drag is tracked until the form has loaded an image.
            If PictureBox1.Image Is Nothing Then Return

            If e.Button = Windows.Forms.MouseButtons.Left Then
                'make sure to clear 
                PictureBox1.Refresh()
                ' Width and height turn negative when dragging left or up from the start point;
                ' MouseUp then skips the crop because cropWidth is below 1.
                cropWidth = e.X - cropX
                cropHeight = e.Y - cropY
                Dim g As Graphics = PictureBox1.CreateGraphics()
                g.DrawRectangle(cropPen, cropX, cropY, cropWidth, cropHeight)
                g.FillRectangle(Brushes.Transparent, cropX, cropY, cropWidth, cropHeight)
                g.Dispose()
            End If
        Catch ex As Exception
            ' Err.Number 5 returns early; every other error also ends the handler silently,
            ' because nothing follows the Try block.
            If Err.Number = 5 Then
                Return
            End If
        End Try
    End Sub

    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        Try
            Me.Cursor = Cursors.Default
            Try
                ' A plain click, or a drag that ends left of its start, leaves nothing to crop,
                ' and Button1 stays hidden.
                If cropWidth < 1 Then
                    Return
                End If

                pathBase = Application.StartupPath

                'copy imagen
                PictureBox3.Width = PictureBox1.Image.Width
                PictureBox3.Height = PictureBox1.Image.Height
                ' The image is downloaded again into PictureBox3, and b copies it at full size, so
                ' the crop reads pixels from the original image rather than from the display.
                Dim wc2 As New System.Net.WebClient()
                Dim bytes2 As Byte() = wc2.DownloadData(imagen)
                Dim ms2 As New System.IO.MemoryStream(bytes2)
                PictureBox3.Image = System.Drawing.Bitmap.FromStream(ms2)

                ' The factors map display coordinates to image pixels. For example, a 2000-pixel
                ' image in a 1000-pixel box gives factor 2.05. Then cropX 100 becomes a source x
                ' of 100*2.05/1.03, about 199, and cropWidth 50 becomes 102.5, which is rounded to
                ' an Integer.
                Dim factor As Double = PictureBox1.Image.Width / PictureBox1.Width * 1.025
                Dim factorH As Double = PictureBox1.Image.Height / PictureBox1.Height * 1.025

                'Define the area to be cropped
                Dim area As Rectangle = New Rectangle(cropX * factor / 1.03, cropY * factorH / 1.03, cropWidth * factor, cropHeight * factorH)
                Dim b As Bitmap = New Bitmap(PictureBox3.Image, PictureBox3.Width, PictureBox3.Height)

                ' The target bitmap matches the scaled area size, so DrawImage copies the area one
                ' to one into it.
                cropBitmap = New Bitmap(CInt(cropWidth * factor), CInt(cropHeight * factorH))
                Dim objGraphic As Graphics = Graphics.FromImage(cropBitmap)

                objGraphic.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                objGraphic.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                objGraphic.CompositingQuality = Drawing2D.CompositingQuality.HighQuality


                ' Source rectangle `area` is drawn at the bitmap origin; the bicubic and
                ' high-quality settings above only matter if sizes differ.
                objGraphic.DrawImage(b, 0, 0, area, GraphicsUnit.Pixel)

                PictureBox2.Width = cropWidth * factor
                PictureBox2.Height = cropHeight * factorH
                'le singo alos eay te buelvo a dejar ak estado original
                PictureBox2.Image = cropBitmap
                ' img.jpg is the handoff to PrintImage, which reloads it from pathBase; a later
                ' crop overwrites it.
                PictureBox2.Image.Save(IO.Path.Combine(pathBase, "img.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)

                ' cropBitmap is the same object as PictureBox2.Image, so it is disposed here and
                ' the later Dispose call acts on it again.
                cropBitmap.Dispose()
                b.Dispose()
                objGraphic.Dispose()
                If Not PictureBox2.Image Is Nothing Then
                    PictureBox2.Image.Dispose()
                End If
                If Not PictureBox3.Image Is Nothing Then
                    PictureBox3.Image.Dispose()
                End If

                ' The print button only appears once a crop has been saved.
                Button1.Visible = True

            Catch ex As Exception
            End Try
        Catch ex As Exception
            '' if it cause an error its fine            
        End Try

    End Sub

    ''' <summary>
    ''' Cancelling the printer dialog leaves the form open with img.jpg still on disk.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim printerSettings As New Printing.PrinterSettings
        Dim printDialog1 As New PrintDialog()
        With printDialog1
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowSomePages = False
            .PrintToFile = False
            .ShowHelp = False
            .ShowNetwork = False
            .PrinterSettings = printerSettings


            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                printerSettings = .PrinterSettings
            Else
                Return
            End If
        End With

        Dim MyDoc As New Printing.PrintDocument
        AddHandler MyDoc.PrintPage, AddressOf PrintImage
        MyDoc.PrinterSettings = printerSettings

        ' ShowDialog on the preview raises PrintPage, which runs PrintImage to render the page.
        Dim visor As New PrintPreviewDialog
        visor.Document = MyDoc
        visor.Text = "Previsualizar página"

        visor.ShowDialog()

        ' The form is closed and img.jpg is deleted only after the preview dialog returns.
        If Not PictureBox1.Image Is Nothing Then
            PictureBox1.Image.Dispose()
        End If

        Me.Close()

        System.IO.File.Delete(IO.Path.Combine(pathBase, "img.jpg"))

    End Sub

    ''' <summary>
    ''' Draws img.jpg scaled to the full paper width and centred on the other axis. In portrait it
    ''' adds three header lines from the Hojas and Catalogo tables plus the approximate folio from
    ''' regresion_lineal.
    ''' </summary>
    Public Sub PrintImage(ByVal sender As Object, ByVal e As Printing.PrintPageEventArgs)
        Dim imageSource As String
        Dim i As Long
        Dim ratio As Double

        Dim alto As Long    'calculado desde el ratio
        Dim offset As Long  'calculado desde el ratio
        Dim contador As Long
        Dim totalF As Long = 0
        Dim folioV As Long = 0
        Dim com As MySqlCommand
        Dim adapter As New MySqlDataAdapter
        Dim cnn As New MySqlConnection
        Dim table As New DataTable

        ' The record is chosen exactly as in Seleccion_Load so the header matches the cropped
        ' image.
        If Form1.ListBox2.SelectedIndex >= 0 Then
            i = Form1.ListBox2.SelectedIndex
        End If
        If Form1.ListBox3.SelectedIndex >= 0 Then
            i = Form1.ListBox3.SelectedIndex
        End If

        ' Conexion con la bbdd
        cnn.ConnectionString = CadenaConexion()

        'creo comando
        com = cnn.CreateCommand
        ' Gets every sheet of the selected document in FolioReal order; each row pairs a real
        ' folio with its scan file name.
        com.CommandText = "SELECT Hojas.idArchivo, Hojas.idDoc, Hojas.FolioReal, Hojas.FolioVuelto, Escaneos.fichTiff FROM Hojas INNER JOIN Escaneos ON Hojas.Id_fichTiff = Escaneos.Id WHERE (((Hojas.idArchivo)=@idArchivo) AND ((Hojas.idDoc)=@idDoc)) ORDER BY Hojas.FolioReal"
        com.Parameters.AddWithValue("@idArchivo", tbl1(i).idarchivo)
        com.Parameters.AddWithValue("@idDoc", tbl1(i).idDoc)
        adapter.SelectCommand = com
        adapter.Fill(table)

        'Recuperamos el total de filas
        Dim numF As Long = table.Rows.Count()
        ' Both arrays have one slot per row and are filled in parallel, so index k describes the
        ' same sheet in each.
        Dim vFolioReal(numF - 1) As Long
        Dim vFolioVuelto(numF - 1) As Long


        contador = 0

        For Each f As DataRow In table.Rows
            vFolioReal(contador) = f("FolioReal")
            ' The last five characters of fichTiff are converted to a Long, so they must be digits
            ' or the conversion throws.
            vFolioVuelto(contador) = Microsoft.VisualBasic.Right(CStr(f("fichTiff")), 5)
            contador = contador + 1
        Next

        table.Dispose()

        ' Reads back the file MouseUp saved; DownloadData also works on a plain file path.
        imageSource = IO.Path.Combine(pathBase, "img.jpg")

        Dim wc As New System.Net.WebClient()
        Dim bytes As Byte() = wc.DownloadData(imageSource)
        Dim ms As New System.IO.MemoryStream(bytes)
        Dim theImage As Image = System.Drawing.Bitmap.FromStream(ms)
        ' The width-to-height ratio keeps the printed image undistorted.
        ratio = theImage.Width / theImage.Height

        If e.PageSettings.Landscape = False Then

            ' Portrait fills the paper width and centres vertically. For A4 at 827x1169 hundredths
            ' and a 1600x1200 crop (ratio 1.333), alto is 620 and offset is (1169-620)/2 = 274.5,
            ' which is stored as a Long.
            alto = e.PageSettings.PaperSize.Width / ratio
            offset = (e.PageSettings.PaperSize.Height - alto) / 2

            '' http://stackoverflow.com/questions/2759904/drawing-spread-in-generic-print-document-0-0-margins
            e.Graphics.DrawImage(theImage, 0, offset, e.PageSettings.PaperSize.Width, alto)

        Else

            ' Landscape passes alto as the drawn width and the paper width as the height, and
            ' offsets horizontally by half of PaperSize.Height minus alto.
            alto = e.PageSettings.PaperSize.Width * ratio
            offset = (e.PageSettings.PaperSize.Height - alto) / 2

            '' http://stackoverflow.com/questions/2759904/drawing-spread-in-generic-print-document-0-0-margins
            e.Graphics.DrawImage(theImage, offset, 0, alto, e.PageSettings.PaperSize.Width)

        End If

        ' ' '' Need to re-calibrate
        If e.PageSettings.Landscape = False Then    '' Only when top is portrait mode, if landscape mode nothing to do

            ' The hard margins keep the header inside the area the printer can actually reach.
            Dim topM As Single = e.PageSettings.HardMarginY
            Dim leftM As Single = e.PageSettings.HardMarginX

            Dim sf As Font = New Font("Arial", 10, FontStyle.Italic)
            Dim lf As Font = New Font("Arial", 12, FontStyle.Bold)

            ' The page number typed or selected in ComboBox1 is converted to a Long, so
            ' non-numeric text throws here.
            folioV = Form1.ComboBox1.Text
            com.CommandText = "SELECT * FROM Catalogo WHERE (((Catalogo.IdArchivo)=@idArchivo))"
            com.Parameters.Clear()
            com.Parameters.AddWithValue("@idArchivo", tbl1(i).idarchivo)
            adapter.SelectCommand = com
            table = New DataTable
            adapter.Fill(table)


            ' Scan numbers and real folios are passed to regresion_lineal together with the page
            ' number; its result is printed as the approximate folio.
            totalF = regresion_lineal(vFolioVuelto, vFolioReal, folioV)
            ' Rows(0) requires at least one Catalogo row for the idArchivo; each DrawString moves
            ' topM down by the height of the font it used.
            e.Graphics.DrawString("Archivo Digital. " + table.Rows(0).Item("NombreParroquiaEntidad"), lf, Brushes.Black, leftM, topM)
            topM += lf.GetHeight(e.Graphics)

            e.Graphics.DrawString("Libro Nº " & tbl1(i).NDoc.ToString & " de " & carpeta(tbl1(i).tipodoc) _
                            & ". Página " & Form1.ComboBox1.Text & " (Folio aprox. " & totalF & ")", sf, Brushes.Black, leftM, topM)
            topM += sf.GetHeight(e.Graphics)

            ' The date is printed in the long date format of the current culture.
            e.Graphics.DrawString("Encargado del Archivo: " + table.Rows(0).Item("Encargado") + ", " + Date.Today.ToString("D"), sf, Brushes.Black, leftM, topM)

            table.Dispose()
            sf.Dispose()
            lf.Dispose()

        End If  'end landscape=false
        ' cnn is never opened explicitly here, so Fill opens and closes it on each query.
        adapter.Dispose()
        theImage.Dispose()

    End Sub


End Class
