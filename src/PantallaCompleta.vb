' Shows one page image of the document selected on Form1 in a zoomable ImageBox, with page
' navigation, zoom, print preview and saving to disk. On load, the page list is filled from
' Module1.tbl2 and Form1's current page is copied into the ComboBox. Selecting that page fetches
' its image through Dame_imagen and a WebClient download. Previous and next buttons only change
' the ComboBox text, so every page change goes through the same loading handler. On close, the
' chosen page is copied back to Form1.
Imports System.Drawing.Printing
Imports System.IO

Public Class PantallaCompleta


    Private Sub PantallaCompleta_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ImageBox1.Width = Me.Width
        ImageBox1.Height = Me.Height - ImageBox1.Top

        ' Controls are placed from the right edge, leftwards; for example, with a form width of
        ' 1000 and buttons 40 wide, Button1 sits at 1000 - 260 = 740.
        Button5.Left = Me.Width - Button5.Size.Width
        Button4.Left = Me.Width - (Button4.Size.Width * 3)
        Button3.Left = Button4.Left - Button4.Size.Width - 4
        Button1.Left = Me.Width - (Button1.Size.Width * 6.5)
        ComboBox1.Left = Button1.Left - ComboBox1.Width
        Button2.Left = ComboBox1.Left - Button2.Width

        Descargar.Left = Button2.Left - Descargar.Width

        Dim ToolTip1 As New ToolTip

        ToolTip1.SetToolTip(Descargar, "Descargar este documento")

        ComboBox1.Items.Clear()

        ' Adds one item per page index from 0 to UBound(tbl2) - 1; an upper bound of 5 gives items
        ' 0 to 4.
        For i As Integer = 0 To UBound(Module1.tbl2) - 1
            ComboBox1.Items.Add(i)
        Next

        ' Setting the text to a matching item selects it, which fires SelectedIndexChanged and
        ' loads the first image.
        ComboBox1.Text = Form1.ComboBox1.Text

        ' These percentages are the only steps that ZoomIn and ZoomOut move between.
        ImageBox1.ZoomLevels = New Cyotek.Windows.Forms.ZoomLevelCollection(New Integer() {6, 10, 15, 20, 25, 30, 50, 60, 70, 100, 130})

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click

        ' Sends the page being viewed back to Form1 so the main form shows the same page.
        Form1.ComboBox1.Text = ComboBox1.Text

        Me.Close()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Moves back only while the result stays at least 0; from "0" nothing changes.
        If CLng(ComboBox1.Text) - 1 >= 0 Then
            ComboBox1.Text = CDbl(ComboBox1.Text) - 1
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' Moves forward only while the result is still an item; with 5 items, "4" stays put.
        If CLng(ComboBox1.Text) + 1 < ComboBox1.Items.Count Then
            ComboBox1.Text = CDbl(ComboBox1.Text) + 1
        End If

    End Sub


    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click

        ImageBox1.ZoomIn()
        ImageBox1.CenterToImage()

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click

        ImageBox1.ZoomOut()
        ImageBox1.CenterToImage()

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

        Dim cadena As String
        '-----------------------Extraer la imagen desde la base de datos------------------------------
        Dim x_1 As Long
        ' If both lists have a selection, ListBox3 wins; if neither does, x_1 stays 0.
        If Form1.ListBox2.SelectedIndex >= 0 Then x_1 = Form1.ListBox2.SelectedIndex
        If Form1.ListBox3.SelectedIndex >= 0 Then x_1 = Form1.ListBox3.SelectedIndex
        cadena = Dame_imagen(tbl1(x_1).idarchivo, tbl1(x_1).idDoc, tbl2(ComboBox1.SelectedIndex).id, x_1, ComboBox1.SelectedIndex)

        Dim webClient As New System.Net.WebClient
        Dim imageBytes As Byte() = webClient.DownloadData(cadena)
        webClient.Dispose()
        Dim ms As New MemoryStream(imageBytes)
        '------------------------------------------------------------------------------------------

        If ImageBox1.Image IsNot Nothing Then ImageBox1.Image.Dispose()
        ' The MemoryStream stays open because a bitmap made from a stream needs it for its whole
        ' lifetime.
        ImageBox1.Image = Bitmap.FromStream(ms)

        ImageBox1.ZoomToFit()
        ImageBox1.Focus()

    End Sub

    Private Sub Bot_impr_Click(sender As Object, e As EventArgs) Handles Bot_impr.Click
        '----------------Imprimir--------------------

        Dim PrintSettings = New PrinterSettings()
        ' Limits the dialog to choosing a printer, not page ranges or a file; cancelling leaves
        ' before any document is built.
        With New PrintDialog
            .AllowPrintToFile = False
            .AllowSelection = False
            .AllowSomePages = False
            .PrintToFile = False
            .ShowHelp = False
            .ShowNetwork = False
            .PrinterSettings = PrintSettings
            If .ShowDialog <> Windows.Forms.DialogResult.OK Then
                .Dispose()
                Exit Sub
            End If
            PrintSettings = .PrinterSettings
            .Dispose()
        End With
        Dim pd As New PrintDocument
        ' Form1.PrintImage draws each page; the preview dialog lets the user print from there.
        AddHandler pd.PrintPage, AddressOf Form1.PrintImage
        pd.PrinterSettings = PrintSettings
        Dim dlg As New PrintPreviewDialog
        dlg.Document = pd
        dlg.Text = "Previsualizar página"
        dlg.ShowDialog()
        dlg.Dispose()
        pd.Dispose()

        '-----------Fin Imprimir-----------------

    End Sub

    Private Sub Descargar_Click(sender As Object, e As EventArgs) Handles Descargar.Click

        Dim SaveFileDialog1 As New SaveFileDialog()

        SaveFileDialog1.Filter = "JPeg Image|*.jpg"

        SaveFileDialog1.Title = "Guardar imagen en Disco"

        ' The default name joins "PAG" with campo_numerico applied to the page number and 4.
        SaveFileDialog1.FileName = "PAG" & campo_numerico(ComboBox1.Text, 4)

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK AndAlso SaveFileDialog1.FileName <> "" Then
            ' Saves the Image via a FileStream created by the 'OpenFile' Method.
            Dim fs As System.IO.FileStream = SaveFileDialog1.OpenFile()

            ' Saves the Image in the appropriate ImageFormat based upon the 
            ' File type selected in the dialog box.
            ' NOTE that the FilterIndex property is one-based.
            Select Case SaveFileDialog1.FilterIndex
                Case 2
                    'Para BMP
                    ImageBox1.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Bmp)
                Case 1
                    'Para JPG
                    ImageBox1.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case 3
                    'Para GIF
                    ImageBox1.Image.Save(fs, System.Drawing.Imaging.ImageFormat.Gif)
            End Select

            fs.Close()
        End If

    End Sub
End Class
