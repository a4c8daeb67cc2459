Imports MySql.Data.MySqlClient
Public Class Usuarios

    ''' <summary>
    ''' Logs the user in. It stamps the database server's current date and time into fechaactual,
    ''' reads that time back into fecha_server, then looks up the typed user and password and loads
    ''' the user's settings into shared variables before opening Form1.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Inicializamos las variables para las consultas //////////////////////////////////
        Dim comando As MySqlCommand
        Dim adaptador As New MySqlDataAdapter
        Dim conectar As New MySqlConnection
        Dim registroUsuario As New DataTable
        Dim fechahora As New DataTable
        Dim fechaserver As Date
        ' Actualizamos la fecha y hora del servidor
        Dim conexion As String = CadenaConexion()            ' Obtenemos la cadena de conexión desde el Module1
        Dim cnn As New MySqlConnection(conexion)        ' Creamos una instancia usando la cadena
        Try
            If cnn.State = ConnectionState.Closed Then  ' Abrimos la coneion con el servidor
                cnn.Open()
            End If
        Catch
            ' Without a server connection nothing else can work, so the whole application closes
            ' instead of only the login.
            MsgBox("No hay conexión con el Servidor. Aplicación detenida.", MsgBoxStyle.Critical)
            Application.Exit()
            Exit Sub
        End Try

        ' CURTIME and CURDATE run on the database server, so the later validity checks use the
        ' server's clock and not the local machine's.
        Dim cmd As New MySqlCommand("UPDATE fechaactual SET hora=CURTIME(), fecha=CURDATE()", cnn)
        cmd.ExecuteNonQuery()
        cmd.Dispose()
        cnn.Close()

        ' Obtenemos la fecha y hora del servidory la permanecemos en la variable fecha_server del Module1 //////////////////////////
        conectar.ConnectionString = CadenaConexion()
        comando = conectar.CreateCommand
        comando.CommandText = "SELECT * FROM fechaactual"
        adaptador.SelectCommand = comando
        adaptador.Fill(fechahora)
        ' Rows(0) needs fechaactual to hold at least one row, or this line throws.
        fechaserver = fechahora.Rows(0)("fecha")
        ' The shared timestamp is the short date, a space, then the hora text.
        fecha_server = fechaserver.ToShortDateString & " " & fechahora.Rows(0)("hora").ToString

        ' Comprobamos el usuario y contraseña //////////////////////////////////////////////////////////////
        adaptador = New MySqlDataAdapter
        ' The same command object is reused, so it keeps its connection string. The adapter's Fill
        ' opens and closes that connection itself.
        comando.CommandText = "SELECT * FROM usuarios WHERE (usuario = @usuario AND contraseña = @clave)"
        comando.Parameters.AddWithValue("@usuario", Nusuario.Text)
        comando.Parameters.AddWithValue("@clave", Clave.Text)
        adaptador.SelectCommand = comando
        adaptador.Fill(registroUsuario)
        ' Only an exact user and password pair returns rows, and the first row is the one used.
        If registroUsuario.Rows.Count > 0 Then
            id_usuario = registroUsuario.Rows(0)("id")                 'Cargamos las variables con la información del usuario
            n_usuario = Nusuario.Text
            user_privilegio = registroUsuario.Rows(0)("privilegio")
            user_impresion = registroUsuario.Rows(0)("impresion")
            Marca_Agua = registroUsuario.Rows(0)("MarcaAgua")
            ' Downloads are allowed only when Descarga is set and the server time has not passed
            ' final_descarga. A time equal to final_descarga still counts as allowed.
            If registroUsuario.Rows(0)("Descarga") = True Then                     'Comprobamos validez del usuario
                If fecha_server > CDate(registroUsuario.Rows(0)("final_descarga")) Then
                    user_descarga = False
                Else
                    user_descarga = True
                End If
            Else
                user_descarga = False
            End If
            ' A null fin_validez means the account never expires. Otherwise the server time must
            ' be strictly earlier, so a time equal to fin_validez counts as expired.
            If IsDBNull(registroUsuario.Rows(0)("fin_validez")) = True Then
                Form1.Show()
            Else
                If fecha_server < CDate(registroUsuario.Rows(0)("fin_validez")) Then
                    Form1.Show()
                Else
                    MsgBox("Error de Usuario: Expirado", MsgBoxStyle.Critical)
                End If
            End If

        Else
            MsgBox("Error de Usuario", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub Nusuario_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Nusuario.KeyPress
        ' Pressing Enter in the user box moves focus to the password box.
        If e.KeyChar = ControlChars.Cr Then
            Clave.Focus()
        End If
    End Sub

    Private Sub Clave_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Clave.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            Button2.Focus()
            ' Pressing Enter in the password box submits the login by calling the button handler
            ' directly.
            Button2_Click(sender, e)
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Registro.Show()
    End Sub
End Class
