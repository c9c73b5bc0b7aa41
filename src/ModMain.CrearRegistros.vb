Imports MySql.Data.MySqlClient
Imports System.Web.Script.Serialization
Imports System.Text

Partial Module ModMain

    Friend Function CrearPseudoCodigoNuevo(ByVal Ilugar As Single, ByVal Pcode As String, ByVal PcdeMain As String, _
                                           ByVal PdescribeExtra As String, ByVal Pqtyby As Double, ByVal PriceUnit As Integer, ByVal PMore As Integer) As Integer
        ' The query mixes two kinds of value. The first three values use @p0 to @p2 and are passed
        ' to CrearVarios after the query, in that same order. The quantity, the unit price and
        ' PMore are written straight into the SQL text. The quantity is formatted by
        ' PrepararMontosDBLparaDB so that the Double fits the database.
        Dim QueryCode As String = "INSERT INTO pseudoprod(pcodeasoc,pcodemain,pdescribeextra,pqtyby,priceunit,pmore) VALUES(@p0,@p1,@p2," & PrepararMontosDBLparaDB(Pqtyby) & "," & PriceUnit & "," & PMore & ")"
        ' Setting Length to 0 empties AquiCopiasParam before each use. When Ilugar is not zero, it
        ' then holds only this query.
        AquiCopiasParam.Length = 0
        ' When Ilugar is 0, the row is inserted at once. Any other value only keeps the query text
        ' in AquiCopiasParam, and the caller gets 1 back.
        If Ilugar = 0 Then
            ' Codes and the description are upper-cased, and single quotes are removed rather than
            ' replaced. The description is cut to 30 characters after the quotes are removed, so
            ' "ab'c" becomes "ABC".
            If Module1.CrearVarios(QueryCode, 1, Replace(Pcode.ToUpper, "'", ""), Replace(PcdeMain.ToUpper, "'", ""), Left(Replace(PdescribeExtra.ToUpper, "'", ""), 30)) = True Then
                Return 1
            Else
                Return 0
            End If
        Else
            ' Only the query text with its @p placeholders is kept here. The three values that
            ' would fill them are not stored with it.
            AquiCopiasParam.Append(QueryCode)
            Return 1
        End If
    End Function
    Friend Function CrearProveedorNuevo(ByVal ilugar As Single, ByVal crif As String, ByVal cnombre As String, ByVal cobserva As String, _
                                     ByVal cdireccion As String, ByVal ctelefono As String, ByVal ccorreo As String, ByVal ccorreo1 As String, ByVal cvendedor As String, ByVal cpaginaweb As String, ByVal ctabank1 As String, ByVal ctabank2 As String, _
                                     ByVal cnbank1 As String, ByVal cnbank2 As String, ByVal cotros As String, ByVal cvarios As String, _
                                     ByVal cinternalcode As Integer, ByVal cmontotaxret As Double, ByVal Sdaycredit As Short, ByVal Sfrecvisit As Short _
                                     , ByVal Sfrecdesp As Short, ByVal Slasdateped As String, ByVal Sfreemain As Integer) As Boolean
        ' Fifteen text fields go in as @p0 to @p14. The four balance columns, ssaldo to ssaldoc,
        ' always start at 0. Numbers and the last order date are written into the SQL text, and
        ' the date is converted by FechaFormatedYMD.
        Dim QueryCode As String = "INSERT INTO proveedores(srif,snombre,sobserva,stelefono,sdireccion,scorreo,scorreo1,svendedor,spaginaweb,scuenta1,scuenta2,sbanco1,sbanco2,otros,svarios,ssaldo,ssaldoa,ssaldob,ssaldoc,scodeint,smontorettax,sdaycredit,sfrecvisit,sfrecdesp,slasdateped,sfreemain) " & _
                                    "values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9,@p10,@p11,@p12,@p13,@p14,0,0,0,0," & cinternalcode & "," & PrepararMontosDBLparaDB(cmontotaxret) & "," & Sdaycredit & "," & Sfrecvisit & "," & Sfrecdesp & ",'" & FechaFormatedYMD(Slasdateped) & "'," & Sfreemain & ")"
        ' Clears the shared builder, in the same way as the other Crear functions.
        AquiCopiasParam.Length = 0
        ' As with the other Crear functions, 0 runs the insert now and any other value only keeps
        ' the query text and reports success.
        If ilugar = 0 Then
            ' The values are listed in placeholder order, which differs from the parameter order
            ' of this function. Telephone is @p3 and address is @p4, the reverse of the parameter
            ' list. Single quotes become an acute accent so the text keeps a visible mark. Each
            ' value is then cut to a fixed length, such as 22 for the tax id and 140 for the name.
            If Module1.CrearVarios(QueryCode, 1, Left(Replace(crif, "'", "´"), 22), Left(Replace(cnombre, "'", "´"), 140), Left(Replace(cobserva, "'", "´"), 200), Left(Replace(ctelefono, "'", "´"), 120), Left(Replace(cdireccion, "'", "´"), 200), Left(Replace(ccorreo, "'", "´"), 100), Left(Replace(ccorreo1, "'", "´"), 100), Left(Replace(cvendedor, "'", "´"), 100), Left(Replace(cpaginaweb, "'", "´"), 100), Left(Replace(ctabank1, "'", "´"), 22), Left(Replace(ctabank2, "'", "´"), 22), Left(Replace(cnbank1, "'", "´"), 70), Left(Replace(cnbank2, "'", "´"), 70), Left(Replace(cotros, "'", "´"), 70), Left(Replace(cvarios, "'", "´"), 100)) = True Then
                Return True
            Else
                Return False
            End If
        Else
            AquiCopiasParam.Append(QueryCode)
            Return True
        End If
    End Function
    Friend Function CrearClienteNuevo(ByVal ilugar As Single, ByVal crif As String, ByVal cnombre As String, ByVal cdireccion As String, ByVal ccity As String, ByVal cprovince As String, ByVal ctelefono As String, ByVal ccorreo As String, ByVal cobservaciones As String, _
                                     ByVal cestado As Integer, ByVal caplicaiva As Integer, ByVal cfechabloquea As String, ByVal cdeuda As Double, ByVal cpagado As Double, ByVal ccompras As Double, ByVal cultimacompra As Double, _
                                     ByVal cfechainicio As String, ByVal cfechaulcompra As String, ByVal cfechapago As String, ByVal cidvende As String, ByVal cvende1 As String, ByVal civendefijo As Integer, ByVal civacio1 As Integer, _
                                     ByVal civacio2 As Integer, ByVal ciafavor As Double, ByVal ciafavor1 As Double, ByVal ciafavor2 As Double, ByVal cigrupo As Integer, _
                                     ByVal climitar As Integer, ByVal cfechamaxlim As Integer, ByVal cvendesimp As Integer, ByVal cddncode As String, ByVal cclassfif As String, ByVal cdateinactive As String, _
                                     ByVal ccontribuy As Integer, ByVal cidentifica As Integer, ByVal cjuridic As Integer, ByVal cinterndtas As String, ByVal ckeyafavor As String) As Boolean
        ' Any empty date becomes DateDefault before FechaFormatedYMD formats it for the query.
        If cfechabloquea = "" Then cfechabloquea = DateDefault
        If cfechainicio = "" Then cfechainicio = DateDefault
        If cfechaulcompra = "" Then cfechaulcompra = DateDefault
        If cfechapago = "" Then cfechapago = DateDefault
        If cdateinactive = "" Then cdateinactive = DateDefault
        ' Only @p0 to @p9 are passed as values. @p0 to @p7 are tax id through observations, @p8 is
        ' cvende1 and @p9 is ckeyafavor. The remaining columns are built into the text. Amounts
        ' use Replace(x, ",", ".") so a comma decimal mark from the current culture becomes a dot,
        ' so 12,5 gives 12.5. Val(cidvende) keeps only the leading number, so "12abc" gives 12.
        ' If(x, "") turns Nothing into an empty string before MySqlHelper.EscapeString runs.
        Dim QueryCode As String = "INSERT INTO clientes(crif, cnombre, cdireccion, ccity, cprovince, ctelefono, ccorreo, cobservaciones, cestado, caplicaiva, cfechabloquea, cdeuda, cpagado, ccompras, cultimacompra, cfechainicio, cfechaulcompra, cfechapago, cidvende, cvende1, civendefijo, civacio1, civacio2,ciafavor,ciafavor1,ciafavor2, cigrupo, climitar, cfechamaxlim, cvendesimp,cddncode,cclassfif,cdateinactive,ccontribuy,cidentifica,cjuridic,cinterndtas,ckeyafavor) " & _
            "values(@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7," & cestado & "," & caplicaiva & ",'" & FechaFormatedYMD(cfechabloquea) & "'," & Replace(cdeuda, ",", ".") & "," & Replace(cpagado, ",", ".") & "," & Replace(ccompras, ",", ".") & "," & Replace(cultimacompra, ",", ".") & ",'" & FechaFormatedYMD(cfechainicio) & "','" & FechaFormatedYMD(cfechaulcompra) & "','" & FechaFormatedYMD(cfechapago) & "'," & Val(cidvende) & ",@p8," & civendefijo & "," & Replace(civacio1, ",", ".") & "," & civacio2 & "," & PrepararMontosDBLparaDB(ciafavor) & "," & PrepararMontosDBLparaDB(ciafavor1) & "," & PrepararMontosDBLparaDB(ciafavor2) & "," & cigrupo & "," & climitar & "," & cfechamaxlim & "," & cvendesimp & ",'" & MySqlHelper.EscapeString(If(cddncode, "")) & "','" & MySqlHelper.EscapeString(If(cclassfif, "")) & "','" & MySqlHelper.EscapeString(If(cdateinactive, "")) & "'," & ccontribuy & "," & cidentifica & "," & cjuridic & ",'" & MySqlHelper.EscapeString(Left(cinterndtas, 255)) & "',@p9)"
        ' Empties the shared query builder before this call may refill it.
        AquiCopiasParam.Length = 0
        If ilugar = 0 Then
            ' Observations, cvende1 and ckeyafavor are not cut to a length. The key has its quotes
            ' removed, while the other text fields have them turned into an acute accent.
            If Module1.CrearVarios(QueryCode, 1, Left(Replace(crif, "'", "´"), 22), Left(Replace(cnombre, "'", "´"), 150), Left(Replace(cdireccion, "'", "´"), 200), Left(Replace(ccity, "'", "´"), 50), Left(Replace(cprovince, "'", "´"), 50), Left(Replace(ctelefono, "'", "´"), 120), Left(Replace(ccorreo, "'", "´"), 100), Replace(cobservaciones, "'", "´"), Replace(cvende1, "'", "´"), Replace(ckeyafavor, "'", "")) = True Then
                Return True
            Else
                Return False
            End If
        Else
            ' Keeps only the query text for a later run. Nothing is sent to the database on this
            ' path.
            AquiCopiasParam.Append(QueryCode)
            Return True
        End If
    End Function
    Friend Function CrearOrdenesOCandMore(ByVal itiopo As Short, ByVal lcodigo As Integer, ByVal odate As String, ByVal oidprov As Integer, ByVal orifprov As String, ByVal onombreprov As String, ByVal omoneda As Short, ByVal ostatus As Short, ByVal oidea As Integer) As Short
        ' No parameters are used here. In the provider tax id and name, quotes are removed and
        ' then each backslash is doubled, so MySQL reads it as a literal backslash. For example,
        ' A\B is written as A\\B.
        Dim QueryCode As String = "INSERT INTO ordencyr(otipo,oidlist,odate,oidprov,orifprov,onombreprov,omoneda,ostatus,oidea) VALUES(" & itiopo & "," & lcodigo & ",'" & FechaFormatedYMD(odate) & "'," & oidprov & ",'" & Replace(Replace(orifprov, "'", ""), "\", "\\") & "','" & Replace(Replace(onombreprov, "'", ""), "\", "\\") & "'," & omoneda & "," & ostatus & "," & oidea & ");"
        ' CrearVarios gets only the query and 1. The Boolean result becomes 1 or 0 for callers
        ' that expect a Short.
        If Module1.CrearVarios(QueryCode, 1) = True Then
            Return 1
        Else
            Return 0
        End If
    End Function
    Friend Function ChangeStatusOCandMore(ByVal itiopo As Short, ByVal lcodigo As Integer, ByVal ostatus As Short) As Boolean
        ' The status is changed on every ordencyr row that matches both the type and the list id,
        ' not on one row picked by a key.
        Dim QueryCode As String = "update ordencyr Set ostatus=" & ostatus & " where otipo=" & itiopo & " and oidlist=" & lcodigo & ";"
        If Module1.CrearVarios(QueryCode, 1) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    Friend Sub ELocal_inicia(ByVal obji As Object)
        ' The object passed in must be a DataGridView, or CType throws.
        Dim ButpantallaI As DataGridView = CType(obji, DataGridView)
        ' A grid that already has more than one column is left as it is, so calling this again
        ' does not rebuild the columns or reset their widths.
        If ButpantallaI.ColumnCount > 1 Then Return
        ButpantallaI.Columns.Clear()
        ' Columns are added with their position as the name, so the numbers used below refer to
        ' this order. Adding a column anywhere except at the end would shift every index,
        ' including the saved widths.
        ButpantallaI.Columns.Add(0, "Cantidad")
        ButpantallaI.Columns.Add(1, "Codigo")
        ButpantallaI.Columns.Add(2, "Detalle")
        ' The price and subtotal headers add the text of Mone, and column 7 takes its header from
        ' GarantiaCampo.
        ButpantallaI.Columns.Add(3, "Precio " & Mone.ToString)
        ButpantallaI.Columns.Add(4, "Sub Total " & Mone.ToString)
        ButpantallaI.Columns.Add(5, "Impuesto")
        ButpantallaI.Columns.Add(6, "Tipo")
        ButpantallaI.Columns.Add(7, GarantiaCampo.ToString)
        ButpantallaI.Columns.Add(8, "Departamento")
        ButpantallaI.Columns.Add(9, "Otros")
        ButpantallaI.Columns.Add(10, "Seriales")
        ButpantallaI.Columns.Add(11, "Costo")
        ButpantallaI.Columns.Add(12, "Obligar")
        ButpantallaI.Columns.Add(13, "CCE")
        ButpantallaI.Columns.Add(14, "VenceLote")
        ButpantallaI.Columns.Add(15, "Ubica")
        ButpantallaI.Columns.Add(16, "Desc")
        ButpantallaI.Columns.Add(17, "Comi")
        ButpantallaI.Columns.Add(18, "Lote")
        ButpantallaI.Columns.Add(19, "F.Lote")
        ButpantallaI.Columns.Add(20, "T")
        ButpantallaI.Columns.Add(21, "C")
        ButpantallaI.Columns.Add(22, "Pres")
        ButpantallaI.Columns.Add(23, "Qty")
        ButpantallaI.Columns.Add(24, "Utcode")
        ButpantallaI.Columns.Add(25, "VTax")
        ButpantallaI.Columns.Add(26, "IDMultiSell")
        ButpantallaI.Columns.Add(27, "Thirds")
        ButpantallaI.Columns.Add(28, "Referencia")
        ButpantallaI.Columns.Add(29, "Sub-Departamento")
        ButpantallaI.Columns.Add(30, "Devuelto")
        ButpantallaI.Columns.Add(31, "Id Third")
        ButpantallaI.Columns.Add(32, "IdSignatureItem")
        ButpantallaI.Columns.Add(33, "Qty Piezas") 'nueva columna que otros :33
        ' Columns 32 and 33, together with the internal ones below, stay in the grid for data but
        ' are hidden from view.
        ButpantallaI.Columns(32).Visible = False
        ButpantallaI.Columns(33).Visible = False
        ButpantallaI.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ButpantallaI.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ButpantallaI.Columns(11).Visible = False ' costo
        ButpantallaI.Columns(12).Visible = False 'obligar
        ButpantallaI.Columns(13).Visible = False 'cce
        ButpantallaI.Columns(14).Visible = False 'vencelote
        ButpantallaI.Columns(19).Visible = False 'flote
        ButpantallaI.Columns(20).Visible = False 't
        ButpantallaI.Columns(21).Visible = False 'c
        ButpantallaI.Columns(28).Visible = False '28 ref deshabilitado ahora
        ButpantallaI.Columns(29).Visible = False '29 Sub departamento no uso
        ButpantallaI.Columns(30).Visible = False 'columna devuelto
        ' Without the saved width file, the columns keep their default widths.
        If My.Computer.FileSystem.FileExists(RutaLocal.ToString & "B2S1LI.DAT") = False Then Return
        ' Tamano has 34 slots, one for each column 0 to 33. A file with more lines than that
        ' throws, and control goes to the fallback widths in Catch.
        Dim Tamano(33) As Integer, i As Integer
        Try
            FileOpen(1, RutaLocal.ToString & "B2S1LI.DAT", OpenMode.Input)
            Do While EOF(1) <> True
                ' Each line holds one column width in column order. Val turns text that is not a
                ' number into 0.
                Tamano(i) = Val(LineInput(1))
                i = i + 1
            Loop
            ' Any column with no line in the file gets the 0 still held in Tamano.
            For i = 0 To ButpantallaI.ColumnCount - 1
                ButpantallaI.Columns(i).Width = Val(Tamano(i))
            Next
            FileClose(1)
        Catch ex As Exception
            ' If reading or applying the file fails, fixed widths are set for columns 0 to 20.
            ' Several internal columns are set to their minimum width.
            ButpantallaI.Columns.Item(0).Width = 100 'cantidad
            ButpantallaI.Columns.Item(1).Width = 50 'codigo
            ButpantallaI.Columns.Item(2).Width = 220 'detalle
            ButpantallaI.Columns.Item(3).Width = 100 'unitario precio
            ButpantallaI.Columns.Item(4).Width = 50
            ButpantallaI.Columns.Item(5).Width = 70 'iva
            ButpantallaI.Columns.Item(6).Width = 60 'tipo
            ButpantallaI.Columns.Item(7).Width = 100
            ButpantallaI.Columns.Item(8).Width = 100 'dept
            ButpantallaI.Columns.Item(9).Width = 100 'otros
            ButpantallaI.Columns.Item(10).Width = 100
            ButpantallaI.Columns(11).Width = ButpantallaI.Columns(11).MinimumWidth 'costo
            ButpantallaI.Columns(12).Width = 50 'obligar
            ButpantallaI.Columns(13).Width = 50 'cce
            ButpantallaI.Columns(14).Width = 50 'vencelote
            ButpantallaI.Columns(15).Width = ButpantallaI.Columns(15).MinimumWidth 'ubica
            ButpantallaI.Columns(16).Width = ButpantallaI.Columns(16).MinimumWidth 'Desc
            ButpantallaI.Columns(17).Width = ButpantallaI.Columns(17).MinimumWidth 'Comi
            ButpantallaI.Columns(18).Width = ButpantallaI.Columns(18).MinimumWidth 'Lote
            ButpantallaI.Columns(19).Width = ButpantallaI.Columns(19).MinimumWidth 'F.Lote
            ButpantallaI.Columns(20).Width = ButpantallaI.Columns(20).MinimumWidth 'T
        Finally
            ' The file is closed here whether or not reading succeeded, so the Catch path also
            ' releases file number 1.
            FileClose(1)
        End Try
    End Sub

    Public Function Inst_CrearEditarDeudaClientexDocs(ByVal idCuenta As Integer, ByVal tipoDeuda As Byte, ByVal idCliente As Integer, ByVal pedidoNro As Integer, ByVal itipodoc As Byte, ByVal nroDoc As String, ByVal fechaEmite As String, ByVal fechaVence As String, _
                                                      ByVal monedaDeuda As Byte, ByVal TotalDeuda As Double, ByVal TotalPagado As Double, ByVal TasaCambioV As Double, ByVal lstatus As Byte, _
                                                      ByVal idvendedor As Integer, ByVal fechaUltimoPago As String, ByVal idCaja As Integer, ByVal NombreOperador As String, ByVal CampoVacioINt As Integer, ByVal observacionesDetalle As String) As Boolean
        ' An empty due date takes the issue date, and it does so after the issue date itself has
        ' fallen back to DateDefault.
        If fechaEmite = "" Then fechaEmite = DateDefault
        If fechaVence = "" Then fechaVence = fechaEmite
        If fechaUltimoPago = "" Then fechaUltimoPago = DateDefault
        Dim insCode As String = ""
        ' In VB, comparing a string with Nothing using = is also true for an empty string, so both
        ' cases end up as "".
        If NombreOperador = Nothing Then NombreOperador = ""
        ' An idCuenta of 0 creates a new debt row. Any other value overwrites every column of the
        ' row whose lyo equals idCuenta.
        If idCuenta = 0 Then
            ' The document number and operator are limited to 50 characters and the observations
            ' to 30. Quotes are removed before cutting, and then the text is escaped.
            ' CampoVacioINt is stored in lvinculo.
            insCode = "INSERT INTO deudacustomerlist(lidtipodeuda,lidcliente,lpedidodoc,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio,lstatus,lidvendedor,lfechapagoultima,lidcaja,loperador,lobservaciones,lvinculo) " & _
                "VALUES(" & tipoDeuda & "," & idCliente & "," & pedidoNro & "," & itipodoc & ",'" & MySqlHelper.EscapeString(Left(nroDoc.Replace("'", ""), 50)) & "','" & FechaFormatedYMD(fechaEmite) & "','" & FechaFormatedYMD(fechaVence) & "'," & monedaDeuda & "," & PrepararMontosDBLparaDB(TotalDeuda) & "," & PrepararMontosDBLparaDB(TotalPagado) & "," & PrepararMontosDBLparaDB(TasaCambioV) & "," & lstatus & "," & idvendedor & _
            ",'" & FechaFormatedYMD(fechaUltimoPago) & "'," & idCaja & ",'" & MySqlHelper.EscapeString(Left(NombreOperador.Replace("'", ""), 50)) & "','" & MySqlHelper.EscapeString(Left(observacionesDetalle.Replace("'", ""), 30)) & "'," & CampoVacioINt & ")"
        Else
            insCode = "UPDATE deudacustomerlist Set lidtipodeuda=" & tipoDeuda & ",lidcliente=" & idCliente & ",lpedidodoc=" & pedidoNro & ",ltipodoc=" & itipodoc & ",ldocnumber='" & MySqlHelper.EscapeString(Left(nroDoc.Replace("'", ""), 50)) & "',lfecha='" & FechaFormatedYMD(fechaEmite) & "',lfechavence='" & FechaFormatedYMD(fechaVence) & "',lmonedeuda=" & monedaDeuda & ",ltotaldeuda=" & PrepararMontosDBLparaDB(TotalDeuda) & ",ltotalpagado=" & PrepararMontosDBLparaDB(TotalPagado) & ",ltasacambio=" & PrepararMontosDBLparaDB(TasaCambioV) & ",lstatus=" & lstatus & ",lidvendedor=" & idvendedor & _
                ",lfechapagoultima='" & FechaFormatedYMD(fechaUltimoPago) & "',lidcaja=" & idCaja & ",loperador='" & MySqlHelper.EscapeString(Left(NombreOperador.Replace("'", ""), 50)) & "',lobservaciones='" & MySqlHelper.EscapeString(Left(observacionesDetalle.Replace("'", ""), 30)) & "',lvinculo=" & CampoVacioINt & " WHERE lyo=" & idCuenta
        End If
        ' The insert or update runs at once. No option here only keeps the query text.
        Return Module1.CrearVarios(insCode, 1)
    End Function
    Public Function Inst_AjustarSaldoDeudaClientexDocs(ByVal idCuenta As Integer, ByVal TotalDeuda As Double, ByVal TotalPagado As Double, ByVal TasaCambiov As Double, ByVal LmonedaDeuda As Byte) As Boolean
        ' The totals, rate and currency are replaced with the values given, not added to the ones
        ' already stored. Status and dates are left as they are.
        Return Module1.CrearVarios("UPDATE deudacustomerlist Set lmonedeuda=" & LmonedaDeuda & ",ltotaldeuda=" & PrepararMontosDBLparaDB(TotalDeuda) & ",ltotalpagado=" & PrepararMontosDBLparaDB(TotalPagado) & ",ltasacambio=" & PrepararMontosDBLparaDB(TasaCambiov) & " WHERE lyo=" & idCuenta, 1)
    End Function
    Public Function Inst_AbonarDevolverDeudaClientexDocs(ByVal idCuenta As Integer, ByVal TotalAbonado As Double, ByVal fechaUltimoPago As String, ByVal nhacer As Boolean) As Boolean
        If fechaUltimoPago = "" Then fechaUltimoPago = DateDefault
        ' nhacer True adds the amount to what has been paid, and False subtracts it, as when a
        ' payment is returned.
        Dim Sqlsig As Char = "+"
        If nhacer = False Then Sqlsig = "-"
        ' The stored paid total is rounded to 2 decimals before the change is applied. For
        ' example, 100.004 with a payment of 50 gives 150. Every payment or return also sets
        ' lstatus to 0 and updates the last payment date.
        Return Module1.CrearVarios("UPDATE deudacustomerlist Set ltotalpagado=round(ltotalpagado," & 2 & ")" & Sqlsig & PrepararMontosDBLparaDB(TotalAbonado) & ",lfechapagoultima='" & FechaFormatedYMD(fechaUltimoPago) & "',lstatus=0 WHERE lyo=" & idCuenta, 1)
    End Function
End Module
