Imports MySql.Data.MySqlClient

''' <summary>
''' Windows form that registers a new user in the MySQL "usuarios" table and sends a notification
''' e-mail, removing the new row again if the e-mail cannot be sent.
''' </summary>
Public Class Registro
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim sqlAdapter As New MySqlDataAdapter
        Dim objConnection As New MySqlConnection()
        Dim dtSource As New DataTable
        Dim dtSource1 As New DataTable
        Dim objCmdSelect As MySqlCommand
        Dim strConexion As String

        'Comprobación de campos obligatorios
        ErrorBox.Text = ""
        ' Or does not short-circuit, so every test runs. Trim makes an all-spaces field count as
        ' empty. The only e-mail check is that the raw text contains "@", so "a@" passes.
        If Len(Trim(Nombre.Text)) = 0 Or Len(Trim(Apellido1.Text)) = 0 Or Len(Trim(Apellido2.Text)) = 0 Or Len(Trim(correo.Text)) = 0 Or InStr(correo.Text, "@") = 0 Or Len(Trim(Nusuario.Text)) = 0 Or Len(Trim(Clave.Text)) = 0 Then
            ErrorBox.Enabled = True
            ErrorBox.Text = "Todos los campos deben estar rellenos. Aseguráte que la dirección de correo electrónico es válida."
            Return
        End If

        'Consulta a la base de datos para la comprobación de un nomrbe de usuario y/o correo existente
        objConnection.ConnectionString = CadenaConexion()
        ' The connection is never opened here; the adapter's Fill opens a closed connection itself
        ' and closes it afterwards.
        objCmdSelect = objConnection.CreateCommand


        ' A row matching either the user name or the e-mail is enough to block the registration.
        objCmdSelect.CommandText = "SELECT * FROM usuarios WHERE (((usuarios.usuario)=@usuario)) OR (((usuarios.email)=@email))"
        objCmdSelect.Parameters.AddWithValue("@usuario", Trim(Nusuario.Text))
        objCmdSelect.Parameters.AddWithValue("@email", Trim(correo.Text))
        sqlAdapter.SelectCommand = objCmdSelect
        sqlAdapter.Fill(dtSource)

        ErrorBox.Enabled = True
        If dtSource.Rows.Count > 0 Then
            ErrorBox.Text = "El usuario y/o email ya existen. Alta de usuario no correcta."
        Else
            strConexion = CadenaConexion()

            Dim sqlConnection As MySqlConnection = New MySqlConnection(strConexion)
            If sqlConnection.State = ConnectionState.Closed Then
                sqlConnection.Open()
            End If

            Dim sqlCmd As MySqlCommand
            ' INSERT ... SELECT fills the remaining columns with constants: privilegio and
            ' impresion 0, fin_validez today's date, and id_Archivo 1.
            sqlCmd = New MySqlCommand("INSERT INTO Usuarios ( Apellido1, Apellido2, Nombre, usuario, contraseña, email, privilegio, impresion, fin_validez, id_Archivo ) SELECT @ap1 AS ap1, @ap2 AS ap2, @nom AS nom, @usu AS usu, @clave AS clave, @corr AS corr, 0 as priv, 0 as imp, CURDATE() as fecha, 1 as ida", sqlConnection)
            sqlCmd.Parameters.AddWithValue("@ap1", Trim(Apellido1.Text))
            sqlCmd.Parameters.AddWithValue("@ap2", Trim(Apellido2.Text))
            sqlCmd.Parameters.AddWithValue("@nom", Trim(Nombre.Text))
            sqlCmd.Parameters.AddWithValue("@usu", Trim(Nusuario.Text))
            sqlCmd.Parameters.AddWithValue("@clave", Trim(Clave.Text))
            sqlCmd.Parameters.AddWithValue("@corr", Trim(correo.Text))
            ' The insert commits at once with no transaction, which is why a failed e-mail later
            ' needs a separate DELETE.
            sqlCmd.ExecuteNonQuery()
            sqlCmd.Dispose()
            sqlConnection.Close()

            ' This success text stays only if the e-mail succeeds; otherwise it is replaced with
            ' the error text.
            ErrorBox.Text = "Alta de usuario correcta. En las próximas horas recibirás en el correo electrónico asociado a tu usuario la activación de tu cuenta."

            'Envio de notificación del alta

            sqlAdapter = New MySqlDataAdapter
            dtSource = New DataTable

            ' This reuses the command with its @usuario and @email parameters still attached,
            ' reading back the stored row so the message can include its database-generated id.
            objCmdSelect.CommandText = "SELECT * FROM usuarios WHERE (((usuarios.usuario)=@usuario)) OR (((usuarios.email)=@email))"
            sqlAdapter.SelectCommand = objCmdSelect
            sqlAdapter.Fill(dtSource)

            ' The adapter still references this same command object, so the next Fill runs the new
            ' text. The leftover parameters go unused. idArchivo 1 matches the id_Archivo given to
            ' the new user.
            objCmdSelect.CommandText = "SELECT * FROM Catalogo WHERE (idArchivo = 1)"
            sqlAdapter.Fill(dtSource1)

            ' An empty return from enviar_mail means success. Only the first row of each table is
            ' used, and an empty Catalogo result would throw here.
            Dim errorCorreo As String = enviar_mail(dtSource1.Rows(0).Item("correo_de"), dtSource1.Rows(0).Item("correo_a"), "Alta de Usuario Gestor Documental", "id Usuario = " + dtSource.Rows(0).Item("id").ToString + vbCrLf + "Nombre = " + dtSource.Rows(0).Item("Nombre") + vbCrLf + "Apellidos = " + dtSource.Rows(0).Item("Apellido1") + " " + dtSource.Rows(0).Item("Apellido2") + vbCrLf + "Usuario =" + dtSource.Rows(0).Item("usuario") + vbCrLf + "Contraseña = " + dtSource.Rows(0).Item("contraseña") + vbCrLf + "Email = " + dtSource.Rows(0).Item("email"))

            'Deshacemos la inserción en la base de datos si hubiera habido error en el envío del correo
            If Not errorCorreo = "" Then
                ErrorBox.Text = errorCorreo
                ' The connection was closed after the insert, so it must be reopened before the
                ' delete.
                If sqlConnection.State = ConnectionState.Closed Then
                    sqlConnection.Open()
                End If
                ' The same user-or-e-mail criteria as the duplicate check remove the row inserted
                ' above.
                sqlCmd = New MySqlCommand("DELETE FROM Usuarios WHERE (usuario=@usuario OR email=@email)", sqlConnection)
                sqlCmd.Parameters.AddWithValue("@usuario", Trim(Nusuario.Text))
                sqlCmd.Parameters.AddWithValue("@email", Trim(correo.Text))
                sqlCmd.ExecuteNonQuery()
                sqlCmd.Dispose()

                sqlConnection.Close()

            End If

        End If

    End Sub
End Class
