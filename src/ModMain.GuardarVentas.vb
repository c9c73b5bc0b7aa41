' Loads and saves sales documents. MostrarReciboHistorico reads a stored sale header from the
' ventas table and fills the labels of the EmiteRecibos form; it uses the shared MyCommand,
' MyAdapter, MyData and CoN objects, calling ConectaLe first and CN_Close afterwards.
' GuardaVenta_New walks a DataGridView of sale lines, normalizes each row's cells and calls
' Inst_Add_ProdVentas once per row to insert it into docventas. GuardaVentaVOLD writes the same
' grid rows to an encrypted .low file in a per-date folder. Inst_Add_ProdVentas and
' Inst_Ingresso_itemsINOut each open their own MySQL connection from the module settings and
' insert a single row with named parameters.
Imports System.Runtime.CompilerServices

Partial Module ModMain

    '0 - IMPRIME RECIBO DEL HISTORICO 
    Friend Function MostrarReciboHistorico(ByVal npedido As String, ByVal ndoc As String,
                                        ByVal eltipo As String, ByVal NuevoFormato As Byte) As Boolean

        ' If ConectaLe reports failure, the method returns False before touching the form, so the
        ' labels keep whatever they showed before.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return False
        End If

        ' A fresh DataTable is needed because Fill appends rows, and an old table could still hold
        ' results from an earlier query.
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Val turns npedido into a number, so "12abc" becomes 12 and "abc" becomes 0. Single
        ' quotes are stripped from eltipo before it is wrapped in quotes.
        Dim myCom2 As String = "fpedid=" & Val(npedido) & " and ftipo=" & "'" & Replace(eltipo, "'", "") & "'"
        MyCommand.CommandText = "select * from ventas where " & myCom2 & ""
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' VB names are case-insensitive, so nPedido is the npedido parameter itself; it is
            ' cleared once the query text is built and later holds the stored fpedid.
            nPedido = ""
            'forzamos que retorne usa vez cargados los elementos
            Dim elfin As Boolean = False
            Dim eldoc As String = ""
            ' Only the first matching row is read. When nothing matches, elfin stays False and no
            ' label is changed.
            If MyData.Rows.Count > 0 Then
                eldoc = MyData.Rows(0)("ftipo").ToString
                EmiteRecibos.Lbltiporecibo.Text = eldoc
                nPedido = MyData.Rows(0)("fpedid").ToString
                EmiteRecibos.lblPedidoInterno.Text = nPedido
                EmiteRecibos.LblFechaEmite.Text = FechaFormatedCustomFromYMD(MyData.Rows(0)("fdate").ToString)
                EmiteRecibos.LblHora.Text = MyData.Rows(0)("fhora").ToString
                EmiteRecibos.LblEquipo.Text = MyData.Rows(0)("fequipo").ToString
                EmiteRecibos.LblUsuario.Text = MyData.Rows(0)("fuser").ToString
                ' The message is kept in Tag rather than Text, so this method does not display it.
                EmiteRecibos.lblconcepto.Tag = MyData.Rows(0)("fmensaje").ToString

                EmiteRecibos.LblRifCliente.Text = MyData.Rows(0)("fclienterif").ToString
                EmiteRecibos.LblNClientes.Text = MyData.Rows(0)("fclienten").ToString
                EmiteRecibos.LblNroDoc.Text = MyData.Rows(0)("fnumero").ToString
                ' Val makes a missing or non-numeric client id show as 0.
                EmiteRecibos.LblIdCliente.Text = Val(MyData.Rows(0)("fclienteid").ToString)

                ' CDbl throws on an empty or non-numeric ftotal, which sends control to the Catch
                ' and a False return. A stored total of -150.5 is shown as 150.5, formatted with
                ' decTot decimals.
                Dim tot As Double = CDbl(MyData.Rows(0)("ftotal").ToString)
                EmiteRecibos.LblTotalRecibo.Text = My_Formati(Math.Abs(tot), decTot, 1)
                EmiteRecibos.LblMoneda.Text = MyData.Rows(0)("fmoneda").ToString
                EmiteRecibos.LblTasaCambio.Text = CDbl(MyData.Rows(0)("fameri").ToString)
                ' An empty stored currency falls back to the module value Mone.
                If EmiteRecibos.LblMoneda.Text = "" Then
                    EmiteRecibos.LblMoneda.Text = Mone.ToString
                End If
                ' CDbl of an empty fameri throws here, so a missing rate also ends in the Catch.
                EmiteRecibos.LblTasaCambio.Text = CDbl(MyData.Rows(0)("fameri").ToString)
                If Not IsNumeric(EmiteRecibos.LblTasaCambio.Text) Then
                    EmiteRecibos.LblTasaCambio.Text = 0
                End If
                ' The label text is parsed back and reformatted so the rate uses the same decTot
                ' precision as the total.
                EmiteRecibos.LblTasaCambio.Text = My_Formati(CDbl(EmiteRecibos.LblTasaCambio.Text), decTot, 1)

                elfin = True
            End If


            ' The shared connection is closed on both the success path and the error path before
            ' returning.
            CN_Close(CoN)

            Return elfin
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Ante is read two ways: DevTipoDocumentoSoloPagosByte gives TDX, which is sent as dv_freenow,
    ''' and DevCodDocTipoINT gives dv_ndocstyle. LGlobalDesc, LTasa1 and LTasa2 are copied unchanged
    ''' to every line.
    ''' </summary>
    Friend Function GuardaVenta_New(ByVal obji As Object, ByVal Npedido As Integer, ByVal Ante As String,
                                   ByVal Ndate As String,
                                   ByVal LGlobalDesc As Double, LTasa1 As Double, LTasa2 As Double) As Boolean
        ' The conversion of obji and the TDX lookup run before the Try, so an object that is not a
        ' DataGridView throws to the caller instead of being logged.
        Dim AQUI As DataGridView = obji
        Dim TDX As Integer = DevTipoDocumentoSoloPagosByte(Ante)
        Dim ncuenta As Integer = 0
        Try
            ' Para facturas y/o presupuestos guarda productos
            Dim f As Integer
            For f = 0 To AQUI.Rows.Count - 1
                ' Column 25 is recomputed from the tax in column 5 before the row is copied, so
                ' the saved tax value comes from the current lookup. This also writes the value
                ' back into the visible grid.
                AQUI.Item(25, f).Value = DevTaxNowValorDbl(AQUI.Item(5, f).Value)
                ' Mostramos el valor de cada celda.
                Dim fila(34) As String
                Dim c As Integer
                For c = 0 To AQUI.ColumnCount - 1
                    'HOY GUARDAMOS TODOS LOS ELEMENTOS
                    fila(c) = AQUI.Item(c, f).Value
                Next

                'dv_idpedido,dv_code,dv_ref,dv_qty,dv_details,dv_priceunit,dv_taxid,dv_medida,
                'dv_garantia,dv_extras,dv_iddeparta,dv_idsupdep,dv_seriales,dv_costo,dv_obliga,
                'dv_cce,dv_vencelote,dv_ubica,dv_dctos,dv_comision,dv_lotes,dv_fechalote,
                'dv_talla,dv_color,dv_empaque,dv_qtyemp,dv_utcode,dv_taxvalue,dv_msellers,
                'dv_thirds,dv_devueltos,dv_dateseals,dv_moneda,	dv_freenow	,dv_globaldesc,dv_tasac1,dv_tasac2,dv_idthirds

                Dim idITaxid As Integer = If(IsNumeric(fila(5)), fila(5), DevTaxNameINT(fila(5)))
                'medida 
                Dim idMedida As Integer = If(IsNumeric(fila(6)), fila(6), DevUniMedidaInt(fila(6)))
                'departamento
                Dim idDepa As Integer = If(IsNumeric(fila(8)), fila(8), DevolverDepartayMarcaINT(0, fila(8)))
                ' Numeric cells get 0 and date cells get "01/01/2001" so the CDbl and CDate calls
                ' below do not throw. Day and month are both 1, so that date reads the same in
                ' either day-first or month-first cultures.
                If Not IsNumeric(fila(11)) Then
                    fila(11) = 0
                End If
                If Not IsDate(fila(14)) Then
                    fila(14) = "01/01/2001"
                End If
                'dv_ubica
                If Not IsNumeric(fila(16)) Then
                    fila(16) = 0
                End If
                'dv_comision

                If Not IsNumeric(fila(17)) Then
                    fila(17) = 0
                End If

                If Not IsDate(fila(19)) Then
                    fila(19) = "01/01/2001"
                End If

                If Not IsNumeric(fila(25)) Then
                    fila(25) = 0
                End If
                If Not IsNumeric(fila(27)) Then
                    fila(27) = 0
                End If

                ' Column 29 is resolved with selector 1 of DevolverDepartayMarcaINT, where the
                ' department uses 0, and the result is sent as dv_idsupdep.
                Dim idMarca As Integer = If(IsNumeric(fila(29)), fila(29), DevolverDepartayMarcaINT(1, fila(29)))


                If Not IsNumeric(fila(30)) Then
                    fila(30) = 0
                End If

                ' dv_dateseals,dv_moneda,dv_freenow,dv_globaldesc,
                'dv_tasac1,dv_tasac2,dv_idthirds
                If Not IsNumeric(fila(33)) Then
                    fila(33) = 0
                End If

                ' Grid column to parameter mapping: 0 qty, 1 code, 28 ref, 2 details, 3 price, 10
                ' seriales, 30 devueltos, 31 idthirds, and 33 goes last as dv_qtypiezas. Columns
                ' 0, 3 and 23 get no default, so non-numeric text in them throws.
                ' Inst_Add_ProdVentas returns False on its own errors, so a failed row is simply
                ' not counted and the loop continues.
                If Inst_Add_ProdVentas(Npedido, fila(1), fila(28), CDbl(fila(0)), fila(2), CDbl(fila(3)), idITaxid, idMedida, fila(7),
                                           fila(9), idDepa, idMarca, fila(10), CDbl(fila(11)),
                                           Val(fila(12)), Val(fila(13)), CDate(fila(14)),
                                           Val(fila(15)), CDbl(fila(16)), CDbl(fila(17)), fila(18),
                                           CDate(fila(19)), Val(fila(20)), Val(fila(21)), fila(22),
                                           CDbl(fila(23)), fila(24), CDbl(fila(25)), Val(fila(26)),
                                           CDbl(fila(27)), Val(fila(30)), CDate(Ndate), 0, TDX, LGlobalDesc,
                                           LTasa1, LTasa2, DevCodDocTipoINT(Ante), Val(fila(31)), CDbl(fila(33))) Then
                    ncuenta += 1
                End If
                'fin actualizamos los registros de factura
            Next
            ' This returns True only when every grid row was saved, and an empty grid returns
            ' False. Lines inserted before an exception stay in docventas.
            If ncuenta > 0 AndAlso ncuenta = AQUI.Rows.Count Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' The error is logged with the document type so the failing save can be identified.
            Errores_locales(Err.Number, ex.Message, "Guardando lista de productos en Ventas " & Ante)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' This variant writes the grid to a file instead of the database; the attribute keeps the
    ''' method from being inlined or optimized. Each grid row becomes one tab-joined line, encrypted
    ''' by EncryptStr with the fixed key shown.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining Or MethodImplOptions.NoOptimization)>
    Friend Function GuardaVentaVOLD(ByVal obji As Object, ByVal nfile As String, ByVal ante As String, ByVal ndate As String, ByVal nrutalocal As Short) As Boolean
        Dim AQUI As DataGridView = obji
        ' With nrutalocal = 1 the base is RutaLocal; any other value keeps RutaMain.
        Dim donde As String = RutaMain.ToString & EmpFolder & "Ventas\" & ndate
        If nrutalocal = 1 Then
            donde = RutaLocal.ToString & EmpFolder & "Ventas\" & ndate
        End If

        If Not My.Computer.FileSystem.DirectoryExists(donde) Then
            My.Computer.FileSystem.CreateDirectory(donde)
        End If
        ' No separator is added after ndate, so the file lands inside the created folder only when
        ' ndate ends in a backslash.
        Dim laruta As String = donde & ante & nfile & ".low"
        Try
            ' OpenMode.Output replaces any existing file with the same name, so saving again
            ' rewrites the whole list.
            FileOpen(1, laruta, OpenMode.Output)
            Dim f As Integer
            For f = 0 To AQUI.Rows.Count - 1
                ' The same tax refresh as in GuardaVenta_New is applied before the row is written.
                AQUI.Item(25, f).Value = DevTaxNowValorDbl(AQUI.Item(5, f).Value)
                ' Mostramos el valor de cada celda.
                Dim fila As String = ""
                Dim c As Integer
                For c = 0 To AQUI.ColumnCount - 1
                    'HOY GUARDAMOS TODOS LOS ELEMENTOS
                    fila &= AQUI.Item(c, f).Value & Chr(9)
                Next
                PrintLine(1, EncryptStr(fila, "1082"))
            Next
            FileClose(1)
            Return True
        Catch ex As Exception
            ' Closing file number 1 in the Catch releases the handle even when a write fails
            ' midway.
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Guardando lista de productos en Ventas " & ante)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts one docventas line. Text values have single quotes removed and are cut to length,
    ''' and dates are sent as text in the form FechaFormatedYMD returns. The result is True only
    ''' when the insert ran without an exception.
    ''' </summary>
    Public Function Inst_Add_ProdVentas(ByVal dv_idpedido As Integer, ByVal dv_code As String,
                                       ByVal dv_ref As String, ByVal dv_qty As Double, ByVal dv_details As String,
                                       ByVal dv_priceunit As Double,
                                       ByVal dv_taxid As Integer, ByVal dv_medida As Integer,
                                       ByVal dv_garantia As String, ByVal dv_extras As String,
                                       ByVal dv_iddeparta As Integer, ByVal dv_idsupdep As Integer,
                                       ByVal dv_seriales As String, ByVal dv_costo As Double,
                                       ByVal dv_obliga As Integer, ByVal dv_cce As Integer,
                                       ByVal dv_vencelote As Date, ByVal dv_ubica As Integer,
                                       ByVal dv_dctos As Double, ByVal dv_comision As Double,
                                       ByVal dv_lotes As String, ByVal dv_fechalote As Date,
                                       ByVal dv_talla As Integer, ByVal dv_color As Integer,
                                       ByVal dv_empaque As String, ByVal dv_qtyemp As Double,
                                       ByVal dv_utcode As String, ByVal dv_taxvalue As Double,
                                       ByVal dv_msellers As Integer, ByVal dv_thirds As Integer,
                                       ByVal dv_Devueltos As Double, ByVal dv_dateseals As Date,
                                       ByVal dv_moneda As Integer, ByVal dv_freenow As Integer,
                                       ByVal dv_globaldesc As Double, dv_tasac1 As Double, dv_tasac2 As Double,
                                       ByVal dv_ndocstyle As Integer, dv_idthirds As Integer, dv_qtypiezas As Double) As Boolean
        ' The parameters are bound by name, so the column order here need not match the argument
        ' order, for example dv_qtypiezas before dv_idthirds.
        Dim mycommand_insert As String = "INSERT INTO docventas(dv_idpedido,dv_code,dv_ref,dv_qty,dv_details," _
                   & "dv_priceunit,dv_taxid,dv_medida,dv_garantia,dv_extras,dv_iddeparta,dv_idsupdep," _
                   & "dv_seriales,dv_costo,dv_obliga,dv_cce,dv_vencelote,dv_ubica,dv_dctos,dv_comision," _
                    & "dv_lotes,dv_fechalote,dv_talla,dv_color,dv_empaque,dv_qtyemp,dv_utcode,dv_taxvalue," _
                    & "dv_msellers,dv_thirds,dv_devueltos,dv_dateseals,dv_moneda,dv_freenow,dv_globaldesc,
                       dv_tasac1,dv_tasac2,dv_ndocstyle,dv_qtypiezas,dv_idthirds) " _
                     & "VALUES(@dv_idpedido,@dv_code,@dv_ref,@dv_qty,@dv_details," _
                     & "@dv_priceunit,@dv_taxid,@dv_medida,@dv_garantia,@dv_extras,@dv_iddeparta,@dv_idsupdep," _
                     & "@dv_seriales,@dv_costo,@dv_obliga,@dv_cce,@dv_vencelote,@dv_ubica,@dv_dctos,@dv_comision," _
                     & "@dv_lotes,@dv_fechalote,@dv_talla,@dv_color,@dv_empaque,@dv_qtyemp,@dv_utcode,@dv_taxvalue," _
                     & "@dv_msellers,@dv_thirds,@dv_devueltos,@dv_dateseals,@dv_moneda,@dv_freenow,@dv_globaldesc," _
                     & "@dv_tasac1,@dv_tasac2,@dv_ndocstyle,@dv_qtypiezas,@dv_idthirds)"
        ' Connection settings are rebuilt from the module values on each call, with TimeOutMainSql
        ' as the connect timeout.
        Dim dbConnectionString6 = New MySql.Data.MySqlClient.MySqlConnectionStringBuilder()
        dbConnectionString6.Server = ModMain.Ser_localHost
        dbConnectionString6.Database = ModMain.DBGlobal
        dbConnectionString6.UserID = ModMain.UserDordaBexRoot
        dbConnectionString6.Password = ModMain.PassDordaBexRoot
        dbConnectionString6.ConnectionTimeout = TimeOutMainSql
        Dim elreturn As Boolean = False
        Try
            ' A new connection is opened and closed for each line. Any exception is logged and
            ' ends in a False return.
            Using cn12 As New MySql.Data.MySqlClient.MySqlConnection(dbConnectionString6.ToString)
                cn12.Open()

                Dim cms As New MySql.Data.MySqlClient.MySqlCommand(mycommand_insert, cn12)
                cms.Parameters.AddWithValue("@dv_idpedido", dv_idpedido)
                ' For code and ref, quotes are removed first and the text is cut to 15 characters
                ' afterwards. For details and empaque the text is cut first, so "O'Neil" cut to 5
                ' gives "O'Nei" and then "ONei", only 4 characters.
                cms.Parameters.AddWithValue("@dv_code", Microsoft.VisualBasic.Left(Replace(dv_code, "'", ""), 15))
                cms.Parameters.AddWithValue("@dv_ref", Microsoft.VisualBasic.Left(Replace(dv_ref, "'", ""), 15))
                cms.Parameters.AddWithValue("@dv_qty", dv_qty)
                cms.Parameters.AddWithValue("@dv_details", Replace(Left(dv_details, 200), "'", ""))
                cms.Parameters.AddWithValue("@dv_priceunit", dv_priceunit)
                cms.Parameters.AddWithValue("@dv_taxid", dv_taxid)
                cms.Parameters.AddWithValue("@dv_medida", dv_medida)
                cms.Parameters.AddWithValue("@dv_garantia", Microsoft.VisualBasic.Left(Replace(dv_garantia, "'", ""), 70))
                cms.Parameters.AddWithValue("@dv_extras", Microsoft.VisualBasic.Left(Replace(dv_extras, "'", ""), 70))
                cms.Parameters.AddWithValue("@dv_iddeparta", dv_iddeparta)
                cms.Parameters.AddWithValue("@dv_idsupdep", dv_idsupdep)
                cms.Parameters.AddWithValue("@dv_seriales", Microsoft.VisualBasic.Left(Replace(dv_seriales, "'", ""), 1500))
                cms.Parameters.AddWithValue("@dv_costo", dv_costo)
                cms.Parameters.AddWithValue("@dv_obliga", dv_obliga)
                cms.Parameters.AddWithValue("@dv_cce", dv_cce)
                ' Each date goes through CStr, which uses the current culture's format, before
                ' FechaFormatedYMD turns it into the text that is stored.
                cms.Parameters.AddWithValue("@dv_vencelote", FechaFormatedYMD(CStr(dv_vencelote)))
                cms.Parameters.AddWithValue("@dv_ubica", dv_ubica)
                cms.Parameters.AddWithValue("@dv_dctos", dv_dctos)
                cms.Parameters.AddWithValue("@dv_comision", dv_comision)
                cms.Parameters.AddWithValue("@dv_lotes", Microsoft.VisualBasic.Left(Replace(dv_lotes, "'", ""), 20))
                cms.Parameters.AddWithValue("@dv_fechalote", FechaFormatedYMD(CStr(dv_fechalote)))
                cms.Parameters.AddWithValue("@dv_talla", dv_talla)
                cms.Parameters.AddWithValue("@dv_color", dv_color)
                cms.Parameters.AddWithValue("@dv_empaque", Replace(Left(dv_empaque, 5), "'", ""))
                cms.Parameters.AddWithValue("@dv_qtyemp", dv_qtyemp)
                cms.Parameters.AddWithValue("@dv_utcode", Microsoft.VisualBasic.Left(Replace(dv_utcode, "'", ""), 18))
                cms.Parameters.AddWithValue("@dv_taxvalue", dv_taxvalue)
                cms.Parameters.AddWithValue("@dv_msellers", dv_msellers)
                cms.Parameters.AddWithValue("@dv_thirds", dv_thirds)
                cms.Parameters.AddWithValue("@dv_devueltos", dv_Devueltos)
                cms.Parameters.AddWithValue("@dv_dateseals", FechaFormatedYMD(CStr(dv_dateseals)))
                cms.Parameters.AddWithValue("@dv_moneda", dv_moneda)
                cms.Parameters.AddWithValue("@dv_freenow", dv_freenow)
                cms.Parameters.AddWithValue("@dv_globaldesc", dv_globaldesc)
                cms.Parameters.AddWithValue("@dv_tasac1", dv_tasac1)
                cms.Parameters.AddWithValue("@dv_tasac2", dv_tasac2)
                cms.Parameters.AddWithValue("@dv_ndocstyle", dv_ndocstyle)
                cms.Parameters.AddWithValue("@dv_qtypiezas", dv_qtypiezas)
                cms.Parameters.AddWithValue("@dv_idthirds", dv_idthirds)
                cms.ExecuteNonQuery()
                cn12.Close()
                ' elreturn becomes True only after ExecuteNonQuery finishes without throwing.
                elreturn = True
            End Using

        Catch ex As Exception
            ' The log names the order number. The method then returns the False value still held
            ' in elreturn.
            Errores_locales(Err.Number, ex.Message, "Guardando producto en Ventas " & dv_idpedido)
        End Try
        Return elreturn
    End Function
    Public Function Inst_Ingresso_itemsINOut(ByVal icode As String, ByVal idate As String, ByVal idescribe As String,
                                           ByVal iqty As Double, ByVal idoc_pedido As Integer) As Boolean
        '
        'pide el código, la fecha, la descripcion y
        'la cantidad y retorna si se logró o no insertarlo
        'en la tabla de ingresos
        Dim mycommand_insert As String = "INSERT INTO inproducts(icode,idate,idescribe,iqty,idoc_pedido) " _
                               & "VALUES(@icode,@idate,@idescribe,@iqty,@idoc_pedido)"
        Dim lafecha As String = FechaFormatedYMD(idate)
        ' A Nothing idescribe throws here, before the Try, so that exception reaches the caller.
        Dim ladescripcion As String = idescribe.Replace("'", "")
        ' The quantity is sent as the text PrepararMontosDBLparaDB returns rather than as a
        ' Double.
        Dim lacantidad As String = PrepararMontosDBLparaDB(CStr(iqty))
        Dim dbConnectionString5 = New MySql.Data.MySqlClient.MySqlConnectionStringBuilder() 'create a settings object
        dbConnectionString5.Server = ModMain.Ser_localHost    'define all the settings needed
        dbConnectionString5.Database = ModMain.DBGlobal
        dbConnectionString5.UserID = ModMain.UserDordaBexRoot
        dbConnectionString5.Password = ModMain.PassDordaBexRoot
        dbConnectionString5.ConnectionTimeout = TimeOutMainSql
        Dim elreturn As Boolean = False
        Try
            Using cn11 As New MySql.Data.MySqlClient.MySqlConnection(dbConnectionString5.ToString)
                cn11.Open()

                Dim cms As New MySql.Data.MySqlClient.MySqlCommand(mycommand_insert, cn11)
                ' The code is passed as received, with no quote removal or truncation, unlike the
                ' description.
                cms.Parameters.AddWithValue("@icode", icode)
                cms.Parameters.AddWithValue("@idate", lafecha)
                cms.Parameters.AddWithValue("@idescribe", ladescripcion)
                cms.Parameters.AddWithValue("@iqty", lacantidad)
                cms.Parameters.AddWithValue("@idoc_pedido", idoc_pedido)
                cms.ExecuteNonQuery()
                cn11.Close()
                elreturn = True
            End Using

        Catch ex As Exception

        End Try
        ' elreturn stays False when the connection or the insert fails; that exception is
        ' swallowed without logging, unlike in Inst_Add_ProdVentas.
        Return elreturn
    End Function

End Module
