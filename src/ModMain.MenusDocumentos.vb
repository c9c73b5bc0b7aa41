' Gathers assorted ModMain helpers. They apply exchange rates queued in a data file, show or hide
' the main window's menus from a positional options file, trim amount text, read rates and
' sale-document lines from the database, check branch folders, and offer small text, tax and
' tooltip utilities. The database helpers share the module-level CoN, MyCommand, MyAdapter and
' MyData. Each one opens the connection through ConectaLe, refills MyData and calls CN_Close on
' both its success and failure paths, so one such call must finish before another starts. The file
' readers take a handle from FreeFile and close it in the normal and exception paths alike.
Imports System.Security.Cryptography
Imports System.Data.SqlClient
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Template
Imports DPFP.Verification

Imports System.Text

Partial Module ModMain

    ''' <summary>
    ''' Applies the exchange rates left in nchtas01.dat under RutaMain plus EmpFolder. It returns 1
    ''' when they were stored and the file was deleted, and 0 when the file is absent, unreadable or
    ''' the store fails. After any 0 on a found file, the file stays in place, so a later call tries
    ''' it again.
    ''' </summary>
    Friend Function AplicTasaCambioRetarda() As Integer
        Dim rfile As String
        Dim pos As Integer = 0

        rfile = RutaMain.ToString & EmpFolder & "Data\nchtas01.dat"
        If My.Computer.FileSystem.FileExists(rfile) = False Then
            Return 0
        End If
        ' Twelve slots, indices 0 to 11. A thirteenth line raises an index error that the Catch
        ' turns into 0, and lines missing from a short file leave their slots at 0.
        Dim lista(11) As Double
        Dim Reader As Short = FreeFile()
        Try
            FileOpen(Reader, rfile, OpenMode.Input)
            Do While Not EOF(Reader)
                ' The first character of each line is dropped and the rest parsed, so a line
                ' "X4.25" yields 4.25 and a non-numeric remainder becomes 0.
                Dim laea As String = Mid(LineInput(Reader), 2)
                If IsNumeric(laea) = False Then laea = 0
                lista(pos) = CDbl(laea)
                pos += 1
            Loop
            FileClose(Reader)
            ' Only slots 0 to 10 reach DefinirTasaCambioAllMonedas.
            If DefinirTasaCambioAllMonedas(lista(0), lista(1), lista(2), lista(3), lista(4), lista(5), lista(6), lista(7), lista(8), lista(9), lista(10)) = True Then
                ' Deleting the file only after a successful store keeps the same rates from being
                ' applied again on the next call.
                My.Computer.FileSystem.DeleteFile(rfile)
                Return 1
            Else
                Return 0
            End If
        Catch ex As Exception
            FileClose(Reader)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Shows or hides the items of the Main form from nfopt.dat under RutaLocal, one file line per
    ''' position. A missing file shows every item, and llocl = True hides every item whether or not
    ''' the file exists.
    ''' </summary>
    Friend Sub HideLMenus(Optional llocl As Boolean = False)
        Dim Rfiles As String = RutaLocal.ToString & EmpFolder & "Data\nfopt.dat"
        Dim MenuArr(101) As Short
        Dim Reader As Short = FreeFile()
        Dim Menucreate As Boolean = True
        Dim Posact As Integer
        Dim i As Integer
        If My.Computer.FileSystem.FileExists(Rfiles) = True Then
            Menucreate = False
            Try
                FileOpen(Reader, Rfiles, OpenMode.Input)
                Do While Not EOF(Reader)
                    ' Each line loses its first character and the rest goes through Val, so "x1"
                    ' gives 1 and unparseable text gives 0. More than 102 lines raises an index
                    ' error that is caught, and the values read before it are kept.
                    MenuArr(i) = CShort(Val(Mid(LineInput(Reader), 2)))
                    i += 1
                Loop
                FileClose(Reader)
            Catch ex As Exception
                FileClose(Reader)
            End Try
        End If
        Posact = 0
        ' llocl is checked after Menucreate, so it wins: with no file and llocl True the fill
        ' value ends as 0.
        If llocl = True Or Menucreate Then
            Dim initv As Byte = 0
            If Menucreate Then initv = 1
            If llocl Then initv = 0
            For i = 0 To UBound(MenuArr)
                MenuArr(i) = initv
            Next
        End If

        ' Any non-zero value shows the item and 0 hides it. Positions with no file line stay 0, so
        ' a short file hides the trailing items.
        Main.mnuabrir.Visible = If(MenuArr(Posact) = 0, False, True)
        ' Posact is not advanced after the first item, so slot 0 drives both mnuabrir and
        ' mnucerrar, and mnuinfo reads slot 1. Every later item takes the next slot, ending with
        ' mnuvpos on slot 58, so inserting or removing a line here shifts the meaning of every
        ' later file line.
        Main.mnucerrar.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuinfo.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.CajaChicaValoresAcumuladosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuopenbox.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuvender.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.MnuModext1.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.PedidosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.DocumentosPorFacturarToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnucotiza.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnudevolverventa.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnubuscaproductos.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnubuscarservicios.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnubuscaclientes.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnubuscapacientes.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuclientesctas.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuproveectas.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuclientesall.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnupacientesall.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnufiscal.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.ProductosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.DepartamentosYMarcasToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.InventariosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.ComprasToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.OrdenesDeCompraToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.RecepciónDeMercancíaToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuajustarinv.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnutrasladar.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.ProcesosDeProducciónToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.InventariosDeServiciosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.OrdenesDeServicioToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.EquiposYMobiliarioToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuprovee.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.mnucomisiones.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.EmpleadosToolStripMenuItem1.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.RetenMnuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.LibroResumenDeIvaToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.UsuariosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.SelecciónDeEmpresaToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.SucursalesToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnusavedcopy.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.DatosDelServidorToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnudatabase.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.DefinirTasaDeCambioDeMonedasToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.ReporteDeDocumentosToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.ReporteFinancieroToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnudetalles.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.BalanceAdministrativoToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.mnuRepEmpresas.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnucalculadora.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.mnucheqdep.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnusendcorreo.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuetiquetas22.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.ColocarUnMensajeDeRecordatorioToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.NotificacionesYAlertasToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.PublicidadAleatoriaToolStripMenuItem.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

        Main.mnuotrasintegrad.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1
        Main.mnuvpos.Visible = If(MenuArr(Posact) = 0, False, True) : Posact += 1

    End Sub

    ''' <summary>
    ''' Drops a fractional part that is exactly "000" or empty. The decimal separator is "," unless
    ''' eDec selects ".". With ".", the text "12.000" becomes "12", "12" stays "12" and "12.50" is
    ''' returned unchanged.
    ''' </summary>
    Friend Function FormatearTotalesenCantidades(Anmonto As String) As String
        Dim FinalStr As String = ""
        Dim Prefix As String = ","
        Dim EndStr As String = ""
        If eDec = True Then Prefix = "."

        Try
            ' Appending the separator before splitting guarantees at least two pieces, so Fstar(1)
            ' exists even when the amount has no separator.
            Dim Fstar() As String = Split(Anmonto + Prefix, Prefix)
            Dim fendNh As String = Fstar(1)
            If fendNh = "000" OrElse fendNh = "" Then
                FinalStr = Fstar(0)
            Else
                FinalStr = Fstar(0) & Prefix & fendNh
            End If
            Return FinalStr
        Catch ex As Exception
            Return Anmonto
        End Try
    End Function
    ''' <summary>
    ''' Returns the stored exchange rate of a purchase (tipol1 0, looked up by buy_codigo) or of an
    ''' expense (tipol1 1, looked up by gref), limited to rows whose define column is 2. No matching
    ''' row, a failed connection and any error all give 0, so callers cannot tell them apart.
    ''' </summary>
    Friend Function ObtenerTasaDeGastoOCompra(tipol1 As Short, idgasto As String) As Double
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return 0
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim ssql As String = "select buy_tasacambio from lista_compras where buy_codigo=@idgasto and buy_define=2;"
            If tipol1 = 1 Then ssql = "select gtasacambio from lista_gastos where gref=@idgasto and gdefine=2;"

            MyCommand.CommandText = ssql
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@idgasto", idgasto)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData) 'Ejecuto Adaptador
            Dim cres As Double = 0
            If MyData.Rows.Count > 0 Then
                If tipol1 = 0 Then
                    Dim lol As String = MyData.Rows(0).Item("buy_tasacambio").ToString
                    ' The stored text passes through Reemplazardecimales before CDbl, and only the
                    ' first matching row is used.
                    cres = CDbl(Reemplazardecimales(lol))
                Else
                    cres = CDbl(Reemplazardecimales(MyData.Rows(0).Item("gtasacambio").ToString))
                End If
            End If
            CN_Close(CoN)
            Return cres
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' For rows whose suc_ip is NULL, moves each value one column over: suc_equipo into suc_ip and
    ''' suc_folder into suc_equipo, then empties suc_folder and zeroes suc_anun. Each column is read
    ''' by an assignment before a later assignment overwrites it, so the shift holds whether the
    ''' engine uses original values or applies assignments left to right. The result is True only
    ''' when CrearVarios reports True.
    ''' </summary>
    Friend Function RepararSucursalesNuevas() As Boolean
        If CrearVarios("UPDATE sucursal SET suc_ip=suc_equipo,suc_equipo=suc_folder,suc_folder='',suc_anun=0 where suc_ip is NULL;", 0) = True Then Return True
        Return False
    End Function

    ''' <summary>
    ''' True only for a branch installation (soy_sucursal) whose EmpFolder is not the bare "Suc\"
    ''' folder and whose RutaMain plus EmpFolder directory exists.
    ''' </summary>
    Friend Function CheckRutaMainInSucursales() As Boolean
        Dim haveit As Boolean = False
        If soy_sucursal = True Then
            If EmpFolder <> "Suc\" Then
                If My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder) = True Then haveit = True
            End If
        End If
        Return haveit
    End Function

    ''' <summary>
    ''' True only when WhereIam is set and the RutaMain plus EmpFolder directory exists; otherwise
    ''' the disk is not checked.
    ''' </summary>
    Friend Function CheckRutaMaininRemote() As Boolean
        Dim haveit As Boolean = False
        If WhereIam = True Then
            If My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder) = True Then haveit = True
        End If
        Return haveit
    End Function
    ''' <summary>
    ''' Returns three percent of the amount, rounded through My_Formati to decTot decimals and
    ''' parsed back; for 250 with two decimals the result is 7.5.
    ''' </summary>
    Public Function DevCalculoTotalIGTF(Ntaxaigtf As Double) As Double
        Dim sfinal As Double = 0
        sfinal = (Ntaxaigtf * 3) / 100

        Return CDbl(My_Formati(sfinal, decTot, 0))
    End Function

    Friend Function LimpiarINjection(Ndato As String) As String
        Dim Finalres As String = Replace(Ndato, "'", "")
        Finalres = Replace(Finalres, "=", "")
        Finalres = Replace(Finalres, ";", "")
        Finalres = Replace(Finalres, "--", "")
        Finalres = Replace(Finalres, "SELECT", "")
        Finalres = Replace(Finalres, "DELETE", "")
        Finalres = Replace(Finalres, "DROP", "")
        Finalres = Replace(Finalres, "/*", "")
        Finalres = Replace(Finalres, "#", "")
        Finalres = Replace(Finalres, "\", "-")

        Return Finalres
    End Function

    ''' <summary>
    ''' Loads into the DataGridView passed as Obju the lines of the sale document with dv_idpedido
    ''' Nfile, the matching dv_freenow and seal date Ndate. It returns True when at least one line
    ''' was added.
    ''' </summary>
    Friend Function Find_ItemsHereOnDocuments(Nfile As String, Ante As String, Ndate As String, Obju As Object) As Boolean
        Dim Lcurr As String = ""

        Dim docv As Integer = DevTipoDocumentoSoloPagosByte(Ante)
        ' Any positive type code from DevTipoDocumentoSoloPagosByte ends the call with False
        ' before connecting, so the query only runs with docv zero or below and dv_freenow is
        ' matched against that value.
        If docv > 0 Then Return False
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Nfile goes through Val, so "00123" queries 123 and non-numeric text queries 0. The date
        ' is rewritten by FechaFormatedYMD before it is compared.
        MyCommand.CommandText = "select * from docventas where dv_idpedido=" & CStr(Val(Nfile)) & " and dv_freenow=" & docv & " and dv_dateseals='" & FechaFormatedYMD(Ndate) & "'"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim lold As String = ""
            Dim icont As Integer = 0
            If MyData.Rows.Count > 0 Then
                Dim obF As DataGridView = CType(Obju, DataGridView)
                ' The grid is cleared only when rows were found, so a lookup with no rows leaves
                ' the previous lines in place while returning False.
                obF.Rows.Clear()

                For i As Integer = 0 To MyData.Rows.Count - 1
                    ' Thirty-four values whose positions must match the grid's column order;
                    ' indices 9 and 10 are not filled and stay Nothing.
                    Dim newarr(33) As String

                    Dim cant As Double = CDbl(Reemplazardecimales(MyData.Rows(i).Item("dv_qty").ToString))
                    newarr(0) = Lcurr & CStr(cant)
                    newarr(1) = MyData.Rows(i).Item("dv_code").ToString
                    newarr(2) = MyData.Rows(i).Item("dv_details").ToString
                    Dim p_u As Double = CDbl(Lcurr & Reemplazardecimales(MyData.Rows(i).Item("dv_priceunit").ToString))
                    ' The line total is unit price times quantity, rounded by My_Formati to decTot
                    ' decimals; 2 units at 3.5 give 7.
                    Dim p_t As Double = CDbl(Lcurr & My_Formati((p_u * cant), decTot, 0))

                    newarr(3) = My_Formati(p_u, decTot, 1)
                    newarr(4) = My_Formati(p_t, decTot, 1)
                    Dim taxp As Integer = CInt(Val(MyData.Rows(i).Item("dv_taxid").ToString))
                    Dim medi As Integer = CInt(Val(MyData.Rows(i).Item("dv_medida").ToString))
                    Dim imark As Integer = CInt(Val(MyData.Rows(i).Item("dv_iddeparta").ToString))
                    newarr(5) = DevTaxNameSTR(taxp)
                    newarr(6) = DevUniMedidaStr(medi)
                    newarr(7) = MyData.Rows(i).Item("dv_garantia").ToString
                    newarr(8) = CStr(imark)
                    Dim costox As Double = CDbl(Reemplazardecimales(MyData.Rows(i).Item("dv_costo").ToString))
                    newarr(11) = Lcurr & My_Formati(costox, decTot, 1)
                    newarr(12) = CStr(Val(MyData.Rows(i).Item("dv_obliga").ToString))
                    newarr(13) = CStr(Val(MyData.Rows(i).Item("dv_cce").ToString))
                    newarr(14) = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("dv_vencelote").ToString)
                    newarr(15) = CStr(Val(MyData.Rows(i).Item("dv_ubica").ToString))

                    newarr(16) = Reemplazardecimales(MyData.Rows(i).Item("dv_dctos").ToString)
                    newarr(17) = Reemplazardecimales(MyData.Rows(i).Item("dv_comision").ToString)
                    newarr(18) = MyData.Rows(i).Item("dv_lotes").ToString
                    newarr(19) = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("dv_fechalote").ToString)
                    newarr(20) = CStr(Val(MyData.Rows(i).Item("dv_talla").ToString))
                    newarr(21) = CStr(Val(MyData.Rows(i).Item("dv_color").ToString))

                    newarr(22) = MyData.Rows(i).Item("dv_empaque").ToString
                    newarr(23) = Reemplazardecimales(MyData.Rows(i).Item("dv_qtyemp").ToString)
                    newarr(24) = MyData.Rows(i).Item("dv_utcode").ToString
                    newarr(25) = Reemplazardecimales(MyData.Rows(i).Item("dv_taxvalue").ToString)
                    newarr(26) = CStr(Val(MyData.Rows(i).Item("dv_msellers").ToString))
                    newarr(27) = CStr(Val(MyData.Rows(i).Item("dv_thirds").ToString))
                    newarr(28) = MyData.Rows(i).Item("dv_ref").ToString
                    Dim cdepw As Integer = CInt(Val(MyData.Rows(i).Item("dv_idsupdep").ToString))
                    newarr(29) = CStr(cdepw)
                    newarr(30) = Reemplazardecimales(MyData.Rows(i).Item("dv_devueltos").ToString)
                    newarr(31) = Reemplazardecimales(MyData.Rows(i).Item("dv_litros").ToString)
                    newarr(32) = CStr(Val(MyData.Rows(i).Item("dv_grados").ToString))
                    newarr(33) = MyData.Rows(i).Item("dv_especie").ToString

                    obF.Rows.Add(newarr)
                    icont += 1
                Next
            End If
            CN_Close(CoN)
            If icont > 0 Then Return True
            Return False
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Holds the balloon tip shown last so the next call can dispose it first, leaving at most one
    ''' balloon from this helper on screen.
    ''' </summary>
    Private LastToolt As ToolTip

    ''' <summary>
    ''' Shows Lmsg as an information balloon over Nobjet for Ntime milliseconds. Nobjet must
    ''' implement IWin32Window, as a control does; otherwise the cast fails and the error is
    ''' swallowed with nothing shown.
    ''' </summary>
    Friend Sub MensajeEmergenteTopText(Lmsg As String, Nobjet As Object, Ntime As Integer)
        Dim Objecto As Object = Nobjet
        If LastToolt IsNot Nothing Then LastToolt.Dispose()
        Dim toolt As New ToolTip
        LastToolt = toolt

        Try
            toolt.IsBalloon = True
            toolt.ToolTipIcon = ToolTipIcon.Info
            toolt.Show(Lmsg, DirectCast(Objecto, IWin32Window), Ntime)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether any pseudoprod row has pcodeasoc equal to Bfind. An empty Bfind leaves via
    ''' Exit Function, returning the default False without opening a connection.
    ''' </summary>
    Friend Function GetPseudoCod(Bfind As String) As Boolean
        If Bfind = "" Then Exit Function
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from pseudoprod where pcodeasoc=@pcodeasoc"
        ' Parameters is cleared first because MyCommand is shared and may still carry parameters
        ' from an earlier call.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@pcodeasoc", Bfind)
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim result As Boolean = False
            If MyData.Rows.Count > 0 Then result = True
            CN_Close(CoN)
            Return result
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
End Module
