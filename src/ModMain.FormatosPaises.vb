' Shared helpers for the main module: loading images from disk, a payment lock driven by an
' encrypted file, cleaning text, normalizing dates and decimal separators, looking up a client's
' debt, exporting a grid to a delimited file and routing receipt printing.
' PrepararFormatosdePaises fills the module-level country StringBuilders and the eDec flag, and
' Reemplazardecimales and Cambiadecimales read eDec, so it has to run before them. Several
' routines open VB file number 1 with FileOpen and close it themselves, so their calls must not
' overlap on that handle. CheckDeudaCliente uses the module-level connection, command, adapter and
' table that other queries also use.
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Web

Partial Module ModMain

#Region "Variables Desarrollo"
#End Region

#Region "Constantes"
#End Region

    ''' <summary>
    ''' Builds the path by plain concatenation, so rutaca must end in a separator and eformat must
    ''' include the dot, e.g. "C:\img\" + "A01" + ".jpg". The file is copied into a MemoryStream so
    ''' the file can be closed while the image keeps a live stream behind it. A missing file or any
    ''' error returns Nothing.
    ''' </summary>
    Public Function Returnimage(ByVal icode As String, ByVal rutaca As String, ByVal eformat As String) As System.Drawing.Image
        Try
            If My.Computer.FileSystem.FileExists(rutaca + icode + eformat) Then
                Dim myimage As System.Drawing.Image
                Dim fs As FileStream
                fs = New FileStream(rutaca + icode + eformat, FileMode.Open, FileAccess.Read)
                Try
                    Dim ms As New MemoryStream()
                    fs.CopyTo(ms)
                    ' CopyTo leaves the position at the end, and FromStream would find no data
                    ' without this rewind.
                    ms.Position = 0
                    myimage = System.Drawing.Image.FromStream(ms)
                Finally
                    fs.Close()
                    fs.Dispose()
                End Try

                Return myimage
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads fxm2124.cts in the company folder and splits its tab-separated fields: 0 is a date, 1
    ''' the unlock key, 2 the contact text shown to the user. A date after today leaves everything
    ''' unchanged. Otherwise four menus are hidden and a key is requested. A correct key restores
    ''' the menus and deletes the file so the lock does not repeat. A wrong key closes the fiscal
    ''' printer ports named by ImpFact. Any exception closes file 1 and returns.
    ''' </summary>
    Friend Sub Cobremos()
        Dim Archi As String = RutaMain.ToString + EmpFolder + "Ventas\fxm2124.cts" 'consulta de informacion
        If My.Computer.FileSystem.FileExists(Archi) Then
            Try
                FileOpen(1, Archi, OpenMode.Input, OpenAccess.Default)
                Dim Case1 As New Correo
                Dim Buscar As String = ""
                While Not EOF(1)
                    ' Each pass overwrites Buscar, so only the last line's decrypted text is used.
                    Buscar = Case1.DesEncriptarCadena(LineInput(1))
                End While
                Dim Sp As String() = New String(4) {}
                ' A line with fewer than three tab fields makes Sp(1) or Sp(2) throw, and the
                ' Catch below ends the routine.
                Sp = Split(Buscar, vbTab)
                FileClose(1)
                ' The lock applies when the stored date is today or earlier.
                If CDate(eformatTime(Sp(0))) > Today.Date Then Exit Sub
                Main.mnuventas.Visible = False
                Main.mnucaja.Visible = False
                Main.mnubuscarT.Visible = False
                Main.mnureportes.Visible = False
                MsgBox("¡Su programa ha sido bloqueado por falta de pago!" + vbCrLf + "Comuniquese con: " + vbCrLf + Sp(2), MsgBoxStyle.SystemModal + MsgBoxStyle.Question + MsgBoxStyle.Critical, "Licencia Bloqueda por pago")
                Dim InGresoD As String
                InGresoD = InputBox("¡Introduzca su clave de desbloqueo!", "Programa Bloqueado por falta de pago")
                ' The comparison ignores case. Pressing Cancel on the InputBox yields an empty
                ' string, which is compared like any other entry.
                If InGresoD.ToUpper = Sp(1).ToUpper Then
                    Main.mnuventas.Visible = True
                    Main.mnucaja.Visible = True
                    Main.mnubuscarT.Visible = True
                    Main.mnureportes.Visible = True
                    MsgBox("¡Programa desbloqueado satisfactoriamente!", MsgBoxStyle.SystemModal + MsgBoxStyle.Information, "Programa Desbloqueado")
                    My.Computer.FileSystem.DeleteFile(Archi)
                Else
                    MsgBox("¡Comuniquese con " + Sp(2) + "!", MsgBoxStyle.SystemModal + MsgBoxStyle.Question + MsgBoxStyle.Critical, "Bloqueado por falta de pago")
                    Dim VerrPFAC As New Fiscales ' modulos de impresoras fiscales
                    VerrPFAC.Set_CerrarPuertos(ImpFact.ToString)
                End If
            Catch ex As Exception
                FileClose(1)
                Exit Sub
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Appends "Sin Procesar", a tab and eLineup to Update\&lt;sss1&gt;.sls under RutaMain. Append
    ''' mode creates the file if it is absent. On failure the error is reported through
    ''' Errores_locales and False is returned.
    ''' </summary>
    Friend Function Save_RETENCIÓN_line(ByVal sss1 As String, ByVal eLineup As String) As Boolean
        Try
            FileOpen(1, RutaMain.ToString + "Update\" + sss1 + ".sls", OpenMode.Append, OpenAccess.Default)
            PrintLine(1, "Sin Procesar" + vbTab + eLineup)
            FileClose(1)
            Return True
        Catch ex As Exception
            Errores_locales(Err.Number, ex.Message, "Guardando Relación")
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Replacements run one after another and are case-sensitive. Accented vowels and Ñ become
    ''' plain ASCII, ª and º become dots, and quotes, tabs, punctuation and path characters are
    ''' removed, e.g. "¿Niño?" gives "Nino".
    ''' </summary>
    Friend Function ReemP(ByVal CaracterStr As String) As String
        Dim MicharS As String = CaracterStr

        MicharS = Replace(MicharS, "Ñ", "N")
        MicharS = Replace(MicharS, "Û", "U")
        MicharS = Replace(MicharS, "Á", "A")
        MicharS = Replace(MicharS, "É", "E")
        MicharS = Replace(MicharS, "Í", "I")
        MicharS = Replace(MicharS, "Ó", "O")
        MicharS = Replace(MicharS, "Ú", "U")
        MicharS = Replace(MicharS, "ñ", "n")
        MicharS = Replace(MicharS, "ú", "u")
        MicharS = Replace(MicharS, "á", "a")
        MicharS = Replace(MicharS, "é", "e")
        MicharS = Replace(MicharS, "í", "i")
        MicharS = Replace(MicharS, "ó", "o")
        MicharS = Replace(MicharS, "ú", "u")
        MicharS = Replace(MicharS, "´", "")
        MicharS = Replace(MicharS, vbTab, "")
        MicharS = Replace(MicharS, "ª", ".")
        MicharS = Replace(MicharS, "º", ".")
        MicharS = Replace(MicharS, "¬", "")
        MicharS = Replace(MicharS, "'", "")
        MicharS = Replace(MicharS, Chr(34), "")
        MicharS = Replace(MicharS, "*", "")
        MicharS = Replace(MicharS, "¡", "")
        MicharS = Replace(MicharS, "!", "")
        MicharS = Replace(MicharS, "¿", "")
        MicharS = Replace(MicharS, "?", "")
        MicharS = Replace(MicharS, "°", "")
        MicharS = Replace(MicharS, "\", "")
        MicharS = Replace(MicharS, ":", "")
        MicharS = Replace(MicharS, "|", "")
        MicharS = Replace(MicharS, "<", "")
        MicharS = Replace(MicharS, ">", "")
        ' This runs after asterisks were stripped, so any asterisk in the result comes from this
        ' step. Only uppercase text matches: "SUBTOTAL" becomes "SUBT*TAL", while "Subtotal" is
        ' unchanged.
        MicharS = Replace(MicharS, "TOTAL", "T*TAL")
        ReemP = MicharS
    End Function

    ''' <summary>
    ''' Parses chip with the current culture. If parsing or the CDbl slicing throws, the Catch swaps
    ''' the first two fields. For example, "25/13/2020" fails under a day-first culture and returns
    ''' "13/25/2020". This assumes two-digit fields with separators at positions 3 and 6.
    ''' </summary>
    Friend Function eformatTime(ByVal chip As String) As String
        Try
            Dim dataformat = CDate(chip)
            ' A single-digit day or month sends the parsed date back through an implicit
            ' conversion, so chip becomes the culture's short date string.
            If CStr(dataformat.Day).Length = 1 Or CStr(dataformat.Month).Length = 1 Then chip = CDate(chip)
            ' Both branches return chip. If the first two characters are not numeric, CDbl throws
            ' and control goes to the swapping Catch.
            If CDbl(Microsoft.VisualBasic.Left(chip, 2)) = dataformat.Month And CDbl(Microsoft.VisualBasic.Mid(chip, 4, 2)) = dataformat.Day Then
                Return chip
            Else
                dataformat = CDate("30/12/2011")
                Return chip
            End If
        Catch ex As Exception
            Return Microsoft.VisualBasic.Mid(chip, 4, 2) + "/" + Microsoft.VisualBasic.Left(chip, 2) + "/" + Microsoft.VisualBasic.Mid(chip, 7, 4)

        End Try
    End Function


    ''' <summary>
    ''' Fills the module-level country strings from the record for CodigoCountryMain. It then checks
    ''' the operating system's regional settings for padded dates, three numeric date fields and,
    ''' when the record asks for it, a comma decimal separator. Any failure shows instructions and
    ''' ends the process with End, and eDec is set only when all checks pass.
    ''' </summary>
    Friend Sub PrepararFormatosdePaises()
        ' Clearing first keeps a repeated call from doubling the appended text.
        MoneSimb.Length = 0
        IDpais.Length = 0
        IVApais.Length = 0
        DocSTR.Length = 0
        ClienteSTR.Length = 0
        PalabraBase.Length = 0
        NombrePais.Length = 0

        Dim GetdataInf As New Prod_listados
        Dim Dj As DataCountryIntegred = GetdataInf.Dev_Data_Integrated_Countries(CodigoCountryMain)
        MyCodeCountry = CShort(Val(Dj.codigoNumPaisSTR))
        MoneSimb.Append(Dj.monedaSimboloCortoPaisSTR)
        IDpais.Append(Dj.nombreIdentificaPaisRifNitSTR)
        IVApais.Append(Dj.nombreIMpuestoSTR)
        DocSTR.Append(Dj.tituloInviceDocSTR)
        ClienteSTR.Append(Dj.nombreClienteSTR)
        PalabraBase.Append(Dj.nombreBaseTaxSTR)
        NombrePais.Append(Dj.nombrPaisSTR)

        Dim eCount As Int16 = 0
        Dim DESC As Date = CDate("01/01/2020")
        ' Left converts the date to the culture's string first. "1/1/2020" gives "1/1", then
        ' "1*1", which means unpadded day and month. "01/01/2020" gives "01*", which passes.
        Dim BUSQUEDAD = Replace(Replace(Microsoft.VisualBasic.Left(DESC, 3), "/", "*"), "-", "*")

        Dim eCoun2 As Int16 = 0
        ' A padded date is 10 characters long. "5/3/2024" has 8 characters and counts as a
        ' failure.
        Dim efe2 As Int16 = CStr(Today.Date).Length
        If efe2 <> 10 Then eCoun2 += 1

        'Chekeamos si la fecha el separador decimal esta incorrecto
        Dim BUSQUEDAVAl As String = Replace(Replace(CStr(Today.Date), "/", "*"), "-", "*")
        Dim slpitV = Split(BUSQUEDAVAl, "*")
        ' The date needs at least three fields to be checked here; with fewer, only the length
        ' check above applies.
        If UBound(slpitV) > 1 Then
            If Not IsNumeric(slpitV(0)) Then eCoun2 += 1
            If Not IsNumeric(slpitV(1)) Then eCoun2 += 1
            If Not IsNumeric(slpitV(2)) Then eCoun2 += 1
        End If

        If BUSQUEDAD = "1*1" Or eCoun2 > 0 Then
            Dim ef21 As String = "dd/MM/yyyy"
            ' The message names MM/dd/yyyy only when the country record says so; otherwise it
            ' names dd/MM/yyyy.
            If Dj.fechaIncorrectaFormatSTR = "MM/dd/yyyy" Then ef21 = "MM/dd/yyyy"
            MsgBox("¡La configuración Regional del Sistema Operativo es incorrecto, La fecha debe estar en Formato (" + ef21 + ")", vbCritical, "Configuración Regional de Fecha")
            MsgBox("¡Ingrese en Panel de Control - Region - Opciones adicionales de fecha hora y región... - Cambiar formatos de fecha... - Configuración adicional - Fecha (Escriba el formato " + ef21 + ", luego Aplique los cambios)", vbInformation, "Pasos para cambiar el formato de fecha y hora")
            eCount += 1
        End If

        If Dj.montoValorFormatoIncorrectoSTR = "1500,15" Then
            ' Val always reads a dot as the decimal point, and CStr formats with the current
            ' culture. So "1500,15" appears only when the culture's decimal separator is a comma.
            If CStr(Microsoft.VisualBasic.Val("1500.15")) <> "1500,15" Then
                MsgBox("¡La configuración Regional del programa es inadecuada, el Separador decimal debe ser (,) y el de miles (.)", vbCritical, "Configuración Regional (" + NombrePais.ToString + ")")
                eCount += 1
            End If
        ElseIf Dj.montoValorFormatoIncorrectoSTR = "1500.15" Then
        End If

        ' End stops the application at once, without the normal form shutdown.
        If eCount > 0 Then
            MsgBox("¡El programa se cerrará, por favor solucione el problema e inicie el sistema nuevamente!", vbExclamation, "Debe solucionar el conflicto")
            End
        End If

        ' True means amounts use a dot for decimals; Reemplazardecimales and Cambiadecimales read
        ' this flag.
        eDec = Dj.decimalesconPunto
    End Sub

    ''' <summary>
    ''' The argument is ignored. Asc returns 44 for a comma when eDec is False and 46 for a dot
    ''' otherwise.
    ''' </summary>
    Friend Function Cambiadecimales(ByVal di1 As String) As Int16
        If eDec <> True Then Return Asc(",") Else Return Asc(".")
    End Function

    ''' <summary>
    ''' Every occurrence is replaced, thousands separators included, so the input should carry only
    ''' a decimal separator. With eDec True, "1500,15" becomes "1500.15"; with False, the reverse.
    ''' </summary>
    Friend Function Reemplazardecimales(ByVal montolon As String) As String
        If eDec = True Then Return Replace(montolon, ",", ".") Else Return Replace(montolon, ".", ",")
    End Function

#Region "CHK_Fechas"
    ''' <summary>
    ''' Returns True when chip parses with its first two characters as the month and characters 4-5
    ''' as the day, and the culture also accepts "12/28/2011". It also returns True when chip cannot
    ''' be parsed at all. Example: "03/05/2020" gives True under a month-first culture and False
    ''' under a day-first one, because there Month is 5.
    ''' </summary>
    Friend Function EF_fechas(ByVal chip As String) As Boolean
        Try
            Dim DEFA As Date = CDate(chip)
            If CDbl(Microsoft.VisualBasic.Left(chip, 2)) = DEFA.Month And CDbl(Microsoft.VisualBasic.Mid(chip, 4, 2)) = DEFA.Day Then
                Try
                    DEFA = CDate("12/28/2011")
                Catch ex As Exception
                    Return False
                End Try
                Return True
            Else
                DEFA = CDate("30/12/2011")
                Return False
            End If
        Catch ex As System.Exception
            Dim eformat As String = Microsoft.VisualBasic.Mid(chip, 4, 2) + "/" + Microsoft.VisualBasic.Left(chip, 2) + "/" + Microsoft.VisualBasic.Mid(chip, 7, 4)
            Return True
        End Try
    End Function

#End Region

    ''' <summary>
    ''' GI 0 searches the tax id with dashes and dots stripped on both sides, so "J-12.345" matches
    ''' a stored "J12345". Any other GI matches cid exactly. Only the first row counts. An empty
    ''' argument, a failed connection, no row, a non-numeric cdeuda or an exception all give 0.
    ''' </summary>
    Friend Function CheckDeudaCliente(ByVal bfind As String, Optional ByVal GI As Int16 = 0) As Double
        If bfind = "" Then
            Return 0
        End If

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' The command object is shared, so earlier parameters are cleared before @cbusqueda is
        ' added.
        MyCommand.Parameters.Clear()

        If GI = 0 Then
            ' Dashes and dots are removed from the stored tax id and from the
            ' argument.
            MyCommand.CommandText = "select cdeuda FROM clientes where replace(replace(crif,'-',''),'.','') =@cbusqueda;"
            MyCommand.Parameters.AddWithValue("@cbusqueda", Replace(Replace(bfind, "-", ""), ".", ""))
        Else
            MyCommand.CommandText = "select cdeuda FROM clientes where cid =@cbusqueda;"
            MyCommand.Parameters.AddWithValue("@cbusqueda", bfind)
        End If

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Return 0
            End If
            Dim rek As Double
            If IsNumeric(MyData.Rows(0).Item("cdeuda").ToString) Then
                ' The stored text goes through Reemplazardecimales so that CDbl reads it with the
                ' separator chosen for the country.
                rek = CDbl(Reemplazardecimales(MyData.Rows(0).Item("cdeuda").ToString))
            Else
                rek = 0
            End If
            CN_Close(CoN)
            Return rek
        Catch ex As Exception
            CN_Close(CoN)
        Finally
            CN_Close(CoN)
        End Try
    End Function

#Region "Devolucion de Seriales"
    ''' <summary>
    ''' Keeps only the last line of Data\_&lt;elcodigo&gt;.dat with "{" removed, because the builder
    ''' is reset on each line. It then adds each '#'-terminated segment of linga and overwrites the
    ''' file with that one line. Example: "A1#" plus linga "C3#D4#" gives "A1#C3#D4#". Any text
    ''' after the last '#' is dropped. A missing file leaves only the new serials.
    ''' </summary>
    Friend Sub devolverSeriales(ByVal linga As String, ByVal elcodigo As String)
        ' Comparing to Nothing is true for an empty string, so blank or all-space input changes
        ' nothing.
        If Trim(linga) = Nothing Then Exit Sub
        Dim SEr() As String
        Dim NewLinea As New System.Text.StringBuilder
        Dim i As Integer
        Try
            FileOpen(1, RutaMain.ToString + EmpFolder + "Data\_" + elcodigo + ".dat", OpenMode.Input)
            While Not EOF(1)
                NewLinea.Length = 0
                NewLinea.Append(Replace(LineInput(1), "{", ""))
            End While
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
        End Try

        SEr = Split(linga, "#")
        For i = LBound(SEr) To UBound(SEr) - 1
            NewLinea.Append(SEr(i) + "#")
        Next
        Try
            FileOpen(1, RutaMain.ToString + EmpFolder + "Data\_" + elcodigo + ".dat", OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
            PrintLine(1, NewLinea.ToString)
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Setting CurrentCell to the first cell of the last row scrolls the grid down to it. The
    ''' selection is cleared on both sides so no row is left highlighted. Errors are ignored.
    ''' </summary>
    Friend Sub Grid_Autoscrolling(ByVal dataPull As Object)
        Try
            Dim pfacturando As DataGridView = CType(dataPull, DataGridView)
            If pfacturando.RowCount = 0 Then Exit Sub
            pfacturando.ClearSelection()
            pfacturando.CurrentCell = pfacturando.Rows(pfacturando.Rows.Count - 1).Cells(0)
            pfacturando.ClearSelection()
        Catch ex As Exception
        End Try
    End Sub
#Region "Export"
    ''' <summary>
    ''' Overwrites nfile as UTF-8 with an optional heading, the header row and one line per row,
    ''' using only visible columns. Each field is followed by the separator, so every line ends with
    ''' one. Values are written without quoting. An empty separator or a .csv name forces ";", so
    ''' ".CSV" with "," still writes ";". Any exception returns False.
    ''' </summary>
    Friend Function ExportarReporteS(ByVal subji As Object, ByVal titulos As String, ByVal nfile As String, ByVal FinalLine As String, ByVal Separador As String, ByVal NoMostrarCabezeras As Boolean) As Boolean
        Dim GridS As DataGridView = CType(subji, DataGridView)
        Try
            If Separador = "" Then Separador = ";"
            If Microsoft.VisualBasic.Right(nfile, 4).ToUpper = ".CSV" Then Separador = ";"

            Using FileWrite As New StreamWriter(nfile, False, System.Text.Encoding.UTF8)
                If titulos <> "" Then
                    FileWrite.WriteLine("""" + NombreEmpresa.ToString + """")
                    FileWrite.WriteLine(RifEmpresa.ToString)
                    ' WriteLine(vbCrLf) writes two line breaks, which leaves a blank line.
                    FileWrite.WriteLine(vbCrLf)
                    FileWrite.WriteLine("""" + titulos + """")
                    FileWrite.WriteLine(vbCrLf)
                End If
                If NoMostrarCabezeras = False Then
                    Dim GetCabeceras As String = ""
                    For Cic As Integer = 0 To GridS.Columns.Count - 1
                        If GridS.Columns(Cic).Visible Then GetCabeceras += GridS.Columns(Cic).HeaderText + Separador
                    Next
                    FileWrite.WriteLine(GetCabeceras)
                End If

                For i As Integer = 0 To GridS.Rows.Count - 1
                    Dim newLine As String = ""
                    For li As Integer = 0 To GridS.Columns.Count - 1
                        If GridS.Columns(li).Visible Then
                            Try
                                newLine += CStr(GridS.Item(li, i).Value) + Separador
                            Catch ex As Exception
                                ' A value that cannot be converted still gets its separator, so
                                ' the columns stay aligned.
                                newLine += Separador
                            End Try
                        End If
                    Next
                    FileWrite.WriteLine(newLine)
                Next

                If FinalLine <> "" Then FileWrite.WriteLine(FinalLine)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

    Friend Function ConsultarSeniat(ByVal dd As String) As String
        Return ""
    End Function

#Region "CheckCorreo"
    Friend Function checkMail(ByVal OB As Object) As Boolean
        Dim Ob12 As New TextBox
        Ob12 = CType(OB, TextBox)
        If Ob12.Text.Length < 7 Then
            MsgBox("¡El correo Electrónico es Obligatorio!", vbExclamation, "Datos Incompletos")
            Ob12.Focus()
            Return False
        ElseIf InStr(Ob12.Text, "@") = 0 Then
            MsgBox("¡El correo Electrónico escrito esta Incorrecto!", vbExclamation, "Datos Incompletos")
            Ob12.Focus()
            Return False
        ElseIf InStr(Ob12.Text, ",") > 0 Then
            MsgBox("¡El caracter "","" No esta permitido, para separar utilice "";""!", vbExclamation, "Caracter No Valido")
            Ob12.Focus()
            Return False
        Else
            Ob12.Text = Replace(Replace(Ob12.Text.ToLower.ToLower, " ", ""), "'", "")
            Return True
        End If
    End Function
#End Region

#Region "Recibos"
    ''' <summary>
    ''' Pfiscal selects the route. False prints through Facturacion.RecibosAll with tipoRecibo, and
    ''' True prints through Fiscales.Set_ReciboAll on the printer named by ImpFact. The string that
    ''' the chosen call returns is passed back.
    ''' </summary>
    Friend Function RecibosGenerales(ByVal NroRecibo As Integer, ByVal alldata As Object) As String
        Dim ManoTB As Boolean = False
        If ImpReci.ToString = "Selección de Impresoras Instaladas" Then ManoTB = False
        If Pfiscal = True Then ManoTB = True
        If Pfiscal = False Then
            Dim Cons_recibo1 As New Facturacion
            Return Cons_recibo1.RecibosAll(tipoRecibo.ToString, NroRecibo, alldata)
        Else
            Dim Cons_recibo1 As New Fiscales
            Return Cons_recibo1.Set_ReciboAll(ImpFact.ToString, NroRecibo, alldata)
        End If
    End Function

#End Region
End Module
