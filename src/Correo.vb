Option Explicit On
Option Strict On
Imports System.Net.Mail
Imports System.Security.Cryptography

''' <summary>
''' Sends mail with settings read back from the file written by Save_Correo, and holds the text
''' helpers used around it. These are file I/O, a position-dependent character substitution, hex
''' digests and string cleaning. Every file routine uses file number 1, so no two of them may run at
''' the same time.
''' </summary>
Public Class Correo
    ''' <summary>
    ''' Lookup alphabet: a character's index here is the starting point of the substitution in
    ''' EncriptarCaracter, and the target of the reverse step in DesEncriptarCaracter.
    ''' </summary>
    Private patron_busqueda As String = "ABCDEFGHIJKLMNÑOPQRSTVWXYZabcdefghijklmnñopqrstvwxyz1234567890! Ü\#"
    ''' <summary>
    ''' Substitution alphabet read at the shifted index. The round trip only holds if this string
    ''' and patron_busqueda have the same length.
    ''' </summary>
    Private Patron_encripta As String = "S4BjDkfEMF6GWOH7RIJKCALNÑ2PQTV1XYZia8bc0deg9hlmn3ñop5qrstvwzxy£Éçãø"

    Public Function Enviar_correo(para As String, asunto As String, ccuerpo As String, adjunto As String, Optional ByVal msgoculto As String = "") As Boolean
        Dim de As String, saliente As String, puerto As Integer, usuario_mail As String, clave_mail As String, usarssl As Short
        ' In Visual Basic an empty string also equals Nothing. So both a missing or unreadable
        ' file (Nothing) and an empty one ("") fall to the defaults below.
        Dim enconf = Open_Correo()

        If enconf = Nothing Then
            de = "miprograma@correo.example"
            saliente = "smtp.gmail.com"
            puerto = 587
            usuario_mail = ""
            clave_mail = ""
            usarssl = 0
        Else
            Dim aconf(8) As String
            ' Accepts either separator, and appends an extra "1" field. With a stored line of six
            ' fields such as "a|h|587|u|p|x", aconf(6) becomes "1" and SSL is turned on.
            aconf = Split(Replace(enconf, "¦", "|") & "|" & CStr(1), "|")
            de = aconf(0)
            saliente = aconf(1)
            ' CInt raises an error for a non-numeric port, and this line runs before the Try, so
            ' that error reaches the caller.
            puerto = CInt(aconf(2))
            usuario_mail = aconf(3)
            clave_mail = aconf(4)
            ' The stored sixth field is the fallback recipient, used only when the caller passes
            ' an empty para.
            If para = "" Then para = aconf(5)
            usarssl = CShort(Val(aconf(6)))
        End If

        ' MailMessage takes several recipients as one comma-separated string. So "a@x; b@y"
        ' becomes "a@x,b@y".
        para = Replace(para, " ", "")
        para = Replace(para, ";", ",")
        msgoculto = Replace(msgoculto, " ", "")
        msgoculto = Replace(msgoculto, ";", ",")

        ' Appends the lines of Servicios\1.php (via LoadMail) to the HTML body, joined without
        ' line breaks. A missing file adds nothing.
        ccuerpo += LoadMail(RutaMain.ToString & EmpFolder & "Servicios\", 1)

        ' Checked after the config fallback, so False here means neither the caller nor the stored
        ' settings gave a recipient.
        If para = "" Then Return False

        Try

            Using msg As New MailMessage(de, para, asunto, ccuerpo)
            msg.Bcc.Clear()
            msg.IsBodyHtml = True

            If Not String.IsNullOrEmpty(msgoculto) Then
                msg.Bcc.Add(msgoculto)
            End If

            Dim dataadjunto As Attachment
            ' Comparing with Nothing also treats "" as no attachment.
            If Not adjunto = Nothing Then
                dataadjunto = New Attachment(adjunto)
                msg.Attachments.Add(dataadjunto)
            End If

            Using smtp As New SmtpClient(saliente, puerto)
            ' Val returns 0 for non-numeric text, so any non-numeric or zero flag leaves SSL off,
            ' and any other number turns it on.
            smtp.EnableSsl = CBool(usarssl)
            smtp.Credentials = New System.Net.NetworkCredential(usuario_mail, clave_mail)
            smtp.Send(msg)
            End Using
            End Using

            Return True
        Catch ex As Exception
            ' Any failure while building or sending is shown to the user, logged, and reported as
            ' False rather than rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error Nro. " & Err.Number)
            Errores_locales(CStr(Err.Number), ex.Message, "Al enviar correo electronico")
            Return False

        End Try
    End Function

    Friend Function Save_Correo(what_save As String) As Boolean
        Try
            FileOpen(1, RutaMain.ToString & EmpFolder & "Data\smail1.dbf", OpenMode.Output)
            ' The leading "Ü" is a one-character prefix that Open_Correo drops with Mid(Read, 2).
            ' what_save must use the pipe layout parsed in Enviar_correo.
            PrintLine(1, "Ü" & what_save)
            FileClose(1)
            Return True
        Catch ex As Exception
            Errores_locales(CStr(Err.Number), ex.Message, "Guardando configuración de mail")
            FileClose(1)
            Return False
        End Try
    End Function
    Friend Function Open_Correo() As String
        Dim there As String = "", Read As String
        Try
            FileOpen(1, RutaMain.ToString & EmpFolder & "Data\smail1.dbf", OpenMode.Input)
            ' Only the last line of the file is kept. An empty file returns "".
            While Not EOF(1)
                Read = LineInput(1)
                there = Mid(Read, 2)
            End While
            FileClose(1)
            Return there
        Catch ex As Exception
            FileClose(1)
            Return Nothing
        End Try
    End Function

    Friend Function LoadMail(ByVal eruta As String, ByVal state As Integer) As String
        ' Builds the same path as Made_php_Conf, so LoadMail(x, 1) reads back what
        ' Made_php_Conf(x, 1, ...) wrote.
        Dim Concurso As String = eruta & CStr(state) & ".php"
        If Not My.Computer.FileSystem.FileExists(Concurso) Then
            Return ""
        End If

        Dim builder As New System.Text.StringBuilder()
        Dim GetLine As String
        builder.Length = 0
        Try
            FileOpen(1, Concurso, OpenMode.Input)
            Do While Not EOF(1)
                GetLine = LineInput(1)
                ' LineInput strips line endings and nothing is re-added, so a multi-line file
                ' comes back as one line.
                builder.Append(GetLine)
            Loop
            FileClose(1)
            Return builder.ToString
        Catch ex As Exception
            FileClose(1)
            Return ""
        End Try
    End Function

    Friend Function Made_php_Conf(ByVal eruta As String, state As Integer, ByVal efdata As String) As Boolean
        Try
            ' Output mode overwrites any existing file at this path.
            FileOpen(1, eruta & CStr(state) & ".php", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
            PrintLine(1, efdata)
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    Friend Function EncriptarCadena(cadena As String) As String
        Dim mensaje As String = ""
        For i As Integer = 0 To cadena.Length - 1
            ' The shift uses the total length plus the position. For "AB": 'A' has index 0, so it
            ' maps to (0+2+0) Mod length, position 2 of Patron_encripta. 'B' maps to (1+2+1) =
            ' position 4. The output has the same length as the input, which lets decryption reuse
            ' cadena.Length.
            mensaje += EncriptarCaracter(cadena.Substring(i, 1), cadena.Length, i)
        Next
        Return mensaje
    End Function

    Private Function EncriptarCaracter(caracter As String, variable As Integer, a_indice As Integer) As String
        Dim a As String = ""
        If Not (patron_busqueda.IndexOf(caracter) = -1) Then
            Dim variable_encriptar As Integer
            variable_encriptar = (patron_busqueda.IndexOf(caracter) + variable + a_indice) Mod (patron_busqueda.Length)
            Return Patron_encripta.Substring(variable_encriptar, 1)
        End If
        ' Characters absent from patron_busqueda pass through unchanged. They survive decryption
        ' only if they are also absent from Patron_encripta.
        Return caracter
    End Function

    Friend Function DesEncriptarCadena(cadena As String) As String
        If cadena = "" Then
            Return ""
        Else
            Dim mensaje As String = ""
            For i As Integer = 0 To cadena.Length - 1
                mensaje += DesEncriptarCaracter(cadena.Substring(i, 1), cadena.Length, i)
            Next
            Return mensaje
        End If
    End Function

    Private Function DesEncriptarCaracter(caracter As String, variable As Integer, a_indice As Integer) As String
        If Not (Patron_encripta.IndexOf(caracter) = -1) Then
            Dim variable_encriptar As Integer
            ' A zero or negative difference takes the Else branch. Visual Basic Mod keeps the sign
            ' of the dividend, so -3 Mod n is -3, and adding the length brings it back into range.
            If (Patron_encripta.IndexOf(caracter) - variable - a_indice > 0) Then
                variable_encriptar = (Patron_encripta.IndexOf(caracter) - variable - a_indice) Mod (Patron_encripta.Length)
            Else
                variable_encriptar = (patron_busqueda.Length + ((Patron_encripta.IndexOf(caracter) - variable - a_indice) Mod (Patron_encripta.Length)))
            End If
            ' Needed when the difference is a multiple of the length. Continuing the "AB" example,
            ' position 2 minus 2 minus 0 gives 0, then n + 0 = n, and n Mod n = 0 restores 'A'.
            variable_encriptar = variable_encriptar Mod (Patron_encripta.Length())
            Return patron_busqueda.Substring(variable_encriptar, 1)
        End If
        Return caracter
    End Function

    ''' <summary>
    ''' Returns the MD5 digest of the UTF-8 bytes as lowercase hex.
    ''' </summary>
    Friend Function GenerarMD5(sCadena As String) As String

        Dim sMD5 As String = ""

        ' Crear la instancia de la clase MD5CryptoServiceProvider  
        Dim MD5Provider As New MD5CryptoServiceProvider()

        ' Codificar la cadena de texto  en una secuencia de bytes  
        Dim bActual() As Byte = System.Text.Encoding.UTF8.GetBytes(sCadena)

        ' Calcular la codificación MD5  
        Dim bFinal() As Byte = MD5Provider.ComputeHash(bActual)

        ' Liberar los recursos utilizados  
        MD5Provider.Clear()

        ' Cada byte de la secuencia anterior lo codificaremos a una representación hexadecimal  
        For i As Integer = 0 To bFinal.Length - 1
            ' "x" drops the leading zero, so byte 10 gives "a" and PadLeft makes it "0a". This
            ' keeps the result at 32 characters.
            sMD5 &= bFinal(i).ToString("x").PadLeft(2, "0"c)
        Next

        ' Devolver la secuencia ya codificada en MD5  
        Return sMD5

    End Function

    Friend Function CodificarSHA512(input As String) As String
        Using sha512 As SHA512 = System.Security.Cryptography.SHA512.Create()
            ' Convertimos la cadena de entrada en un array de bytes
            Dim inputBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(input)

            ' Calculamos el hash
            Dim hashBytes As Byte() = sha512.ComputeHash(inputBytes)

            ' Convertimos el hash resultante en una cadena hexadecimal
            Dim result As New System.Text.StringBuilder()
            For Each b As Byte In hashBytes
                ' Two digits per byte give 128 hex characters for the 64-byte digest.
                result.Append(b.ToString("x2"))
            Next

            ' Retornamos el hash en formato hexadecimal
            Return result.ToString()
        End Using
    End Function

    Public Function ObtenerHashSHA256(textoPlano As String) As String
        Using sha256 As SHA256 = System.Security.Cryptography.SHA256.Create()
            ' Convertimos la cadena de entrada en un array de bytes
            Dim inputBytes As Byte() = System.Text.Encoding.UTF8.GetBytes(textoPlano)

            ' Calculamos el hash
            Dim hashBytes As Byte() = sha256.ComputeHash(inputBytes)

            ' Convertimos el hash resultante en una cadena hexadecimal
            Dim result As New System.Text.StringBuilder()
            For Each b As Byte In hashBytes
                ' Two digits per byte give 64 hex characters for the 32-byte digest.
                result.Append(b.ToString("x2"))
            Next

            ' Retornamos el hash en formato hexadecimal
            Return result.ToString()
        End Using
    End Function

    Friend Function CleanStringHtml(inputString As String) As String
        ' The = "" test is also true for Nothing, so a null input returns "".
        If inputString = "" Then Return ""
        Try
            ' Markup becomes entities, for example "<b>" becomes "&lt;b&gt;". If encoding fails,
            ' the text comes back unchanged.
            Return System.Web.HttpUtility.HtmlEncode(inputString)
        Catch ex As Exception
            Return inputString
        End Try
    End Function

    Friend Function CleanStringForUTF8(inputString As String) As String
        If inputString = "" Then Return ""
        Try
            ' Comprueba que la cadena se pueda codificar como UTF-8
            Dim utf8Encoding As New System.Text.UTF8Encoding(False, True) ' Lanza excepción ante caracteres inválidos
            ' A lone surrogate char, such as an unpaired high surrogate, makes this throw and
            ' sends control to the Catch.
            Dim utf8Bytes As Byte() = utf8Encoding.GetBytes(inputString)
            ' Decoding bytes just produced by the strict encoder gives back text equal to the
            ' input. In effect the method only checks the string.
            Return utf8Encoding.GetString(utf8Bytes)
        Catch ex As Exception
            ' Si la cadena no es UTF-8 válida, se devuelve sin cambios
            Console.WriteLine("Error al limpiar la cadena: " & ex.Message)
            Return inputString
        End Try
    End Function

End Class
