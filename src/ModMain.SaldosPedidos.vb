Imports System.Text
Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Reads one balance column of a proveedores row, adds or subtracts por_montoA, and writes the
    ''' result back through CrearVarios. It returns True only when a row was found and CrearVarios
    ''' reported success. The row is matched on srif, or on sproid when GIdorif is 1.
    ''' </summary>
    Friend Function Saldo_Proveedores(ByVal bfind As String, ByVal por_montoA As Double, ByVal av1 As Short, ByVal chr1 As String,
                                         ByVal GIdorif As Short) As Boolean
        ' An empty bfind returns False before any connection is opened.
        If bfind = "" Then
            Saldo_Proveedores = False
            Exit Function
        End If
        ' When ConectaLe fails, Exit Function leaves the Boolean result at its default, False.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' The column side drops both '-' and '.', while bfind only drops '-'. For example, bfind
        ' "J-123" becomes J123, which matches a stored "J-1.23".
        Dim scmd As String = " where replace(replace(srif,'-',''),'.','') ='" & MySqlHelper.EscapeString(Replace(bfind, "-", "")) & "'"
        ' With GIdorif 1 the text filter is replaced by a numeric id. Val("12abc") gives 12, and a
        ' bfind that is not numeric gives 0.
        If GIdorif = 1 Then
            scmd = " where sproid=" & Val(bfind)
        End If

        ' av1 picks the column: 1 gives ssaldob, 2 gives ssaldoc, and any other value gives
        ' ssaldoa. The same name is used in the SELECT, the row lookup and the UPDATE, so all
        ' three always agree.
        Dim chufi As String = "ssaldoa"
        If av1 = 1 Then
            chufi = "ssaldob"
        ElseIf av1 = 2 Then
            chufi = "ssaldoc"
        End If
        MyCommand.CommandText = "select " & chufi & " FROM proveedores" & scmd
        MyAdapter.SelectCommand = MyCommand
        Dim Resultado As Boolean = False
        Try
            MyAdapter.Fill(MyData)
            Dim elsaldo As Double = 0.0#
            ' Only the first returned row is read when several providers match.
            If MyData.Rows.Count > 0 Then
                ' A NULL or non-numeric stored value leaves elsaldo at 0 but still counts as
                ' found. So with chr1 "+" and por_montoA 50, the new balance written is 50.
                If IsNumeric(MyData.Rows(0).Item(chufi).ToString) Then
                    elsaldo = CDbl(Reemplazardecimales(MyData.Rows(0).Item(chufi).ToString))
                End If
                Resultado = True
            End If
            ' The connection is closed before CrearVarios runs, so the update does not depend on
            ' CoN staying open.
            CN_Close(CoN)
            If Resultado Then
                ' Only an exact "+" adds; any other chr1, including "", subtracts. For example,
                ' 100 with "-" and 30 gives 70.
                If chr1 = "+" Then
                    elsaldo = elsaldo + por_montoA
                Else
                    elsaldo = elsaldo - por_montoA
                End If
                ' The UPDATE reuses scmd. If several rows match, all of them receive the value
                ' computed from the first row.
                Resultado = CrearVarios("Update proveedores Set " & chufi & "=" & PrepararMontosDBLparaDB(CStr(elsaldo)) & scmd, 0)
            End If
            Saldo_Proveedores = Resultado
        Catch ex As Exception
            CN_Close(CoN)
            Saldo_Proveedores = False
        End Try
    End Function

    ''' <summary>
    ''' Read-only counterpart of Saldo_Proveedores, with the same row filter and column choice. It
    ''' returns the stored balance, or 0 for an empty bfind, no row, a non-numeric value or an
    ''' exception.
    ''' </summary>
    Friend Function Saldo_ProveedoresAmount(ByVal bfind As String, ByVal av1 As Short, ByVal GIdorif As Short) As Double
        If bfind = "" Then
            Saldo_ProveedoresAmount = 0.0#
            Exit Function
        End If
        ' A failed connection leaves the Double at its default of 0. The caller cannot tell this
        ' apart from a real zero balance.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim scmd As String = " where replace(replace(srif,'-',''),'.','') ='" & MySqlHelper.EscapeString(Replace(bfind, "-", "")) & "'"
        If GIdorif = 1 Then
            scmd = " where sproid=" & Val(bfind)
        End If
        Dim chufi As String = "ssaldoa"
        If av1 = 1 Then
            chufi = "ssaldob"
        ElseIf av1 = 2 Then
            chufi = "ssaldoc"
        End If
        MyCommand.CommandText = "select " & chufi & " FROM proveedores" & scmd
        MyAdapter.SelectCommand = MyCommand
        Dim Resultado As Boolean = False
        Try
            MyAdapter.Fill(MyData)
            Dim elsaldo As Double = 0.0#
            If MyData.Rows.Count > 0 Then
                If IsNumeric(MyData.Rows(0).Item(chufi).ToString) Then
                    elsaldo = CDbl(Reemplazardecimales(MyData.Rows(0).Item(chufi).ToString))
                End If
            End If
            CN_Close(CoN)
            Saldo_ProveedoresAmount = elsaldo
        Catch ex As Exception
            CN_Close(CoN)
            Saldo_ProveedoresAmount = 0.0#
        End Try
    End Function

    ''' <summary>
    ''' Returns the jid of the first order with status 0, total 0 and type 0 whose jfecha differs
    ''' from the working date in Main's label. It returns 0 when there is none.
    ''' </summary>
    Friend Function BuscarEnPedidosOciosos() As Integer
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            BuscarEnPedidosOciosos = 0
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' jfecha is compared as text with the label, so the test only excludes today's orders when
        ' both use the same date format.
        Dim scmd As String = " where jstatus=0 and jtotal=0 and jtipo=0 and jfecha<>'" & Main.LblFecaja.Text & "'"
        MyCommand.CommandText = "select jid from listadopedidos" & scmd
        MyAdapter.SelectCommand = MyCommand

        Try
            Dim illo As Integer = 0
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' Only the first row is used. An empty jid gives Val 0.
                illo = CInt(Val(MyData.Rows(0).Item("jid").ToString))
            End If
            CN_Close(CoN)
            ' This check also runs when illo is 0. An order that already has a payment method is
            ' not reported as idle, and 0 is returned instead.
            If VerificarSiexisteMediodePagoPrevio(illo, 0) Then
                illo = 0
            End If
            ' Zero covers three cases: nothing found, an excluded order, or an exception.
            BuscarEnPedidosOciosos = illo
        Catch ex As Exception
            CN_Close(CoN)
            BuscarEnPedidosOciosos = 0
        End Try
    End Function

    ''' <summary>
    ''' Returns how many open type-0 orders have a positive total, not an id. A failed connection or
    ''' an exception gives 0.
    ''' </summary>
    Friend Function BuscarPedidosConProductos() As Integer
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            BuscarPedidosConProductos = 0
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim scmd As String = " where jstatus=0 and jtipo=0 and jtotal>0"
        MyCommand.CommandText = "select jid from listadopedidos " & scmd & ";"
        MyAdapter.SelectCommand = MyCommand
        Dim illo As Integer = 0
        Try
            MyAdapter.Fill(MyData)
            illo = MyData.Rows.Count
            CN_Close(CoN)
            BuscarPedidosConProductos = illo
        Catch ex As Exception
            CN_Close(CoN)
            BuscarPedidosConProductos = 0
        End Try
    End Function

    Public Function ActualizarPedidosTodos(ByVal jid As Int32, ByVal loestatus As Integer, ByVal jfecha As String, ByVal jtotal As Double, ByVal jequipo As String, ByVal jidcliente As Int32, ByVal jrif1 As String, ByVal jncliente As String,
        ByVal jdireccion As String, ByVal jtelefono As String, ByVal jmensaje As String, ByVal jvendeid As Integer, ByVal jdesc As Double, ByVal jrec As Double,
        ByVal jvacio As String, ByVal jtransporte As String, ByVal jmonedastr As String, ByVal jvacio3 As String, ByVal jmail As String,
        ByVal jplace1 As String, ByVal jplace2 As String, ByVal jplace3 As String, ByVal juscountry As Integer) As Boolean
        If CrearVarios("UPDATE listadopedidos SET jfecha='" & FechaFormatedYMD(jfecha) & "',jtotal=" & PrepararMontosDBLparaDB(CStr(jtotal)) & ",jequipo=@p0,jstatus=" & loestatus & ",jidcliente=" & jidcliente & ",jrif1=@p1,jncliente=@p2,jdireccion=@p3,jtelefono=@p4,jmensaje=@p5,jvendeid=" & jvendeid & ",jdesc=" & PrepararMontosDBLparaDB(CStr(jdesc)) & ",jrec=" & PrepararMontosDBLparaDB(CStr(jrec)) & ",jvacio=@p6,jvacio1=@p7,jvacio2=@p8,jvacio3=@p9,jmail=@p10,jplace1=@p11,jplace2=@p12,jplace3=@p13,juscountry=" & juscountry & " where jid=" & jid & ";", 0, Left(jequipo.ToUpper(), 70), Left(Replace(jrif1, "'", ""), 22), Left(Replace(jncliente, "'", ""), 150), Left(Replace(jdireccion, "'", ""), 200), Left(Replace(jtelefono, "'", ""), 120), Left(Replace(jmensaje, "'", ""), 200), Left(Replace(jvacio, "'", "`"), 22), Left(Replace(jtransporte, "'", "`"), 70), Left(Replace(jmonedastr, "'", ""), 30), Left(Replace(jvacio3, "'", ""), 30), Left(Replace(jmail, "'", ""), 70), Left(Replace(jplace1, "'", ""), 70), Left(Replace(jplace2, "'", ""), 70), Left(Replace(jplace3, "'", ""), 70)) = True Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Status code 1 gives "EN USO"; any other value gives "GUARDADO".
    ''' </summary>
    Friend Function DevStatusPedidoSTR(ByVal ilo As Short) As String
        If ilo = 1 Then Return "EN USO" Else Return "GUARDADO"
    End Function

    ''' <summary>
    ''' Only the exact text "EN USO" maps back to 1. A round trip through both functions turns every
    ''' status other than 1 into 0.
    ''' </summary>
    Friend Function DevStatusPedidoINT(ByVal ilo As String) As Integer
        If ilo = "EN USO" Then Return 1 Else Return 0
    End Function
    ''' <summary>
    ''' Type 1 gives "NTE"; any other value gives "PED". DevTipoPedidoINT reverses this, and only
    ''' "NTE" maps back to 1.
    ''' </summary>
    Friend Function DevTipoPedidoSTR(ByVal ilo As Short) As String
        If ilo = 1 Then Return "NTE" Else Return "PED"
    End Function

    Friend Function DevTipoPedidoINT(ByVal ilo As String) As Integer
        If ilo = "NTE" Then Return 1 Else Return 0
    End Function

    ''' <summary>
    ''' Builds one INSERT into productos. When ilugar is 0 it runs the statement now through
    ''' CrearVarios, with mode 1 and sixteen text parameters, and returns 1 or 0. Any other ilugar
    ''' appends the statement text to AquiCopiasParam and returns 1 without running it.
    ''' </summary>
    Friend Function CrearProductoNuevo(ByVal ilugar As Single, ByVal pcode As String, ByVal preferencia As String, ByVal pdescribe As String, ByVal pdepaid As Integer, ByVal pdepartamento As String, ByVal plinid As Integer, ByVal psublinea As String, ByVal plinIdA As Integer, ByVal psublineaA As String, ByVal pmarid As Integer, ByVal pmarca As String, ByVal pproid As Integer, ByVal pproveedor As String, ByVal pgarantia As String, ByVal pextras As String, ByVal pcosto As Double, ByVal pcostoreal As Double, ByVal pgastos As Double, ByVal pdesc1 As Double, ByVal phistoric As Double, ByVal pventa1 As Double, ByVal pporc1 As Double, ByVal pventa2 As Double, ByVal pporc2 As Double, ByVal pventa3 As Double, ByVal pporc3 As Double, ByVal pventa4 As Double, ByVal pporc4 As Double, ByVal pventa5 As Double, ByVal pporc5 As Double, ByVal pempaque As Double, ByVal pmaxp2 As Double, ByVal pmaxp3 As Double, ByVal pmedida As String, ByVal pmedempaque As String, ByVal lpiva As Integer, ByVal pserialchk As Integer, ByVal pden As Integer, ByVal pexiste As Double, ByVal pdeposito1 As Double, ByVal pdeposito2 As Double, ByVal pdeposito3 As Double, ByVal pdeposito4 As Double, ByVal pdeposito5 As Double, ByVal pdeposito6 As Double, ByVal pdeposito7 As Double, ByVal pdeposito8 As Double, ByVal pdeposito9 As Double, ByVal pdeposito10 As Double, ByVal pubicaplace As String, ByVal pcomprometido As Double, ByVal pproduce As Double, ByVal pcostoxuniini As Double, ByVal pinventarioinicial As Double, ByVal pcostoinventi As Double, ByVal pentradasx As Double, ByVal ptotalentradas As Double, ByVal psalidasx As Double, ByVal ptotalsalidas As Double, ByVal pajustadox As Double, ByVal ptotalajustado As Double, ByVal ptrasladoenviado As Double, ByVal ptrasladorecibido As Double, ByVal pproducido As Double, ByVal ptotalproducido As Double, ByVal pinproduce As Double, ByVal ptotinproduce As Double, ByVal psucursal As Double, ByVal Pagotado As Double, ByVal pcostosalen As Double, ByVal phoy As Double, ByVal ptotalhoy As Double, ByVal pehoy As Double, ByVal petotalhoy As Double, ByVal pobservacion As String, ByVal prestinge As Integer, ByVal prestinmax As Integer, ByVal pdescuenta As Double, ByVal pcomision As Double, ByVal ploteis As Short, ByVal ptallais As Short, ByVal pcoloris As Short, ByVal pncodigointerno As String, ByVal pnfechavence As String, ByVal pmoneydif As Short, ByVal pcahonta As Short, ByVal plock As Short, ByVal Ptasac As Double, ByVal pwneg As Boolean) As Integer
        ' The value list must follow the column order, which is not the argument order. phistoric
        ' goes to pchistoric, psucursal comes after pobservacion, and @p14 and @p15 fill
        ' pintercode and pdatevoid. Most Doubles use CStr with a comma replaced by a dot, so 12,5
        ' becomes 12.5. pmaxp2, pmaxp3, the ten deposits and Ptasac go through
        ' PrepararMontosDBLparaDB instead. pwneg is written as True or False, which MySQL reads as
        ' boolean literals.
        Dim alef As String = "INSERT INTO productos(pcode,preferencia,pdescribe,pdepaid,pdepartamento,plinid,psublinea,plinida,psublineaa,pmarid,pmarca,pproid,pproveedor,pgarantia,pextras,pcosto,pcostoreal,pgastos,pdesc1,pventa1,pporc1,pventa2,pporc2,pventa3,pporc3,pventa4,pporc4,pventa5,pporc5,pempaque,pmaxp2,pmaxp3,pmedida,pmedempaque,piva,pserialchk,pden,pexiste,pdeposito1,pdeposito2,pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10,pubicaplace,pcomprometido,pproduce,pcostoxuniini,pinventarioinicial,pcostoinventi,pentradasx,ptotalentradas,psalidasx,ptotalsalidas,pajustadox,ptotalajustado,ptrasladoenviado,ptrasladorecibido,pproducido,ptotalproducido,pinproduce,ptotinproduce,pagotado,pcostosalen,phoy,ptotalhoy,pehoy,petotalhoy,pobservacion,psucursal,prestinge,prestinmax,pdescuenta,pcomision,pchistoric,ploteis,ptallais,pcoloris,pintercode,pdatevoid,pmoneydif,pcahonta,plock,ptasac,pwneg) " & "VALUES(@p0,@p1,@p2," & pdepaid & ",@p3," & plinid & ",@p4," & plinIdA & ",@p5," & pmarid & ",@p6," & pproid & ",@p7,@p8,@p9," & Replace(CStr(pcosto), ",", ".") & "," & Replace(CStr(pcostoreal), ",", ".") & "," & Replace(CStr(pgastos), ",", ".") & "," & Replace(CStr(pdesc1), ",", ".") & "," & Replace(CStr(pventa1), ",", ".") & "," & Replace(CStr(pporc1), ",", ".") & "," & Replace(CStr(pventa2), ",", ".") & "," & Replace(CStr(pporc2), ",", ".") & "," & Replace(CStr(pventa3), ",", ".") & "," & Replace(CStr(pporc3), ",", ".") & "," & Replace(CStr(pventa4), ",", ".") & "," & Replace(CStr(pporc4), ",", ".") & "," & Replace(CStr(pventa5), ",", ".") & "," & Replace(CStr(pporc5), ",", ".") & "," & Replace(CStr(pempaque), ",", ".") & "," & PrepararMontosDBLparaDB(CStr(pmaxp2)) & "," & PrepararMontosDBLparaDB(CStr(pmaxp3)) & ",@p10,@p11," & lpiva & "," & pserialchk & "," & pden & "," & Replace(CStr(pexiste), ",", ".") & "," & PrepararMontosDBLparaDB(CStr(pdeposito1)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito2)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito3)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito4)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito5)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito6)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito7)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito8)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito9)) & "," & PrepararMontosDBLparaDB(CStr(pdeposito10)) & ",@p12," & Replace(CStr(pcomprometido), ",", ".") & "," & Replace(CStr(pproduce), ",", ".") & "," & Replace(CStr(pcostoxuniini), ",", ".") & "," & Replace(CStr(pinventarioinicial), ",", ".") & "," & Replace(CStr(pcostoinventi), ",", ".") & "," & Replace(CStr(pentradasx), ",", ".") & "," & Replace(CStr(ptotalentradas), ",", ".") & "," & Replace(CStr(psalidasx), ",", ".") & "," & Replace(CStr(ptotalsalidas), ",", ".") & "," & Replace(CStr(pajustadox), ",", ".") & "," & Replace(CStr(ptotalajustado), ",", ".") & "," & Replace(CStr(ptrasladoenviado), ",", ".") & "," & Replace(CStr(ptrasladorecibido), ",", ".") & "," & Replace(CStr(pproducido), ",", ".") & "," & Replace(CStr(ptotalproducido), ",", ".") & "," & Replace(CStr(pinproduce), ",", ".") & "," & Replace(CStr(ptotinproduce), ",", ".") & "," & Replace(CStr(Pagotado), ",", ".") & "," & Replace(CStr(pcostosalen), ",", ".") & "," & Replace(CStr(phoy), ",", ".") & "," & Replace(CStr(ptotalhoy), ",", ".") & "," & Replace(CStr(pehoy), ",", ".") & "," & Replace(CStr(petotalhoy), ",", ".") & ",@p13," & Replace(CStr(psucursal), ",", ".") & "," & prestinge & "," & prestinmax & "," & Replace(CStr(pdescuenta), ",", ".") & "," & Replace(CStr(pcomision), ",", ".") & "," & Replace(CStr(phistoric), ",", ".") & "," & ploteis & "," & ptallais & "," & pcoloris & ",@p14,@p15," & pmoneydif & "," & pcahonta & "," & plock & "," & PrepararMontosDBLparaDB(CStr(Ptasac)) & "," & CStr(pwneg) & ")"
        ' The buffer is cleared on every call, so after a deferred call it holds only this one
        ' statement.
        AquiCopiasParam.Length = 0
        If ilugar = 0 Then
            ' The parameter order is pcode, preferencia, pdescribe, pdepartamento, psublinea,
            ' psublineaA, pmarca, pproveedor, pgarantia, pextras, pmedida, pmedempaque,
            ' pubicaplace, pobservacion, pncodigointerno and pnfechavence. pcode, pdescribe and
            ' pdepartamento are uppercased. pmedempaque is cut to 5 characters and pubicaplace to
            ' 10. pobservacion is cut to 50 before its quotes are removed, so it can end up
            ' shorter than 50.
            If CrearVarios(alef, 1, Replace(pcode.ToUpper(), "'", ""), Replace(preferencia, "'", ""), Replace(pdescribe.ToUpper(), "'", ""), Replace(pdepartamento.ToUpper(), "'", ""), psublinea, psublineaA, Replace(pmarca, "'", ""), Replace(pproveedor, "'", ""), Replace(pgarantia, "'", ""), Replace(pextras, "'", ""), pmedida, Left(pmedempaque, 5), Left(Replace(pubicaplace, "'", ""), 10), Replace(Left(pobservacion, 50), "'", ""), pncodigointerno, pnfechavence) Then
                Return 1
            Else
                Return 0
            End If
        Else
            AquiCopiasParam.Append(alef)
            Return 1
        End If
    End Function


End Module
