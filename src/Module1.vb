' Shared session state and MySQL helpers for a parish-archive image viewer. Dame_imagen decides,
' page by page, whether the caller gets the real JPEG URL or the protected-data placeholder, using
' the user's privilege, the document's age, pages listed in Hojas and ranges in idx_Alfabetico.
' Granted pages are logged through Registro_estadisticas, which in turn calls getIp. Dame_imagen
' indexes tbl1, tbl2 and carpeta and uses url_repositorio and pathjpg, so all of these must be
' filled first; define_repositorio sets url_repositorio and pathjpg. Every query gets its
' connection string from CadenaConexion.
Imports Cyotek.Windows.Forms
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Module Module1
    ''' <summary>
    ''' One document row. Dame_imagen reads only tipodoc, which is converted to an index into
    ''' carpeta, and NDoc, which is appended straight after that folder name.
    ''' </summary>
    Structure tblDoc
        Dim idarchivo As Long
        Dim idDoc As Long
        Dim tipodoc As String
        Dim NDoc As Long
        Dim fechaPrimera As DateTime
        Dim fechaultima As DateTime
        Dim idFich As Long
        Dim fecha As DateTime
        Dim idFich_indice As Long
    End Structure
    ''' <summary>
    ''' One scanned page. fichTiff is the file stem that gets ".jpg" appended when the image URL is
    ''' built.
    ''' </summary>
    Structure tblEscaneos
        Dim id As Long
        Dim idArchivo As Long
        Dim idDoc As Long
        Dim fichTiff As String
    End Structure

    ''' <summary>
    ''' Documents and pages addressed by the indice and seleccion arguments of Dame_imagen; index 0
    ''' is a valid slot.
    ''' </summary>
    Public tbl1() As tblDoc
    Public tbl2() As tblEscaneos
    ''' <summary>
    ''' Folder names indexed by a document's tipodoc value; each is joined to NDoc with no
    ''' separator.
    ''' </summary>
    Public carpeta() As String
    Public pathBase As String
    Public pathBD As String
    Public url_repositorio As String

    Public user_privilegio As Boolean
    Public user_impresion As Boolean
    Public user_descarga As Boolean
    ''' <summary>
    ''' Chooses the image subfolder in define_repositorio: True keeps "/web/", False switches to
    ''' "/jpg/".
    ''' </summary>
    Public Marca_Agua As Boolean = True
    Public pathjpg As String = "/web/"
    Public tipodoc As String = ""

    ''' <summary>
    ''' Written into every Estadisticas row by Registro_estadisticas.
    ''' </summary>
    Public id_usuario As Long = 0
    Public n_usuario As String = ""

    Public fecha_server As DateTime


    ''' <summary>
    ''' Returns the image URL for one page, or the placeholder URL when access is denied. Example:
    ''' with repository R, carpeta entry "Libros", NDoc 12, pathjpg "/web/" and stem "P0003", the
    ''' result is R/Libros12/web/P0003.jpg. Both tipodoc and NDoc come from tbl1(indice), while
    ''' archivo, doc and idfich drive the access queries.
    ''' </summary>
    Public Function Dame_imagen(archivo As Long, doc As Long, idfich As Long, indice As Long, seleccion As Long) As String

        Dim cm1 As MySqlCommand
        Dim da As New MySqlDataAdapter
        Dim da2 As New MySqlDataAdapter
        Dim da3 As New MySqlDataAdapter
        Dim cn1 As New MySqlConnection
        Dim dt As New DataTable
        Dim dt2 As New DataTable
        Dim dt3 As New DataTable
        Dim dt4 As New DataTable
        Dim st As String
        Dim Historia As Long


        ' The connection is never opened here; DataAdapter.Fill opens a closed connection itself
        ' and closes it afterwards.
        cn1.ConnectionString = CadenaConexion()
        cm1 = cn1.CreateCommand

        cm1.CommandText = "SELECT FondosDocumentales.id, FondosDocumentales.tipo, FondosDocumentales.subtipo, FondosDocumentales.Descrip, FondosDocumentales.historia, Documentos.idArchivo, Documentos.idDoc " &
                "FROM Documentos INNER JOIN FondosDocumentales ON Documentos.TipoDoc = FondosDocumentales.id " &
                "WHERE (((Documentos.idArchivo)=" & archivo & ") AND ((Documentos.idDoc)=" & doc & "))"

        da.SelectCommand = cm1
        da.Fill(dt4)

        ' Historia is the collection's age limit in years. If no document matches, Rows(0) raises
        ' an exception.
        Historia = dt4.Rows(0).Item("historia")

        'Comprobamos fecha de consulta del último documento 
        cm1.CommandText = "SELECT idArchivo, idDoc, TipoDoc, NDoc, FechaPrimeraInscripcion, FechaUltimaInscripcion, DATEDIFF(CURDATE(), FechaUltimaInscripcion)/365 AS dif FROM Documentos WHERE (((idArchivo)=" & archivo & ") AND ((iddoc)=" & doc & ")) ORDER BY NDoc"

        da.SelectCommand = cm1
        ' dif is the number of years since the last inscription, computed as days divided by 365;
        ' for example, 36,865 days gives 101.
        da.Fill(dt)

        ' This placeholder is what is returned when no rule below grants access.
        st = url_repositorio & "/DatosProtegidos.jpg"

        'Si es administrador no hay restricciones
        If user_privilegio Then
            st = url_repositorio & "/" & carpeta(tbl1(indice).tipodoc) & tbl1(indice).NDoc.ToString & pathjpg & tbl2(seleccion).fichTiff & ".jpg"

            ' A stem ending in "00000" is shown but gets no statistics row.
            If Right(tbl2(seleccion).fichTiff, 5) <> "00000" Then
                Registro_estadisticas(archivo, doc, idfich)
            End If

            ' Privileged users return here, before any of the age or page checks.
            Return st
        End If

        'Para el resto de usuarios se restringe según el tiempo de consulta 
        If dt.Rows(0)("Dif") > Historia Then
            'Si puede ver, mostramos foto
            st = url_repositorio & "/" & carpeta(tbl1(indice).tipodoc) & tbl1(indice).NDoc.ToString & pathjpg & tbl2(seleccion).fichTiff & ".jpg"

            If Right(tbl2(seleccion).fichTiff, 5) <> "00000" Then
                Registro_estadisticas(archivo, doc, idfich)
            End If
        Else

            'Buscamos si es alguna página de manipulación
            cm1.CommandText = "SELECT Hojas.idArchivo, Hojas.idDoc, Hojas.Id_fichTiff, (DATEDIFF(CURDATE(),Fecha))/365 AS dif, " & "Hojas.Fecha " & "FROM Hojas " & "WHERE (((Hojas.idArchivo)=" & archivo & ") AND ((Hojas.idDoc)=" & doc & ") AND (((DATEDIFF(CURDATE(),Fecha))/365)>" & Historia & ")) " & "ORDER BY DATEDIFF(CURDATE(),Fecha)/365"

            ' Lists the document's Hojas pages whose own date is older than Historia, ordered by
            ' increasing age, so row 0 is the most recent of them.
            da2.SelectCommand = cm1
            da2.Fill(dt2)

            'No dejamos, vemos si está entre las páginas de manipulación
            If dt2.Rows.Count > 0 Then

                ' Pages up to and including that page's id are shown. With Id_fichTiff 40, idfich
                ' 35 is shown, while idfich 41 falls through to the index check. No statistics row
                ' is written in this branch.
                If idfich <= dt2.Rows(0).Item("Id_fichTiff") Then
                    st = url_repositorio & "/" & carpeta(tbl1(indice).tipodoc) & tbl1(indice).NDoc.ToString & pathjpg & tbl2(seleccion).fichTiff & ".jpg"
                Else

                    'No muestro, vemos si estan entre las indicadas en el índice
                    cm1.CommandText = "SELECT idx_Alfabetico.Id, idx_Alfabetico.idArchivo, idx_Alfabetico.idDoc, idx_Alfabetico.id_fichTiff_inicio, " & "idx_Alfabetico.id_fichTiff_fin " & "FROM idx_Alfabetico " & "WHERE (((idx_Alfabetico.idArchivo)=" & archivo & ") AND ((idx_Alfabetico.idDoc)=" & doc & "))"
                    da3.SelectCommand = cm1
                    da3.Fill(dt3)

                    ' Only the first idx_Alfabetico row is checked, and both ends of its range are
                    ' inclusive.
                    If dt3.Rows.Count > 0 AndAlso (idfich >= dt3.Rows(0).Item("id_fichTiff_inicio") And idfich <= dt3.Rows(0).Item("id_fichTiff_fin")) Then
                        st = url_repositorio & "/" & carpeta(tbl1(indice).tipodoc) & tbl1(indice).NDoc.ToString & pathjpg & tbl2(seleccion).fichTiff & ".jpg"
                        Registro_estadisticas(archivo, doc, idfich)
                    Else
                        st = url_repositorio & "/DatosProtegidos.jpg"
                    End If
                    da3.Dispose()

                End If

            Else
                'No dejamos, vemos si estan entre las de indice
                cm1.CommandText = "SELECT idx_Alfabetico.Id, idx_Alfabetico.idArchivo, idx_Alfabetico.idDoc, idx_Alfabetico.id_fichTiff_inicio, " & "idx_Alfabetico.id_fichTiff_fin " & "FROM idx_Alfabetico " & "WHERE (((idx_Alfabetico.idArchivo)=" & archivo & ") AND ((idx_Alfabetico.idDoc)=" & doc & "))"
                da3.SelectCommand = cm1
                da3.Fill(dt3)
                ' There is no Else here, so a page outside the index range keeps the placeholder
                ' set before the checks.
                If dt3.Rows.Count > 0 AndAlso (idfich >= dt3.Rows(0).Item("id_fichTiff_inicio") And idfich <= dt3.Rows(0).Item("id_fichTiff_fin")) Then
                    st = url_repositorio & "/" & carpeta(tbl1(indice).tipodoc) & tbl1(indice).NDoc.ToString & pathjpg & tbl2(seleccion).fichTiff & ".jpg"
                    Registro_estadisticas(archivo, doc, idfich)
                End If
                da3.Dispose()

            End If
            da2.Dispose()
        End If
        da.Dispose()
        Return st

    End Function

    ''' <summary>
    ''' Left-pads a value with zeros to tamaño characters after trimming it. " 42" with size 5
    ''' becomes "00042"; an empty value becomes "0" padded the same way; a value longer than tamaño
    ''' is returned unchanged.
    ''' </summary>
    Public Function campo_numerico(n As Object, tamaño As Integer) As String
        Dim st As String
        Dim I As Integer

        If Len(n) = 0 Then
            st = "0"
        Else
            st = Trim(n)
        End If

        For I = 1 To tamaño - Len(st)
            st = "0" & st
        Next
        Return st
    End Function
    ''' <summary>
    ''' The server comes from application settings, while the database name and account are fixed
    ''' here.
    ''' </summary>
    Public Function CadenaConexion() As String
        Dim builder As New MySql.Data.MySqlClient.MySqlConnectionStringBuilder

        builder.Server = My.Settings.servidor_bd
        builder.Database = "archivoparroquia"
        builder.UserID = "usuario_app"
        builder.Password = "YOUR_DB_PASSWORD"
        Return builder.ConnectionString
    End Function
    ''' <summary>
    ''' Takes the repository URL from the Catalogo row with idArchivo 1 and sets pathjpg from
    ''' Marca_Agua. If there is no such row, it scans every drive root for digit.txt and uses its
    ''' first line as a folder that must contain BdD\ArchivoParroquia.accdb. It returns False when
    ''' neither source succeeds.
    ''' </summary>
    Public Function define_repositorio() As Boolean

        Dim cn1 As New MySql.Data.MySqlClient.MySqlConnection()
        Dim cm1 As MySql.Data.MySqlClient.MySqlCommand
        Dim dt As New DataTable
        Dim da As New MySql.Data.MySqlClient.MySqlDataAdapter
        Dim drives() As DriveInfo = DriveInfo.GetDrives()
        Dim b As DriveInfo
        Dim p As Boolean
        Dim txt As StreamReader
        Dim linea As String

        p = False

        cn1.ConnectionString = CadenaConexion()
        cm1 = cn1.CreateCommand

        cm1.CommandText = "SELECT * FROM Catalogo WHERE (idArchivo = 1)"

        da.SelectCommand = cm1
        da.Fill(dt)

        If dt.Rows.Count > 0 Then
            ' Only the first matching row is used.
            url_repositorio = dt.Rows(0).Item("repositorio")
            p = True

            define_repositorio = True

            If Marca_Agua Then
                pathjpg = "/web/"
            Else
                pathjpg = "/jpg/"
            End If
        Else
            define_repositorio = False
        End If

        dt.Dispose()
        da.Dispose()

        If Not p Then
            For Each b In drives
                If File.Exists(b.Name & "digit.txt") Then
                    txt = New StreamReader(b.Name & "digit.txt")
                    Do
                        linea = txt.ReadLine()
                        If linea IsNot Nothing Then
                            pathBase = b.Name & linea
                            pathBD = pathBase & "\BdD\ArchivoParroquia.accdb"
                            If Directory.Exists(pathBase) And File.Exists(pathBD) Then
                                p = True
                                define_repositorio = True
                                ' The reader is closed here because Exit For skips the Close after
                                ' the loop.
                                txt.Close()
                                Exit For
                            End If
                            ' Exit Do means only the first non-empty line of digit.txt is ever
                            ' tried.
                            Exit Do
                        End If
                    Loop While linea IsNot Nothing
                    txt.Close()
                End If
            Next

        End If

    End Function
    ''' <summary>
    ''' Fits the least-squares line y = a + bx and evaluates it at valor, returning the absolute
    ''' value of the result rounded by CLng. Example: x={1,2,3}, y={2,4,6} gives a denominator of
    ''' 3·14−36=6, a=(168−168)/6=0 and b=(84−72)/6=2, so valor 4 returns 8. y needs at least as many
    ''' elements as x, and identical x values make the denominator zero.
    ''' </summary>
    Public Function regresion_lineal(x() As Long, y() As Long, valor As Long) As Long
        'Ecuacion de la recta y = a + bx
        'Calculo de la ordenada al origen
        'a = ((Σy)(Σx²) - (Σx)(Σxy)) / (n(Σx²)-(Σx)²)

        'Calculo de la pendiente
        'b = (n(Σxy) - (Σx)(Σy)) / (n(Σx²)-(Σx)²)

        Dim i, t, sx, sy, sxy, sxx As Long
        Dim a, b, mx, my, coef_r, sxx2, syy2, num, den As Double

        ' t is the number of points, taken from x.
        t = UBound(x, 1) + 1

        sx = 0

        For i = 0 To UBound(x, 1)
            sx = sx + x(i)
        Next

        sy = 0

        For i = 0 To UBound(y, 1)
            sy = sy + y(i)
        Next

        sxx = 0

        For i = 0 To UBound(x, 1)
            sxx = sxx + (x(i) * x(i))
        Next

        sxy = 0

        For i = 0 To UBound(x, 1)
            sxy = sxy + (x(i) * y(i))
        Next

        a = ((sy * sxx) - (sx * sxy)) / ((t * sxx) - (sx * sx))
        b = ((t * sxy) - (sx * sy)) / ((t * sxx) - (sx * sx))

        mx = sx / t
        my = sy / t

        num = 0
        den = 0

        For i = 0 To UBound(x, 1)
            num = num + ((x(i) - mx) * (y(i) - my))
        Next

        For i = 0 To UBound(x, 1)
            sxx2 = sxx2 + ((x(i) - mx) ^ 2)
            syy2 = syy2 + ((y(i) - my) ^ 2)
        Next

        den = (sxx2 ^ 0.5) * (syy2 ^ 0.5)
        coef_r = num / den

        Return Math.Abs(CLng(a + b * valor))

    End Function
    ''' <summary>
    ''' Inserts one access row stamped with the server's CURTIME(). It opens and closes its own
    ''' connection and fetches the client IP over HTTP on each call.
    ''' </summary>
    Public Sub Registro_estadisticas(archivo As Long, libro As Long, idfichero As Long)

        Dim ip, cs As String
        Dim cn As MySqlConnection

        ip = getIp()
        cs = CadenaConexion()
        cn = New MySqlConnection(cs)

        ' The connection was just created, so it is always closed and Open always runs.
        If cn.State = ConnectionState.Closed Then
            cn.Open()
        End If

        ' The numeric values are concatenated into the SQL, while the IP is passed as the @ip
        ' parameter.
        Dim myComm As New MySqlCommand("INSERT INTO Estadisticas ( idArchivo, idDoc, id_fichTiff, id_usuario, time_stamp, Ip) " & "SELECT " & archivo.ToString & " AS arch, " _
                                       & libro.ToString & " AS doc, " & idfichero.ToString & " AS fichero, " & id_usuario.ToString & " AS usu, CURTIME() AS tiempo, @ip AS IP", cn)
        myComm.Parameters.AddWithValue("@ip", ip)
        myComm.ExecuteNonQuery()
        myComm.Dispose()
        cn.Close()

    End Sub
    Public Function getIp() As String
        Dim req As HttpWebRequest = HttpWebRequest.Create(My.Settings.url_ip)
        Dim resp As HttpWebResponse
        Dim str As Stream
        Dim read As StreamReader
        Dim dataIP As String

        Try


            resp = req.GetResponse
            str = resp.GetResponseStream
            read = New StreamReader(str)
            dataIP = read.ReadLine
            resp.Close()

            If Len(dataIP) = 0 Then
                Return "0.0.0.0"
            Else
                Return dataIP
            End If

        Catch
            Return "0.0.0.0"
        End Try

    End Function
    ''' <summary>
    ''' Sends a plain-text mail through the SMTP host and account stored in the Catalogo row with
    ''' idArchivo 1, on port 25 without SSL. It returns an empty string on success and a user-facing
    ''' Spanish message if sending fails. Errors in the query or in the address constructors are not
    ''' caught and reach the caller.
    ''' </summary>
    Public Function enviar_mail(i_de As String, i_para As String, asunto As String, mensaje As String) As String

        Dim st As String
        Dim cn1 As New MySqlConnection
        Dim cm1 As MySqlCommand
        Dim dt As New DataTable
        Dim da As New MySqlDataAdapter

        Dim correo As New System.Net.Mail.MailMessage(New System.Net.Mail.MailAddress(i_de), New System.Net.Mail.MailAddress(i_para))

        With correo
            .Subject = asunto
            .IsBodyHtml = False
            .Body = mensaje
            .From = New System.Net.Mail.MailAddress(i_de)
        End With

        Dim smtp As New System.Net.Mail.SmtpClient

        cn1.ConnectionString = CadenaConexion()
        cm1 = cn1.CreateCommand

        cm1.CommandText = "SELECT * " &
                "FROM Catalogo WHERE (idArchivo = 1)"
        da.SelectCommand = cm1
        da.Fill(dt)
        ' Rows(0) raises an exception if the Catalogo row is missing.
        smtp.Host = dt.Rows(0).Item("smtp_host")
        smtp.Port = 25
        smtp.EnableSsl = False
        smtp.UseDefaultCredentials = False
        smtp.Credentials = New Net.NetworkCredential(dt.Rows(0).Item("smtp_user").ToString(), dt.Rows(0).Item("smtp_passw").ToString)

        Try
            smtp.Send(correo)
            st = ""
        Catch ex As Exception
            st = "No se ha podido enviar el correo al administrador. Inténtalo de nuevo en unas horas o envíe un correo a webmaster@archivo.example describiendo el problema."
        End Try

        Return st

    End Function
End Module
