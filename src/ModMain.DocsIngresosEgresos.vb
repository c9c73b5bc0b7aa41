' Helpers for the payment dialog, amount formatting and percentage arithmetic, label files, the
' main window's background and menus, the license gate, and order lines. PrepararDocsIngresosNew
' and PrepararDocsEgresosNew pass their data to the shared PagoCtrlNew form by writing it into its
' label texts and tags, then show it modally. My_Formati is the formatter both use, with decTot
' decimals and grouping. AddItemsInPedido builds one INSERT into pedidos and hands it to
' Module1.CrearVarios. Several members share the module-level RutaMain and EmpFolder path parts,
' and the menu and background code acts directly on the Main form.
Imports Microsoft.VisualBasic.MsgBoxStyle
Imports Microsoft.VisualBasic.Strings
Imports System.Text
Imports System.Drawing.Image
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports System.Drawing.Printing   'Impresoras y tamaño de papel
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports System.Drawing.Drawing2D
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Appends queTeguardo as one line to a .prc file under the company's Servicios\cde\ folder. It
    ''' returns True after the write and False when there is nothing to write or the open or write
    ''' throws.
    ''' </summary>
    Friend Function EtiquetaGuarda(Whoruta As String, queTeguardo As String, pltos As String) As Boolean

        Dim gg As String

        ' In VB, comparing a String to Nothing with = is also true for "", so empty content
        ' returns False without touching the disk.
        If queTeguardo = Nothing Then
            EtiquetaGuarda = False
            Exit Function
        End If

        ' FileOpen does not create folders, so the directory must exist before the file is opened.
        If Not My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder & "Servicios\cde\") Then
            My.Computer.FileSystem.CreateDirectory(RutaMain.ToString & EmpFolder & "Servicios\cde\")
        End If

        ' With no name given, a default is built from Whoruta. For example, "A/B" gives "Etiqueta
        ' CB A-B.prc". Slashes are replaced so the name cannot create subfolders.
        If pltos = Nothing Then
            pltos = "Etiqueta CB " & Replace(Whoruta, "/", "-")
        End If

        Try
            ' Fixed file number 1. Append mode creates the file if it is absent and writes at its
            ' end.
            FileOpen(1, RutaMain.ToString & EmpFolder & "Servicios\cde\" & Replace(pltos, "/", "-") & ".prc",
                OpenMode.Append)
            PrintLine(1, queTeguardo)
            EtiquetaGuarda = True
        Catch ex As Exception
            EtiquetaGuarda = False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Percentage change from basecAL to aMonto, rounded to two decimals by formatting and parsing
    ''' back. For example, base 80 and amount 100 give (100-80)/80*100 = 25. Base 100 and amount 50
    ''' give -50. A non-positive argument returns 0.
    ''' </summary>
    Friend Function DevPorcent(basecAL As Double, aMonto As Double) As Double

        If basecAL > 0 And aMonto > 0 Then
            Dim devPr As Double

            devPr = CDbl(aMonto - basecAL)
            Return CDbl(Microsoft.VisualBasic.Strings.Format(CDbl(devPr / basecAL * 100), "00.00"))
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Applies aMonto percent to basecAL. "+" adds it and any other character subtracts it. For
    ''' example, 200 and 15 give 230 with "+" and 170 with "-". A zero base falls through to the
    ''' Double default of 0, and a non-positive amount or a negative base returns 0.
    ''' </summary>
    Friend Function DevPrecioVal(basecAL As Double, aMonto As Double, Optional cc As Char = "+") As Double

        If basecAL = 0 Then
        ElseIf aMonto > 0 And basecAL > 0 Then
            If cc = "+" Then
                Return CDbl(Microsoft.VisualBasic.Strings.Format(CDbl(basecAL + (basecAL * aMonto / 100)), "0.00"))
            Else
                Return CDbl(Microsoft.VisualBasic.Strings.Format(CDbl(basecAL - (basecAL * aMonto / 100)), "0.00"))
            End If
        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Loads PagoCtrlNew for money coming in. LblEntraoSale is "0" and LblTipoDoc is "COB", except
    ''' code 5, which uses "ADM". The transaction code is kept in LblTipo.Tag.
    ''' </summary>
    Friend Sub PrepararDocsIngresosNew(itransaccion As Integer, iunica As Integer, iTotalPagar As Double,
                                        ititulo As String, intercoding As String, indoc As String, ifecha As String,
                                        itpagagado As Double, ideudainicial As Double, itafavorA As Double,
                                        itafavorB As Double, itafavorC As Double, itactbuttafavor As Boolean,
                                        idcustomer As Integer, cedulaTambien As String, idMonedaPay As Byte,
                                        nusuario As String, Ncaja As String, NtasaCambio As Double,
                                        CondicionarMOneda As Boolean)

        ' The same iunica value is kept in LblNrodoc.Tag further down. Only 1 counts as a single
        ' document.
        If iunica = 1 Then
            PagoCtrlNew.LblAmbito.Text = "Documento Unico"
        Else
            PagoCtrlNew.LblAmbito.Text = "Varios Documentos"
        End If

        Dim nMoneda As String = DevMonedaSTR(idMonedaPay)
        PagoCtrlNew.Lbl1.Text = "Total Deuda"
        PagoCtrlNew.Lbl2.Text = "Total Ingreso"

        PagoCtrlNew.LblTipo.Tag = itransaccion
        PagoCtrlNew.LblEntraoSale.Text = "0"
        PagoCtrlNew.LblTipoDoc.Text = "COB"
        PagoCtrlNew.LblCedulaNro.Text = cedulaTambien

        Dim Lcmoneda As Byte = 0
        ' The flag is stored as text, "1" for True and "0" for False.
        If CondicionarMOneda Then Lcmoneda = 1
        PagoCtrlNew.LblCondicionarMonedas.Text = Lcmoneda

        ' A zero rate is replaced by the collection rate of currency 1.
        If NtasaCambio = 0 Then NtasaCambio = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(1))
        PagoCtrlNew.LblTasaCambio.Text = NtasaCambio

        ' Codes 0 to 6 set the caption, and codes 2 and 5 also rename Lbl1. Any other code leaves
        ' LblTipo.Text as it was.
        If itransaccion = 0 Then
            PagoCtrlNew.LblTipo.Text = "Pagos de Clientes"
        ElseIf itransaccion = 1 Then
            PagoCtrlNew.LblTipo.Text = "Pagos de Apartados"
        ElseIf itransaccion = 2 Then
            PagoCtrlNew.LblTipo.Text = "Saldo a Favor Cliente"
            PagoCtrlNew.Lbl1.Text = "Saldo Actual"
        ElseIf itransaccion = 3 Then
            PagoCtrlNew.LblTipo.Text = "Pago deuda Empleado"
        ElseIf itransaccion = 4 Then
            PagoCtrlNew.LblTipo.Text = "Aumento de fondo de Caja"
        ElseIf itransaccion = 5 Then
            PagoCtrlNew.LblTipo.Text = "Aumento de fondo de Caja Chica"
            PagoCtrlNew.LblTipoDoc.Text = "ADM"
            PagoCtrlNew.Lbl1.Text = "Saldo Actual"
        ElseIf itransaccion = 6 Then
            PagoCtrlNew.LblTipo.Text = "Reintegro de Saldo a Proveedor"
        End If

        PagoCtrlNew.Text = ititulo
        PagoCtrlNew.LblFinal.Text = My_Formati(iTotalPagar, decTot, 1)
        PagoCtrlNew.lblcodigoclass.Text = intercoding
        PagoCtrlNew.LblNrodoc.Text = indoc
        PagoCtrlNew.LblNrodoc.Tag = iunica
        PagoCtrlNew.LblFechaInicio.Text = ifecha
        PagoCtrlNew.LblPagosPrevios.Text = My_Formati(itpagagado, decTot, 1)
        PagoCtrlNew.LblDeudaInicial.Text = My_Formati(ideudainicial, decTot, 1)
        PagoCtrlNew.LblRegistarenMOneda.Text = idMonedaPay

        PagoCtrlNew.LblOperador.Text = nusuario
        PagoCtrlNew.LblEstation.Text = Ncaja

        PagoCtrlNew.lblafavorA.Text = My_Formati(itafavorA, decTot, 1)
        PagoCtrlNew.lblafavorB.Text = My_Formati(itafavorB, decTot, 1)
        PagoCtrlNew.lblafavorC.Text = My_Formati(itafavorC, decTot, 1)

        ' Unlike the three individual balances, the total is assigned without My_Formati, so it
        ' carries no grouping or fixed decimals.
        Dim tSaldoFlotante = itafavorA + itafavorB + itafavorC
        ' The sum is written when positive. Otherwise the label is set to 0.
        PagoCtrlNew.LblTotSaldoAFavor.Text = If(tSaldoFlotante > 0, tSaldoFlotante, 0)

        PagoCtrlNew.lbllocalid.Text = idcustomer

        ' Every label is set before this call. The sub returns only after the modal dialog closes.
        PagoCtrlNew.ShowDialog()

    End Sub

    ''' <summary>
    ''' Egress counterpart of PrepararDocsIngresosNew. LblEntraoSale is "1", LblTipoDoc is always
    ''' "ADM", and the new order number goes to LblPedidoE.
    ''' </summary>
    Friend Sub PrepararDocsEgresosNew(nropedidoNuevo As Integer, itransaccion As Integer, iunica As Integer,
                                     iTotalPagar As Double, ititulo As String, intercoding As String, indoc As String,
                                     ifecha As String, itpagagado As Double, ideudainicial As Double,
                                     itafavorA As Double, itafavorB As Double, itafavorC As Double,
                                     itactbuttafavor As Boolean, idcustomer As Integer, cedulaTambien As String,
                                     idMonedaPay As Short, nusuario As String, Ncaja As String, NtasaCambio As Double,
                                     CondicionarMOneda As Boolean)

        If iunica = 1 Then
            PagoCtrlNew.LblAmbito.Text = "Documento Unico"
        Else
            PagoCtrlNew.LblAmbito.Text = "Varios Documentos"
        End If

        Dim nMoneda As String = DevMonedaSTR(idMonedaPay)
        PagoCtrlNew.Lbl1.Text = "Saldo Actual"
        PagoCtrlNew.Lbl2.Text = "Total Egreso"

        PagoCtrlNew.LblTipo.Tag = itransaccion
        PagoCtrlNew.LblEntraoSale.Text = "1"
        PagoCtrlNew.LblTipoDoc.Text = "ADM"
        ' Cleared here, while the ingress path leaves this label untouched.
        PagoCtrlNew.LblNewParametrosX.Text = ""
        PagoCtrlNew.LblPedidoE.Text = nropedidoNuevo

        PagoCtrlNew.LblCedulaNro.Text = cedulaTambien

        Dim Lcmoneda As Byte = 0
        If CondicionarMOneda Then Lcmoneda = 1
        PagoCtrlNew.LblCondicionarMonedas.Text = Lcmoneda

        If NtasaCambio = 0 Then NtasaCambio = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(1))
        PagoCtrlNew.LblTasaCambio.Text = NtasaCambio

        ' Codes 0 to 6 set the caption, and codes 1, 3, 4 and 6 also override the Lbl1 and Lbl2
        ' captions set above.
        If itransaccion = 0 Then
            PagoCtrlNew.LblTipo.Text = "Egreso de saldo a Favor"
        ElseIf itransaccion = 1 Then
            PagoCtrlNew.LblTipo.Text = "Egreso de Saldo Apartado"
            PagoCtrlNew.Lbl1.Text = "Total Pagado"
            PagoCtrlNew.Lbl2.Text = "Total a Devolver"
        ElseIf itransaccion = 2 Then
            PagoCtrlNew.LblTipo.Text = "Pago Documento Proveedor"
        ElseIf itransaccion = 3 Then
            PagoCtrlNew.LblTipo.Text = "Ingreso de Saldo a Proveedor"
            PagoCtrlNew.Lbl2.Text = "Total Ingreso"
        ElseIf itransaccion = 4 Then
            PagoCtrlNew.LblTipo.Text = "Prestamo a Empleados"
            PagoCtrlNew.Lbl1.Text = "Maximo Prestamo"
            PagoCtrlNew.Lbl2.Text = "Total Prestamo"
        ElseIf itransaccion = 5 Then
            PagoCtrlNew.LblTipo.Text = "Egreso Extraordinario"
        ElseIf itransaccion = 6 Then
            PagoCtrlNew.LblTipo.Text = "Disminuir fondo de Caja Chica"
            PagoCtrlNew.Lbl1.Text = "Saldo Actual"
        End If

        PagoCtrlNew.Text = ititulo
        PagoCtrlNew.LblFinal.Text = My_Formati(iTotalPagar, decTot, 1)
        PagoCtrlNew.lblcodigoclass.Text = intercoding
        PagoCtrlNew.LblNrodoc.Text = indoc
        PagoCtrlNew.LblNrodoc.Tag = iunica
        PagoCtrlNew.LblFechaInicio.Text = ifecha
        PagoCtrlNew.LblPagosPrevios.Text = My_Formati(itpagagado, decTot, 1)
        PagoCtrlNew.LblDeudaInicial.Text = My_Formati(ideudainicial, decTot, 1)
        PagoCtrlNew.LblRegistarenMOneda.Text = idMonedaPay

        PagoCtrlNew.LblOperador.Text = nusuario
        PagoCtrlNew.LblEstation.Text = Ncaja

        PagoCtrlNew.lblafavorA.Text = My_Formati(itafavorA, decTot, 1)
        PagoCtrlNew.lblafavorB.Text = My_Formati(itafavorB, decTot, 1)
        PagoCtrlNew.lblafavorC.Text = My_Formati(itafavorC, decTot, 1)

        Dim tSaldoFlotante = itafavorA + itafavorB + itafavorC
        ' The sum is written when positive. Otherwise the label is set to 0.
        PagoCtrlNew.LblTotSaldoAFavor.Text = If(tSaldoFlotante > 0, tSaldoFlotante, 0)

        PagoCtrlNew.lbllocalid.Text = idcustomer

        PagoCtrlNew.ShowDialog()
    End Sub

    ''' <summary>
    ''' If a pending pctitemp.png exists, it becomes main_full.png. The background is then loaded
    ''' from main_full.png or, failing that, main_full.jpg. File and image errors are swallowed,
    ''' leaving the current background.
    ''' </summary>
    Friend Sub MyFondoImagen()

        Dim sourceFile = RutaMain.ToString & EmpFolder & "Servicios\pctitemp.png"
        Dim sourceFile2 = RutaMain.ToString & EmpFolder & "Servicios\main_full.png"

        If My.Computer.FileSystem.FileExists(sourceFile) Then
            Try
                ' RenameFile throws when the target exists, so the old image is deleted first.
                If My.Computer.FileSystem.FileExists(sourceFile2) Then My.Computer.FileSystem.DeleteFile(sourceFile2)
                My.Computer.FileSystem.RenameFile(sourceFile, "main_full.png")
            Catch ex As Exception
            End Try
        End If

        Dim itstrue As Boolean = False
        If My.Computer.FileSystem.FileExists(sourceFile2) Then itstrue = True
        ' The .jpg is tried only when no .png is present.
        If Not itstrue Then
            sourceFile2 = RutaMain.ToString & EmpFolder & "Servicios\main_full.jpg"
            If My.Computer.FileSystem.FileExists(sourceFile2) Then itstrue = True
        End If

        If itstrue Then
            Try
                ' Image.FromFile keeps the file open while the image is in use. A later delete or
                ' rename of main_full.png can then throw into the empty Catch above.
                Main.BackgroundImage = Image.FromFile(sourceFile2)
            Catch ex As Exception
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Rounds to enumdec decimals, then formats. An ef of 0 gives a plain pattern, and any other
    ''' value adds thousands grouping. For example, 1234.567 with 2 decimals and ef 1 gives
    ''' "1,234.57", with separators following the current culture.
    ''' </summary>
    Friend Function My_Formati(elvalor As Double, enumdec As Short, Optional ef As Short = 0) As String
        ' Rounding first with AwayFromZero makes midpoints go up in magnitude. At 0 decimals, 2.5
        ' becomes 3 and -2.5 becomes -3, where banker's rounding would give 2 and -2.
        Dim sdf As Double = Math.Round(elvalor, enumdec, MidpointRounding.AwayFromZero)
        Dim formated As String
        If ef = 0 Then
            formated = "0." & StrDup(enumdec, "0")
        Else
            formated = "#,##0." & StrDup(enumdec, "0")
        End If
        Return Microsoft.VisualBasic.Strings.Format(CDbl(sdf), formated)
    End Function

    ''' <summary>
    ''' Opens the help topic keyed "LoNuevo".
    ''' </summary>
    Friend Sub LoNuevo()

        Showhelp1("LoNuevo", "")
    End Sub

    ''' <summary>
    ''' Shows (True) or hides (False) this fixed set of menu items and separators on Main together.
    ''' </summary>
    Friend Sub HideMenus(truep As Boolean)
        Main.mnuctas.Visible = truep
        Main.mnureportes.Visible = truep
        Main.mnumisce.Visible = truep
        Main.mnuclientesall.Visible = truep
        Main.ProductosToolStripMenuItem.Visible = truep
        Main.mnufiscal.Visible = truep
        Main.LibroResumenDeIvaToolStripMenuItem.Visible = truep
        Main.mnuprovee.Visible = truep
        Main.UsuariosToolStripMenuItem.Visible = truep
        Main.mnuutilidades.Visible = truep
        Main.EmpleadosToolStripMenuItem1.Visible = truep
        Main.SucursalesToolStripMenuItem.Visible = truep
        Main.RetenMnuItem.Visible = truep
        Main.mnucomisiones.Visible = truep
        Main.SelecciónDeEmpresaToolStripMenuItem.Visible = truep
        Main.ToolStripSeparator1.Visible = truep
        Main.ToolStripSeparator3.Visible = truep
        Main.ToolStripSeparator5.Visible = truep
        Main.mnuline.Visible = truep
        Main.mnuline4.Visible = truep
    End Sub

    ''' <summary>
    ''' Counts how many distinct characters from / \ * " ? ¿ : &lt; &gt; | occur in ncadena, not how
    ''' many times each occurs. For example, "a/b/c?" gives 2. A result of 0 means none were found.
    ''' </summary>
    Friend Function FindInvalidCharacters(ncadena As String) As Integer
        Dim ncadenaInval As Short

        ' InStr returns a position, and any nonzero position converts to True.
        If InStr(1, ncadena, "/") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, "\") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, "*") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, """") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, "?") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, "¿") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, ":") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, "<") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, ">") Then ncadenaInval = ncadenaInval + 1
        If InStr(1, ncadena, "|") Then ncadenaInval = ncadenaInval + 1
        Return ncadenaInval
    End Function

    ''' <summary>
    ''' License gate. When Ltrue is set, it returns True at once. Otherwise it checks LdemoX: 1
    ''' (demo) or 2 (limited) shows a warning and still returns True. Any other value warns, opens
    ''' RperoMain modally and returns False.
    ''' </summary>
    Friend Function Legaliza() As Boolean

        Dim elonoentro = False

        If Ltrue Then
            Return True
        End If


        ' elonoentro is still False here, so this block runs whenever Ltrue is not set.
        If elonoentro = False Then
            If LdemoX = 1 Then
                MsgBox("¡Versión Demostrativa del producto por 30 días!", vbExclamation, "Licencia en modo Demostrativo")
                Return True
            ElseIf LdemoX = 2 Then
                MsgBox("¡Versión LIMITADA del producto para EMPRENDEDORES!", vbExclamation,
                        "Licencia en modo EMPRENDEDOR")
                Return True
            Else
                MsgBox("¡Función No disponible hasta activar el Programa!", vbExclamation,
                        "Licencia en modo Demostrativo")
                RperoMain.ShowDialog()
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Inserts one line into pedidos and returns CrearVarios's result. jcode and jdescribe must not
    ''' be Nothing, because ToUpper is called on them before escaping.
    ''' </summary>
    Friend Function AddItemsInPedido(jid As Integer, jfecha As String, jcant As Double, jcode As String, jdescribe As String, jprecio As Double, jsub_total As Double, jiva As String, jmedida As String, jgarantia As String, jdepartamento As String, jsubdepartamento As String, jref As String, jextras As String, jseriales As String, jcosto As Double, jdesc1 As Double, jcomision As Double, jidcliente As String, jotra1 As String, jvende As String, jiden As Integer, joblig As Integer, jidtipo As Integer, jlote As String, jfechavence As String, jubica As Integer, jtalla As Integer, jcolor As Integer, jmedempaque As String, jempaque As Double, jcodigoutf As String, jmultisellers As String, aterceros As Short, jiditem As String, jqtypiezas As Double) As Boolean

        ' jmultisellers is concatenated unquoted into a numeric column, so anything that is not an
        ' invariant-culture number becomes "0".
        If Not Decimal.TryParse(jmultisellers, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, Nothing) Then jmultisellers = "0"

        ' Escapes text for a quoted MySQL literal. Nothing passes through, and concatenating it
        ' adds nothing.
        Dim esc = Function(s As String) If(s Is Nothing, s, MySqlHelper.EscapeString(s))

        ' Values follow the column list in order. jfechavence goes to jvacio2, jcodigoutf to
        ' jcodeut, jmultisellers to jmsellers and aterceros to jprout, while jidthird is always 0.
        ' Text is cut to fit: 200 characters for the description, 70 for the guarantee and
        ' department fields, 15 for the reference, 10 for the trimmed, quote-stripped expiry and 5
        ' for the packaging unit. jidcliente goes through Val, so a non-numeric value becomes 0,
        ' and the tax name is mapped to a number.
        Dim strSQL As String = "INSERT INTO pedidos(jid,jfecha,jcant,jcode,jdescribe,jprecio,jsub_total,jiva,jmedida,jgarantia,jdepartamento,jsubdepart,jref,jextras,jseriales,jcosto,jdesc1,jcomision,jidcliente,jotra1,jvende,jiden,joblig,jidtipo,jlote,jvacio2,jubica,jtalla,jcolor,jmedempaque,jempaque,jcodeut,jmsellers,jprout,jidthird,jiditem,jqtypiezas) " & "VALUES(" & jid & ",'" & FechaFormatedYMD(jfecha) & "'," _
                    & PrepararMontosDBLparaDB(jcant) & ",'" & esc(jcode.ToUpper) & "','" & esc(Microsoft.VisualBasic.Left(jdescribe.ToUpper, 200)) & "'," _
                    & PrepararMontosDBLparaDB(jprecio) & "," _
                    & PrepararMontosDBLparaDB(jsub_total) & "," & DevTaxNameINT(jiva) & ",'" & esc(jmedida) & "','" _
                    & esc(Microsoft.VisualBasic.Left(jgarantia, 70)) & "','" & esc(Microsoft.VisualBasic.Left(jdepartamento, 70)) & "','" _
                    & esc(Microsoft.VisualBasic.Left(jsubdepartamento, 70)) & "','" & esc(Left(jref, 15)) & "','" _
                    & esc(jextras) & "','" & esc(jseriales) & "'," _
                    & PrepararMontosDBLparaDB(jcosto) & "," _
                    & PrepararMontosDBLparaDB(jdesc1) & "," & PrepararMontosDBLparaDB(jcomision) & ",'" & Val(jidcliente) & "','" & esc(jotra1) & "','" _
                    & esc(jvende) & "'," & jiden & "," & joblig & "," & jidtipo & ",'" & esc(jlote) & "','" & esc(Microsoft.VisualBasic.Left(Trim(Replace(jfechavence, "'", "")), 10)) & "'," & jubica & "," & jtalla & "," _
                    & jcolor & ",'" & esc(Microsoft.VisualBasic.Left(jmedempaque, 5)) & "'," & PrepararMontosDBLparaDB(jempaque) & ",'" _
                    & esc(jcodigoutf) & "'," _
                    & jmultisellers & "," & aterceros & ",0,'" & esc(jiditem) & "'," & PrepararMontosDBLparaDB(jqtypiezas) & ")"

        ' The second argument is 0. Success depends solely on what CrearVarios reports.
        If Module1.CrearVarios(strSQL, 0) Then
            Return True
        Else
            Return False
        End If
    End Function

End Module
