Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Partial Module ModMain


#Region "DEUDAS AGREGADAS POR EL SISTEMA DE COBRO"


    Friend Function DevDocumentoIDCreditoClientes(ByVal idcliente As Integer, ByVal ndoc As String, ByVal nfecha As String) As Integer
        ' The function name also serves as the return value, so every Exit Function before the
        ' query yields 0. This covers the case where idcliente is 0.
        DevDocumentoIDCreditoClientes = 0
        If idcliente = 0 Then
            Exit Function
        End If

        ' When ConectaLe returns False, the function leaves with the 0 set above and never builds
        ' the query.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Function
        End If

        Dim TXTadd As String = " and ldocnumber=@ndoc"
        Dim RetornO As Integer
        ' MyData, MyCommand, MyAdapter and CoN are module-level objects that
        ' VerificarSiHayPagosVinculadosaReferencia also uses. Each of these methods re-points them
        ' at CoN and a fresh table before its own query.
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select lyo from deudacustomerlist where lidcliente=" & idcliente & TXTadd
        ' Parameters are cleared because MyCommand is shared and may still hold parameters from an
        ' earlier query. A Nothing ndoc is sent as an empty string.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@ndoc", If(ndoc, ""))
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' When several rows match, only the first lyo is returned. With no rows, RetornO keeps
            ' its default of 0.
            If MyData.Rows.Count > 0 Then
                RetornO = CInt(MyData.Rows(0).Item("lyo").ToString)
            End If
            ' CoN is closed on the success path and on the error path. A failed query returns 0,
            ' the same as no match.
            CN_Close(CoN) : Return RetornO
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' When idCuenta is 0 this inserts a new supplier debt row, and otherwise it rewrites the row
    ''' whose lyo equals idCuenta. The result is whatever CrearVarios reports.
    ''' </summary>
    Public Function Inst_CrearEditarDeudaSupplierxDocs(ByVal idCuenta As Integer, ByVal tipoDeuda As Byte,
                                            ByVal idCliente As Integer, ByVal pedidoNro As Integer, ByVal itipodoc As Byte, ByVal nroDoc As String,
                                            ByVal fechaEmite As String, ByVal fechaVence As String,
                                            ByVal monedaDeuda As Byte, ByVal TotalDeuda As Double,
                                            ByVal TotalPagado As Double, ByVal TasaCambioV As Double,
                                            ByVal lstatus As Byte, ByVal idReferenciaCompraVenta As Integer, ByVal fechaUltimoPago As String,
                                            ByVal idCaja As Integer, ByVal NombreOperador As String,
                                            ByVal CampoVacioINt As Integer, ByVal observacionesDetalle As String) As Boolean

        ' Empty dates are filled before formatting. A missing expiry date copies the issue date,
        ' which may itself have just become DateDefault, so these two lines must stay in this
        ' order.
        If fechaEmite = "" Then fechaEmite = DateDefault
        If fechaVence = "" Then fechaVence = fechaEmite
        If fechaUltimoPago = "" Then fechaUltimoPago = DateDefault

        Dim ssQL As String = ""
        ' Comparing to Nothing also matches "". Either way NombreOperador becomes a real string,
        ' so the .Replace call on it below has something to work on.
        If NombreOperador = Nothing Then NombreOperador = ""
        ' Text fields have single quotes removed, are cut to 50 characters (30 for
        ' observacionesDetalle) and are then escaped. Amounts go through PrepararMontosDBLparaDB.
        If idCuenta = 0 Then
            'CREAR DEUDA
            ssQL = "INSERT INTO deudasupplierlist(lidtipodeuda,lidcliente,lpedidodoc,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio,lstatus,lidreferencia,lfechapagoultima,lidcaja,loperador,lobservaciones,lvinculo) VALUES(" & tipoDeuda & "," & idCliente & "," & pedidoNro & "," & itipodoc & ",'" & MySqlHelper.EscapeString(Left(nroDoc.Replace("'", ""), 50)) & "','" & FechaFormatedYMD(fechaEmite) & "','" & FechaFormatedYMD(fechaVence) & "'," & monedaDeuda & "," & PrepararMontosDBLparaDB(TotalDeuda) & "," & PrepararMontosDBLparaDB(TotalPagado) & "," & PrepararMontosDBLparaDB(TasaCambioV) & "," & lstatus & "," & idReferenciaCompraVenta & ",'" & FechaFormatedYMD(fechaUltimoPago) & "'," & idCaja & ",'" & MySqlHelper.EscapeString(Left(NombreOperador.Replace("'", ""), 50)) & "','" & MySqlHelper.EscapeString(Left(observacionesDetalle.Replace("'", ""), 30)) & "'," & CampoVacioINt & ")"
        Else
            ' The UPDATE writes every column except ltotalpagado, so the TotalPagado argument only
            ' takes effect on insert. Payments already posted by
            ' Inst_AbonarDevolverDeudaSupplierDocs survive an edit.
            ssQL = "UPDATE deudasupplierlist Set lidtipodeuda=" & tipoDeuda & ",lidcliente=" & idCliente & ",lpedidodoc=" & pedidoNro & ",ltipodoc=" & itipodoc & ",ldocnumber='" & MySqlHelper.EscapeString(Left(nroDoc.Replace("'", ""), 50)) & "',lfecha='" & FechaFormatedYMD(fechaEmite) & "',lfechavence='" & FechaFormatedYMD(fechaVence) & "',lmonedeuda=" & monedaDeuda & ",ltotaldeuda=" & PrepararMontosDBLparaDB(TotalDeuda) & ",ltasacambio=" & PrepararMontosDBLparaDB(TasaCambioV) & ",lstatus=" & lstatus & ",lidreferencia=" & idReferenciaCompraVenta & ",lfechapagoultima='" & FechaFormatedYMD(fechaUltimoPago) & "',lidcaja=" & idCaja & ",loperador='" & MySqlHelper.EscapeString(Left(NombreOperador.Replace("'", ""), 50)) & "',lobservaciones='" & MySqlHelper.EscapeString(Left(observacionesDetalle.Replace("'", ""), 30)) & "',lvinculo=" & CampoVacioINt & " WHERE lyo=" & idCuenta
        End If
        Return CrearVarios(ssQL, 1)
    End Function

    ''' <summary>
    ''' Overwrites only the currency, total debt, amount paid and exchange rate of one row. Dates,
    ''' status and document fields keep their values.
    ''' </summary>
    Public Function Inst_AjustarSaldoDeudaSupplierxDocs(ByVal idCuenta As Integer, ByVal TotalDeuda As Double, ByVal TotalPagado As Double, ByVal TasaCambiov As Double, ByVal LmonedaDeuda As Byte) As Boolean
        Dim ssQL As String = "UPDATE deudasupplierlist Set lmonedeuda=" & LmonedaDeuda & ",ltotaldeuda=" & PrepararMontosDBLparaDB(TotalDeuda) & ",ltotalpagado=" & PrepararMontosDBLparaDB(TotalPagado) & ",ltasacambio=" & PrepararMontosDBLparaDB(TasaCambiov) & " WHERE lyo=" & idCuenta
        Return CrearVarios(ssQL, 1)
    End Function

    ''' <summary>
    ''' Changes ltotalpagado inside the database by adding or subtracting, so the change works from
    ''' the stored value rather than from a value read earlier by the caller.
    ''' </summary>
    Public Function Inst_AbonarDevolverDeudaSupplierDocs(ByVal idCuenta As Integer, ByVal TotalAbonado As Double, ByVal fechaUltimoPago As String, ByVal TruePagaFalseResta As Boolean) As Boolean
        If fechaUltimoPago = "" Then fechaUltimoPago = DateDefault

        ' True adds the amount and False subtracts it. For example, a stored 99.999 with 10 added
        ' becomes round(99.999,2)+10 = 110.00, and a stored 100 with 10 subtracted becomes 90.
        Dim signo As Char = "+"c
        If Not TruePagaFalseResta Then signo = "-"c
        ' Every posting, in either direction, also resets lstatus to 0 and stamps lfechapagoultima
        ' with the given date, or with DateDefault when the date is empty.
        Dim ssQL As String = "UPDATE deudasupplierlist Set ltotalpagado=round(ltotalpagado,2)" & signo & PrepararMontosDBLparaDB(TotalAbonado) & ",lfechapagoultima='" & FechaFormatedYMD(fechaUltimoPago) & "',lstatus=0 WHERE lyo=" & idCuenta
        Return CrearVarios(ssQL, 1)
    End Function

    ''' <summary>
    ''' Returns {lyo, lmonedeuda} for the supplier debt with lidcliente idSupplier and lidreferencia
    ''' NroReferencia. If several rows match, the loop overwrites the pair each time, so the last
    ''' row read wins.
    ''' </summary>
    Friend Function DevIDCreditoSupplierAndMoneda(ByVal idSupplier As Integer, ByVal NroReferencia As Integer) As Integer()
        Try
            Dim conStrcuenta As New MySqlConnectionStringBuilder
            conStrcuenta.Server = Ser_localHost
            conStrcuenta.Database = DBGlobal
            conStrcuenta.UserID = UserD3xDRoot
            conStrcuenta.Password = PassD3xDRoot
            conStrcuenta.ConnectionTimeout = TimeOutMainSql
            ' aRegistros(1) declares indices 0 and 1, so the array has two elements even when no
            ' row is read.
            Dim aRegistros(1) As Integer
            Using con As New MySqlConnection(conStrcuenta.ToString)
                con.Open()
                Dim Adic1 As String = " and lidreferencia=" & NroReferencia
                Dim ssql As String = "select lyo,lmonedeuda from deudasupplierlist where lidcliente=" & idSupplier & Adic1
                Dim micommand As New MySqlCommand(ssql, con)
                Using dr As MySqlDataReader = micommand.ExecuteReader()
                    Do While dr.Read
                        aRegistros(0) = dr.GetInt32("lyo")
                        aRegistros(1) = dr.GetInt32("lmonedeuda")
                    Loop
                    con.Close()
                End Using
            End Using
            Return aRegistros
        Catch ex As Exception
            ' New Integer(1) {} is a two-element array of zeros. A failure therefore looks to
            ' callers exactly like "no matching debt".
            Return New Integer(1) {}
        End Try
    End Function

    ''' <summary>
    ''' Reads the exchange rate stored on one debt row. The result is 0 when the row is missing or
    ''' the query fails, and AbonarDeudaSupplierSinNroLyo treats 0 as "no stored rate".
    ''' </summary>
    Friend Function DevTasaCambioSupplierOriginal(ByVal lyo As Integer) As Double
        Try
            Dim conStrcuenta As New MySqlConnectionStringBuilder
            conStrcuenta.Server = Ser_localHost
            conStrcuenta.Database = DBGlobal
            conStrcuenta.UserID = UserD3xDRoot
            conStrcuenta.Password = PassD3xDRoot
            conStrcuenta.ConnectionTimeout = TimeOutMainSql
            Dim NewID As Double = 0
            Using con As New MySqlConnection(conStrcuenta.ToString)
                con.Open()
                Dim ssql As String = "select ltasacambio from deudasupplierlist where lyo=" & lyo
                Dim micommand As New MySqlCommand(ssql, con)
                Using dr As MySqlDataReader = micommand.ExecuteReader()
                    Do While dr.Read
                        NewID = dr.GetDouble("ltasacambio")
                    Loop : con.Close()
                End Using
            End Using
            Return NewID
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Locates a supplier debt by supplier and reference, converts the amount into the debt's
    ''' currency and posts it. UpDown True posts it as a payment and False as a reversal. The
    ''' posting is dated with Main.LblFecaja.Text.
    ''' </summary>
    Friend Function AbonarDeudaSupplierSinNroLyo(ByVal nidproveedor As Integer, ByVal nindiceBusqueda As Integer, ByVal NmontoDeuda As Double, ByVal ntasaCambio As Double,
                                         ByVal UpDown As Boolean) As Boolean
        Dim aDatos() As Integer = DevIDCreditoSupplierAndMoneda(nidproveedor, nindiceBusqueda)
        AbonarDeudaSupplierSinNroLyo = False
        ' DevIDCreditoSupplierAndMoneda always returns two elements, so this test always passes.
        ' The check that decides anything is nIDCuentaCliente > 0 below.
        If aDatos.Length > 1 Then
            Dim nIDCuentaCliente As Integer = aDatos(0)
            Dim nMonedaCxC As Byte = CByte(aDatos(1))
            If nIDCuentaCliente > 0 Then
                ' This applies only for a currency code above 0 with no rate passed in. The rate
                ' stored on the debt is tried first. If that is also 0, the current collection
                ' rate for that currency is used.
                If ntasaCambio = 0 And nMonedaCxC > 0 Then
                    ntasaCambio = DevTasaCambioSupplierOriginal(nIDCuentaCliente)
                    If ntasaCambio = 0 Then ntasaCambio = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(nMonedaCxC))
                End If

                Dim IMvvenAbonos As Double = NmontoDeuda
                ' The amount is divided by the rate and formatted to decTot decimals without
                ' grouping. For example, 500 at rate 40 with decTot 2 gives "12.50", which is
                ' 12.5. Currency 0 or a rate of 0 posts the amount unchanged.
                If nMonedaCxC > 0 And ntasaCambio > 0 Then IMvvenAbonos = CDbl(My_Formati(NmontoDeuda / ntasaCambio, decTot, 0))

                ' The function returns True only when the UPDATE succeeds. A missing debt or a
                ' failed update leaves the False set at the start.
                If Inst_AbonarDevolverDeudaSupplierDocs(nIDCuentaCliente, IMvvenAbonos, Main.LblFecaja.Text, UpDown) Then
                    AbonarDeudaSupplierSinNroLyo = True
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Removes one debt row by its lyo and returns whatever CrearVarios reports.
    ''' </summary>
    Friend Function BorraDeudaSupplier(ByVal iddeudaRegitro As Integer) As Boolean
        Dim ssQL As String = "delete from deudasupplierlist where lyo=" & iddeudaRegitro
        Return CrearVarios(ssQL, 1)
    End Function

    ''' <summary>
    ''' Reports whether any paysinvoice row has pays_idpedidodoc equal to Nrefe. A failed connection
    ''' or query also returns True, so callers treat an error the same as "payments exist".
    ''' </summary>
    Friend Function VerificarSiHayPagosVinculadosaReferencia(ByVal Nrefe As Integer) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return True
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pays_vinculoidpay from paysinvoice where pays_idpedidodoc=" & Nrefe
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim findata As Boolean = False
            If MyData.Rows.Count > 0 Then findata = True
            CN_Close(CoN) : Return findata
        Catch ex As Exception
            CN_Close(CoN)
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Counts rows linked to iddocmento in peislr, pivva and retmcpal whose name column is not
    ''' 'ANULADO'. A single row in any of the three tables gives True. An iddocmento of 0 or less
    ''' skips every query and gives False, and an exception gives True.
    ''' </summary>
    Friend Function VerificarSiHayRetencionesVinculadosaReferencia(ByVal iddocmento As Integer) As Boolean
        Dim cumplesNum As Integer = 0
        Try
            Dim findata As Boolean = False
            Dim conStr As New MySqlConnectionStringBuilder
            conStr.Server = Ser_localHost
            conStr.Database = DBGlobal
            conStr.UserID = UserD3xDRoot
            conStr.Password = PassD3xDRoot
            conStr.ConnectionTimeout = TimeOutMainSql
            Using con As New MySqlConnection(conStr.ToString)
                con.Open()
                ' Each reader is closed by its Using block before the next command runs, which
                ' lets the three queries share one MySqlConnection.
                If iddocmento > 0 Then
                    Dim Adic7 As String = "peempty=" & iddocmento
                    Dim ssql1 As String = "select peempty from peislr where " & Adic7 & " and pename<>'" & "ANULADO" & "'"
                    Dim micommand As New MySqlCommand(ssql1, con)
                    Using dr As MySqlDataReader = micommand.ExecuteReader()
                        Do While dr.Read
                            cumplesNum += 1
                        Loop
                    End Using
                End If
                If iddocmento > 0 Then
                    Dim Adic7 As String = "piempty=" & iddocmento
                    Dim ssql1 As String = "select * from pivva where " & Adic7 & " and piname<>'" & "ANULADO" & "'"
                    Dim micommand As New MySqlCommand(ssql1, con)
                    Using dr As MySqlDataReader = micommand.ExecuteReader()
                        Do While dr.Read
                            cumplesNum += 1
                        Loop
                    End Using
                End If
                If iddocmento > 0 Then
                    Dim Adic7 As String = "pesite=" & iddocmento
                    Dim ssql1 As String = "select pesite from retmcpal where " & Adic7 & " and pename<>'" & "ANULADO" & "'"
                    Dim micommand As New MySqlCommand(ssql1, con)
                    Using dr As MySqlDataReader = micommand.ExecuteReader()
                        Do While dr.Read
                            cumplesNum += 1
                        Loop
                    End Using
                End If
                con.Close()
            End Using
            If cumplesNum > 0 Then findata = True
            Return findata
        Catch ex As Exception
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns True when lbcompras already has a matching row. A positive nref matches on lbref
    ''' alone. Otherwise the date, invoice number and provider ID must all match, with dashes
    ''' removed from the ID to match how Inst_Add_LibroCompras stores lbrif. An error returns False.
    ''' </summary>
    Friend Function BuscarDocumentoEnLibrodeCompras(ByVal nref As Integer, ByVal ndate As String, nrodoc As String, nproveerif As String) As Boolean
        Dim conStr1 As New MySqlConnectionStringBuilder
        conStr1.Server = Ser_localHost
        conStr1.Database = DBGlobal
        conStr1.UserID = UserD3xDRoot
        conStr1.Password = PassD3xDRoot
        conStr1.ConnectionTimeout = TimeOutMainSql
        Dim nCompra As Boolean = False

        Try
            Using con As New MySqlConnection(conStr1.ToString)
                con.Open()
                Dim TXTadd As String = "lbfecha=@lbfecha and lbnfac=@lbnfac and lbrif=@lbrif"
                ' When nref is positive, the WHERE text has no @ placeholders, so the three
                ' parameters added below are ignored by the query. nproveerif.Replace still runs
                ' in that case.
                If nref > 0 Then TXTadd = "lbref=" & nref
                Dim ssql As String = "SELECT lbref FROM lbcompras WHERE " & TXTadd
                Dim micommand As New MySqlCommand(ssql, con)
                micommand.Parameters.AddWithValue("@lbfecha", FechaFormatedYMD(ndate))
                micommand.Parameters.AddWithValue("@lbnfac", If(nrodoc, ""))
                micommand.Parameters.AddWithValue("@lbrif", nproveerif.Replace("-", ""))
                Using dr As MySqlDataReader = micommand.ExecuteReader()
                    Do While dr.Read
                        nCompra = True
                    Loop : con.Close()
                End Using
            End Using
            Return nCompra
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function Inst_Add_LibroCompras(ByVal lbref As String, ByVal lbfecha As String, ByVal lbfechaa As String, ByVal lbrif As String, ByVal lbnombre As String, ByVal lbnfac As String,
                                   ByVal lbnnc As String, ByVal lbctrl As String, ByVal lbtipo As Integer, ByVal lbanula As Integer, ByVal lbnafec As String, ByVal lbtotal As Double, ByVal lbtotalImport As Double,
                                   ByVal lbexento As Double, ByVal lbbase1 As Double, ByVal lbiva1 As Double, ByVal lbbase2 As Double, ByVal lbiva2 As Double, ByVal lbbase3 As Double,
                                   ByVal lbiva3 As Double, ByVal lbvaliv1 As Double, ByVal lbvaliv2 As Double, ByVal lbvaliv3 As Double, ByVal lbbaseimport As Double, ByVal lbivaimport As Double,
                                   ByVal lbreten As Double, ByVal lBasePercibido As Double, ByVal lBaseIgtf As Double, ByVal lrete1 As String, ByVal lrete2 As String, ByVal lgasto As Integer,
                                   ByVal lplanilla As String, ByVal lexpediente As String) As Boolean
        ' These locals fill the fourth base, tax and rate slots and lbimport3 with 0 on every
        ' insert.
        Dim lbimport1 As Double = 0.0#
        Dim lbvaliv4 As Double = 0.0#
        Dim lbbase4 As Double = 0.0#
        Dim lbiva4 As Double = 0.0#
        ' Values map to columns by position. lBasePercibido lands in lbimport1, lBaseIgtf lands in
        ' lbimport2, and the local lbimport1 (0) lands in lbimport3.
        Dim ssql As String = "INSERT INTO lbcompras(lbref,lbfecha,lbfechaa,lbrif,lbnombre,lbnfac,lbnnc,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbtotalImport,lbexento,lbbase1,lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbbaseimport,lbivaimport,lbreten,lbimport1,lbimport2,lbimport3,lrete1,lrete2,lgasto,lplanilla,lexpediente) VALUES(@p0,'" & FechaFormatedYMD(lbfecha) & "','" & FechaFormatedYMD(lbfechaa) & "',@p1,@p2,'" & MySqlHelper.EscapeString(Left(lbnfac.Replace("'", ""), 20)) & "','" & MySqlHelper.EscapeString(Left(lbnnc.Replace("'", ""), 20)) & "','" & MySqlHelper.EscapeString(Left(lbctrl.Replace("'", ""), 20)) & "'," & lbtipo & "," & lbanula & ",'" & MySqlHelper.EscapeString(Left(lbnafec.Replace("'", ""), 20)) & "'," & PrepararMontosDBLparaDB(lbtotal) & "," & PrepararMontosDBLparaDB(lbtotalImport) & "," & PrepararMontosDBLparaDB(lbexento) & "," & PrepararMontosDBLparaDB(lbbase1) & "," & PrepararMontosDBLparaDB(lbiva1) & "," & PrepararMontosDBLparaDB(lbbase2) & "," & PrepararMontosDBLparaDB(lbiva2) & "," & PrepararMontosDBLparaDB(lbbase3) & "," & PrepararMontosDBLparaDB(lbiva3) & "," & PrepararMontosDBLparaDB(lbbase4) & "," & PrepararMontosDBLparaDB(lbiva4) & "," & PrepararMontosDBLparaDB(lbvaliv1) & "," & PrepararMontosDBLparaDB(lbvaliv2) & "," & PrepararMontosDBLparaDB(lbvaliv3) & "," & PrepararMontosDBLparaDB(lbvaliv4) & "," & PrepararMontosDBLparaDB(lbbaseimport) & "," & PrepararMontosDBLparaDB(lbivaimport) & "," & PrepararMontosDBLparaDB(lbreten) & "," & PrepararMontosDBLparaDB(lBasePercibido) & "," & PrepararMontosDBLparaDB(lBaseIgtf) & "," & PrepararMontosDBLparaDB(lbimport1) & ",@p3,@p4," & lgasto & ",@p5,@p6)"
        ' The extra arguments after the 0 are listed in the same order as @p0 to @p6. lbrif loses
        ' quotes and dashes and is cut to 22 characters, lbnombre is cut to 150, and planilla and
        ' expediente pass through LimpiarINjection and are cut to 20.
        If CrearVarios(ssql, 0, Replace(lbref, "'", ""), Left(lbrif.Replace("'", "").Replace("-", ""), 22), Left(lbnombre.Replace("'", ""), 150), Left(lrete1.Replace("'", ""), 22), Left(lrete2.Replace("'", ""), 22), Left(LimpiarINjection(lplanilla), 20), Left(LimpiarINjection(lexpediente), 20)) = True Then
            Return True
        Else
            ' On failure, the full SQL text goes to Errores_locales with a purchase-book context
            ' label before False is returned.
            Errores_locales("Libro de compras", ssql, "Almacenando Items de venta")
            Return False
        End If
    End Function

#End Region
End Module
