''' <summary>
''' Fills in and submits the Registro form, then checks the message in ErrorBox, the usuarios table
''' and, when a request succeeds, the mail written to stubs/run/correo.txt. Incomplete, duplicate
''' and unmailable requests must leave no account behind. Every request uses the same e-mail
''' address, so Altas counts them and BorrarAltas removes them after each test.
''' </summary>
Public Class RegistroTests
    Inherits Prueba

    Private Shared Function Solicitar(nombre As String, usuario As String) As Registro
        Dim alta = Ventanas.Registro
        alta.Show()
        alta.Nombre.Text = nombre
        alta.Apellido1.Text = "Martín"
        alta.Apellido2.Text = "Soto"
        alta.correo.Text = "ana@correo.example"
        alta.Nusuario.Text = usuario
        alta.Clave.Text = "ana2026"
        alta.Button1.PerformClick()
        Return alta
    End Function

    Private Shared Function Altas() As Long
        Return Consulta("SELECT COUNT(*) FROM usuarios WHERE email = 'ana@correo.example'")
    End Function

    ''' <summary>The body of the last mail that the SMTP stand-in wrote to stubs/run/correo.txt.</summary>
    Private Shared Function UltimoCorreo() As String
        ' Climbs from the test binaries' folder to the first parent that holds stubs.
        Dim carpeta = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not IO.Directory.Exists(IO.Path.Combine(carpeta.FullName, "stubs"))
            carpeta = carpeta.Parent
        End While
        Dim texto = IO.File.ReadAllText(IO.Path.Combine(carpeta.FullName, "stubs", "run", "correo.txt"))
        ' The newest mail follows the last MESSAGE FOLLOWS. Its body starts at the first blank
        ' line, ends before the --- boundary and is UTF-8 text in Base64.
        Dim mensaje = texto.Substring(texto.LastIndexOf("MESSAGE FOLLOWS"))
        Dim cuerpo = mensaje.Substring(mensaje.IndexOf(vbLf & vbLf)).Split({"---"}, StringSplitOptions.None)(0)
        Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(cuerpo.Trim()))
    End Function

    <TearDown>
    Public Sub BorrarAltas()
        Consulta("DELETE FROM usuarios WHERE email = 'ana@correo.example'")
    End Sub

    <Test>
    Public Sub UnaSolicitudCompletaDaDeAltaAlUsuarioYAvisaAlAdministrador()
        Dim alta = Solicitar("Ana", "ana")

        Assert.That(alta.ErrorBox.Text, [Does].StartWith("Alta de usuario correcta."))
        ' The new account is stored with privilegio 0 and fin_validez equal to today, so the
        ' comparison reads 1.
        Assert.That(Consulta("SELECT CONCAT_WS(' ', Nombre, Apellido1, Apellido2, contraseña, privilegio, fin_validez = CURDATE()) FROM usuarios WHERE usuario = 'ana'"),
                    [Is].EqualTo("Ana Martín Soto ana2026 0 1"))
        Dim correo = UltimoCorreo()
        For Each dato In {"Nombre = Ana", "Apellidos = Martín Soto", "Usuario =ana", "Contraseña = ana2026", "Email = ana@correo.example"}
            Assert.That(correo, [Does].Contain(dato))
        Next
    End Sub

    <Test>
    Public Sub UnCampoVacioNoDaDeAlta()
        ' A name of one space counts as empty.
        Assert.That(Solicitar(" ", "ana").ErrorBox.Text, [Does].StartWith("Todos los campos deben estar rellenos."))
        Assert.That(Altas(), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub UnUsuarioQueYaExisteNoSeDaDeAlta()
        Assert.That(Solicitar("Ana", "lector").ErrorBox.Text, [Is].EqualTo("El usuario y/o email ya existen. Alta de usuario no correcta."))
        Assert.That(Altas(), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub SiElCorreoFallaSeDeshaceElAlta()
        ' Nothing listens on port 25 at this address.
        Dim servidor = Consulta("SELECT smtp_host FROM Catalogo WHERE idArchivo = 1")
        ' The saved host is restored in Finally even when an assert fails, so later tests still
        ' mail through it.
        Consulta("UPDATE Catalogo SET smtp_host = '127.0.0.2' WHERE idArchivo = 1")
        Try
            Assert.That(Solicitar("Ana", "ana").ErrorBox.Text, [Does].StartWith("No se ha podido enviar el correo al administrador."))
            Assert.That(Altas(), [Is].EqualTo(0))
        Finally
            Consulta("UPDATE Catalogo SET smtp_host = @p0 WHERE idArchivo = 1", servidor)
        End Try
    End Sub
End Class
