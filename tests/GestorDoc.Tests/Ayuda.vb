Imports System.Reflection
Imports MySql.Data.MySqlClient

''' <summary>
''' What the tests share: the program's own forms (My.Forms), logging in through Usuarios, answering
''' the modal windows that a job opens, and reading the database and the repository.
''' </summary>
Public MustInherit Class Prueba

    Protected Const Oculto As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Friend Shared ReadOnly Property Ventanas As Global.GestorDoc.My.MyProject.MyForms
        Get
            Return Global.GestorDoc.My.MyProject.Forms
        End Get
    End Property

    Protected Shared Function Abierta(Of T As Form)() As Boolean
        Return Application.OpenForms.OfType(Of T)().Any()
    End Function

    <TearDown>
    Public Sub CerrarVentanas()
        For Each ventana In Application.OpenForms.Cast(Of Form)().ToList()
            ventana.Close()
        Next
    End Sub

    ''' <summary>Logs in through the login window; returns the messages that it showed.</summary>
    Protected Shared Function Entrar(usuario As String, clave As String) As List(Of String)
        Ventanas.Usuarios.Show()
        Ventanas.Usuarios.Nusuario.Text = usuario
        Ventanas.Usuarios.Clave.Text = clave
        Return Mensajes(Sub() Ventanas.Usuarios.Button2.PerformClick())
    End Function

    ''' <summary>Logs in and chooses a book and a page in the main window.</summary>
    Protected Shared Function Abrir(usuario As String, clave As String, libro As Integer, pagina As Integer) As Form1
        Assert.That(Entrar(usuario, clave), [Is].Empty)
        Ventanas.Form1.ListBox2.SelectedIndex = libro
        Ventanas.Form1.ComboBox1.SelectedIndex = pagina
        Return Ventanas.Form1
    End Function

    ''' <summary>
    ''' Runs accion while a timer answers the modal windows that it opens: each message box is read
    ''' and closed, and each other dialog is handed to responder.
    ''' </summary>
    Protected Shared Function Mensajes(accion As Action, Optional responder As Action(Of Form) = Nothing) As List(Of String)
        Dim vistos As New List(Of String)
        Using reloj As New Timer With {.Interval = 200}
            AddHandler reloj.Tick,
                Sub()
                    For Each ventana In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        Dim texto = ventana.GetType().GetField("msgbox_text", Oculto)
                        If texto IsNot Nothing Then
                            vistos.Add(texto.GetValue(ventana))
                            ventana.Close()
                        ElseIf responder IsNot Nothing Then
                            responder(ventana)
                        End If
                    Next
                End Sub
            reloj.Start()
            accion()
        End Using
        Return vistos
    End Function

    Protected Shared Function Consulta(sql As String, ParamArray valores() As Object) As Object
        Using conexion As New MySqlConnection(CadenaConexion())
            conexion.Open()
            Dim comando As New MySqlCommand(sql, conexion)
            For i = 0 To valores.Length - 1
                comando.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Return comando.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The newest view in Estadisticas, as "idDoc id_fichTiff id_usuario Ip".</summary>
    Protected Shared Function UltimaVista() As String
        Return Consulta("SELECT CONCAT_WS(' ', idDoc, id_fichTiff, id_usuario, Ip) FROM Estadisticas ORDER BY Id DESC LIMIT 1")
    End Function

    Protected Shared Function Vistas() As Long
        Return Consulta("SELECT COUNT(*) FROM Estadisticas")
    End Function

    ''' <summary>Asserts that imagen is the repository's page at ruta, pixel for pixel.</summary>
    Protected Shared Sub EsLaPagina(imagen As Image, ruta As String)
        Dim esperada = Image.FromStream(New IO.MemoryStream(New Net.WebClient().DownloadData(url_repositorio & ruta)))
        Assert.That(Pixeles(imagen).SequenceEqual(Pixeles(esperada)), ruta)
    End Sub

    Protected Shared Function Pixeles(imagen As Image) As Byte()
        Dim mapa = New Bitmap(imagen)
        Dim datos = mapa.LockBits(New Rectangle(Point.Empty, mapa.Size), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim bytes(datos.Stride * datos.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(datos.Scan0, bytes, 0, bytes.Length)
        mapa.UnlockBits(datos)
        Return bytes
    End Function

    ''' <summary>A page of 850 × 1100 hundredths of an inch drawn onto a bitmap, as a printer's page.</summary>
    Protected Shared Function Imprimir(dibujar As Printing.PrintPageEventHandler) As Bitmap
        Dim hoja As New Bitmap(850, 1100)
        Using g = Graphics.FromImage(hoja)
            g.Clear(Color.White)
            Dim ajustes As New Printing.PageSettings With {.PaperSize = New Printing.PaperSize("Letter", 850, 1100), .Landscape = False}
            dibujar(Nothing, New Printing.PrintPageEventArgs(g, New Rectangle(50, 50, 750, 1000), New Rectangle(0, 0, 850, 1100), ajustes))
        End Using
        Return hoja
    End Function
End Class
