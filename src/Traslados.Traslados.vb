Imports MySql.Data.MySqlClient

''' <summary>
''' The members of Traslados that its other pieces call: the list's totals, the row a product
''' adds, the support files of a transfer, and the transfer to a branch, whose server is reached
''' at the address and database of its row in sucursal.
''' </summary>
Partial Public Class Traslados

    Private Function Numero(ByVal v As Object) As Double
        If IsNumeric(v) Then Return CDbl(v)
        Return 0
    End Function

    ' Rows, quantity (column 2) and cost (column 5) of a list, into its three labels.
    Private Sub Sumar(ByVal Ngrid As DataGridView, ByVal Nitems As Label, ByVal Ncant As Label, ByVal Ncosto As Label)
        Dim cant, costo As Double
        For Each r As DataGridViewRow In Ngrid.Rows
            cant += Numero(r.Cells(2).Value)
            costo += Numero(r.Cells(5).Value)
        Next
        Nitems.Text = Ngrid.Rows.Count
        Ncant.Text = My_Formati(cant, decTot, 1)
        Ncosto.Text = My_Formati(costo, decTot, 1)
    End Sub

    Private Sub Suma_trasladoPrepara()
        Sumar(DbTrasl, LblItems, LblCantidades, LblCostostrasladar)
    End Sub

    Private Sub Suma_trasladoOK()
        Sumar(DbResultadoTR, LblItemsTR, LblQuantyTR, LblCostosTR)
    End Sub

    ' The rows that left their origin (status 1, or 4 when they did not arrive) leave the list,
    ' whose totals become those of what moved (DbResultadoTR), as the transfer's header takes them.
    Private Sub RecalcularLosItemsBuenos()
        For i As Integer = DbTrasl.Rows.Count - 1 To 0 Step -1
            Dim st As Integer = CInt(Val(DbTrasl.Item(37, i).Value))
            If st = 1 Or st = 4 Then DbTrasl.Rows.RemoveAt(i)
        Next
        Sumar(DbResultadoTR, LblItems, LblCantidades, LblCostostrasladar)
    End Sub

    Private Function ComprobarCodigoEnLista(ByVal cod As String) As Boolean
        For Each r As DataGridViewRow In DbTrasl.Rows
            If CStr(r.Cells(0).Value) = cod Then Return True
        Next
        Return False
    End Function

    ' lbltotallote gets the quantity of the code's lots already listed; True when lot nlote is.
    Function ComprobarCodigOylote(ByVal cod As String, ByVal nlote As String, ByVal subji As Object) As Boolean
        Dim vaja2 As DataGridView = subji
        Dim hay As Boolean = False
        Dim total As Double = 0
        For codo As Integer = 0 To vaja2.Rows.Count - 1
            If vaja2.Item(0, codo).Value = cod And CStr(vaja2.Item(12, codo).Value) <> "" Then
                total += Numero(vaja2.Item(2, codo).Value)
                If vaja2.Item(12, codo).Value = nlote Then hay = True
            End If
        Next
        lbltotallote.Text = total
        Return hay
    End Function

    ''' <summary>
    ''' Lists the product on screen with quantity Ncant from the origin, which holds NcantP. The lot
    ''' and size a dialog picked come from lblnlote, lblfechalote, lbllATALLA and lblelcolor.
    ''' </summary>
    Friend Sub ADDFilaTraslado(ByVal Ncant As Double, ByVal NcantP As Double)
        Dim costo As Double = Numero(lblcostofull.Text)
        DbTrasl.Rows.Add(lblcodigo.Text, lbldescribe.Text, Ncant, lblcostofct.Text, lblcostofull.Text, My_Formati(Ncant * costo, decTot, 1),
                         cmborigena.Text, cmbdestino.Text, lblreferencia.Text, lbltipounidad.Text, lblserial.Text, "", lblnlote.Text, lblfechalote.Text,
                         lbllATALLA.Text, lblelcolor.Text, txttip.Text, NcantP, NcantP - Ncant, My_Formati(NcantP * costo, decTot, 1),
                         My_Formati((NcantP - Ncant) * costo, decTot, 1), lblmonedal.Text, lblprc1.Text, lblprc2.Text, lblpvp1.Text, lblgan1.Text,
                         lblpvp2.Text, lblgan2.Text, lblpvp3.Text, lblgan3.Text, lblpvp4.Text, lblgan4.Text, lblpvp5.Text, lblgan5.Text, "Y",
                         lbldeparta.Text, lblsubdeparta.Text, 0)
    End Sub

    ''' <summary>
    ''' The picks of the lot and size dialogs (Existencia and Cantidad a row): each between 0 and what
    ''' its row holds, together no more than Txtcant less Nlistado. Nfijar puts the row's lot or size
    ''' in the labels ADDFilaTraslado reads, and each picked row is listed.
    ''' </summary>
    Friend Function AgregarElegidos(ByVal Ntabla As DataTable, ByVal Nlistado As String, ByVal Nfijar As Action(Of DataRow)) As Boolean
        Dim total As Double = 0
        For Each r As DataRow In Ntabla.Rows
            If Numero(r("Cantidad")) < 0 Or Numero(r("Cantidad")) > Numero(r("Existencia")) Then Return False
            total += Numero(r("Cantidad"))
        Next
        If total = 0 Or total > Numero(Txtcant.Text) - Numero(Nlistado) Then Return False
        Dim existe As Double = Numero(lblpexiste.Text)
        For Each r As DataRow In Ntabla.Rows
            If Numero(r("Cantidad")) > 0 Then
                Nfijar(r)
                ADDFilaTraslado(Numero(r("Cantidad")), existe)
                existe -= Numero(r("Cantidad"))
            End If
        Next
        lblnlote.Text = "" : lblfechalote.Text = "" : lbllATALLA.Text = "" : lblelcolor.Text = ""
        Return True
    End Function

    ' The support file of a finished transfer: one line a row, the cells separated by tabs.
    Private Sub GuardarDatosGrid(ByVal Ngrid As DataGridView, ByVal Nruta As String)
        Try
            FileOpen(1, Nruta, OpenMode.Output)
            For Each r As DataGridViewRow In Ngrid.Rows
                PrintLine(1, String.Join(vbTab, r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))))
            Next
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Guardando soporte del traslado")
        End Try
    End Sub

    Private Function AbrirTrasladoHistorico(ByVal Nref As String) As Boolean
        DbResultadoTR.Rows.Clear()
        Try
            FileOpen(1, RutaMain.ToString & EmpFolder & "Cuentas\Tr" & Nref & ".dat", OpenMode.Input)
            While Not EOF(1)
                Dim linea As String = LineInput(1)
                If linea <> "" Then DbResultadoTR.Rows.Add(Split(linea, vbTab).Take(DbResultadoTR.ColumnCount).ToArray())
            End While
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
        ImageResultadoCosas(True)
        Return DbResultadoTR.Rows.Count > 0
    End Function

    Private Sub Killguardado(ByVal Otp As String)
        Dim Ruta As String = RutaMain.ToString & EmpFolder & "Cuentas\MAGxsByOwn" & Otp & ".dat"
        If My.Computer.FileSystem.FileExists(Ruta) Then My.Computer.FileSystem.DeleteFile(Ruta)
    End Sub

    ' The branch's server answers: its address, else "".
    Private Function VerificarSucursal(ByVal Nserver As String, ByVal Nuser As String, ByVal Npass As String, ByVal Ndb As String) As String
        Dim sb As New MySqlConnectionStringBuilder With {.Server = Nserver, .Database = Ndb, .UserID = Nuser, .Password = Npass, .ConnectionTimeout = TimeOutMainSqlRemote}
        Try
            Using cn As New MySqlConnection(sb.ToString)
                cn.Open()
            End Using
            Return Nserver
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Sends each row not yet applied from its origin here to the branch (Suc_localHost,
    ''' Suc_Global). In line, the branch's stock at the destination grows and the branch keeps the
    ''' arrival in trasladomain (ts_tipotras 1); without connection the goods only leave here. The
    ''' statuses and the result are those of AplicarTrasladosLocalX.
    ''' </summary>
    Private Function AplicarTrasladoRemotoX(ByVal ElNdoc As String) As Integer
        Dim MyStock As New Stock
        Dim ctdok As Integer = 0
        DbResultadoTR.Rows.Clear()
        LblNroTrasladoOK.Text = ElNdoc
        Label157.Text = "Preparando " & LblFinalDestino.Text & " - Número " & ElNdoc
        Dim EnLinea As Boolean = Not TRLlSinConex AndAlso ConectaLe3(Suc_localHost.ToString, UserD3xDRoot, PassD3xDRoot, Suc_Global.ToString)
        ReportPreparing.PreparaEntornoBar(DbTrasl.Rows.Count, "Enviando los productos a la Sucursal")
        ReportPreparing.Show()
        Try
            For myprof As Integer = 0 To DbTrasl.Rows.Count - 1
                If Val(DbTrasl.Item(37, myprof).Value) <> 1 Then
                    Dim midepo As Integer = DevGlobalUbicationINT(DbTrasl.Item(6, myprof).Value)
                    Dim myDep As String = If(midepo > 0, "D" & midepo, "EX")
                    Dim Cuenta1 As Integer = MyStock.Get_ExisteProducts(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                    If Cuenta1 = 1 Then Cuenta1 = MyStock.Set_TRasladosEnviadosLocal(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(2, myprof).Value, myDep)
                    If Cuenta1 = 1 Then
                        If DbTrasl.Item(12, myprof).Value <> "" Then MyStock.SET_Remover_lote(DbTrasl.Item(0, myprof).Value, DbTrasl.Item(12, myprof).Value, DbTrasl.Item(2, myprof).Value, midepo)
                        If Val(DbTrasl.Item(14, myprof).Value) > 0 Then MyStock.SET_Remove_TallaColor(DbTrasl.Item(0, myprof).Value, Val(DbTrasl.Item(14, myprof).Value), Val(DbTrasl.Item(15, myprof).Value), DbTrasl.Item(2, myprof).Value, midepo)
                        DbTrasl.Item(37, myprof).Value = 1
                        ColorearUnaLinea(DbTrasl, myprof, Color.LightGreen)
                        If EnLinea AndAlso Not RecibirEnSucursal(myprof, ElNdoc) Then
                            DbTrasl.Item(37, myprof).Value = 4
                            ColorearUnaLinea(DbTrasl, myprof, Color.LightSlateGray)
                        End If
                        IncluirItemPerfecto(myprof)
                        ctdok += 1
                    Else
                        ColorearUnaLinea(DbTrasl, myprof, Color.LightPink)
                        DbTrasl.Item(37, myprof).Value = Cuenta1
                    End If
                End If
                ReportPreparing.ProgresoBar(myprof)
            Next
            If EnLinea Then CN_Close(CoNsus)
            Suma_trasladoOK()
            RecalcularLosItemsBuenos()
            ReportPreparing.Terminar()
            Return ctdok
        Catch ex As Exception
            If EnLinea Then CN_Close(CoNsus)
            ReportPreparing.Terminar()
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error")
            Suma_trasladoOK()
            RecalcularLosItemsBuenos()
            Return ctdok
        End Try
    End Function

    ' On the branch: the destination's stock of the code grows, and the arrival is kept with the
    ' branch's stock after it; ts_fail holds the quantity when the branch has no such product.
    Private Function RecibirEnSucursal(ByVal Nrow As Integer, ByVal ElNdoc As String) As Boolean
        Dim destino As Integer = DevGlobalUbicationINT(DbTrasl.Item(7, Nrow).Value)
        Dim col As String = If(destino > 0, "pdeposito" & destino, "pexiste")
        Dim cant As Double = Numero(DbTrasl.Item(2, Nrow).Value)
        Try
            Using cmd As New MySqlCommand("UPDATE productos SET " & col & "=" & col & "+@q, ptrasladorecibido=ptrasladorecibido+@q WHERE pcode=@code", CoNsus)
                cmd.Parameters.AddWithValue("@q", cant)
                cmd.Parameters.AddWithValue("@code", CStr(DbTrasl.Item(0, Nrow).Value))
                Dim entro As Boolean = cmd.ExecuteNonQuery() > 0
                Dim d As String = ""
                For i As Integer = 1 To 10
                    d &= ",ifnull(p.pdeposito" & i & ",0)"
                Next
                cmd.CommandText = "INSERT INTO trasladomain(ts_idorder,ts_dateorder,ts_dateprocess,ts_tipotras,ts_tipodoc,ts_code,ts_describe,ts_quanty,ts_fail,ts_costofct,ts_costofull,ts_costodirecto,ts_costoindirecto," &
                    "ts_ubicfrom,ts_ubiclocal,ts_lotes,ts_fechalote,ts_talla,ts_color,ts_moneda,ts_userfrom,ts_pcfrom,ts_pv1,ts_pr1,ts_pv2,ts_pr2,ts_pv3,ts_pr3,ts_pv4,ts_pr4,ts_pv5,ts_pr5," &
                    "ts_d0,ts_d1,ts_d2,ts_d3,ts_d4,ts_d5,ts_d6,ts_d7,ts_d8,ts_d9,ts_d10) SELECT @doc,@fecha,@fecha,1,@dec,@code,@desc,@q,@falla,@c3,@c4,@c22,@c23,@desde,@hasta,@c12,@vence,@c14,@c15,@c21,@usuario,@equipo," &
                    "@c24,@c25,@c26,@c27,@c28,@c29,@c30,@c31,@c32,@c33,ifnull(p.pexiste,0)" & d & " FROM (SELECT 1) x LEFT JOIN productos p ON p.pcode=@code"
                cmd.Parameters.AddWithValue("@doc", CInt(Val(ElNdoc)))
                cmd.Parameters.AddWithValue("@fecha", If(IsDate(txtfecha.Text), CDate(txtfecha.Text), Today))
                cmd.Parameters.AddWithValue("@dec", DevFormatoUnidadINT(CStr(DbTrasl.Item(9, Nrow).Value)))
                cmd.Parameters.AddWithValue("@desc", CStr(DbTrasl.Item(1, Nrow).Value))
                cmd.Parameters.AddWithValue("@falla", If(entro, 0, cant))
                For Each c As Integer In {3, 4, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33}
                    cmd.Parameters.AddWithValue("@c" & c, Numero(DbTrasl.Item(c, Nrow).Value))
                Next
                cmd.Parameters.AddWithValue("@desde", DevGlobalUbicationINT(DbTrasl.Item(6, Nrow).Value))
                cmd.Parameters.AddWithValue("@hasta", destino)
                cmd.Parameters.AddWithValue("@c12", CStr(DbTrasl.Item(12, Nrow).Value))
                cmd.Parameters.AddWithValue("@vence", If(IsDate(DbTrasl.Item(13, Nrow).Value), CObj(CDate(DbTrasl.Item(13, Nrow).Value)), DBNull.Value))
                cmd.Parameters.AddWithValue("@c14", CInt(Val(DbTrasl.Item(14, Nrow).Value)))
                cmd.Parameters.AddWithValue("@c15", CInt(Val(DbTrasl.Item(15, Nrow).Value)))
                cmd.Parameters.AddWithValue("@c21", CInt(Val(DbTrasl.Item(21, Nrow).Value)))
                cmd.Parameters.AddWithValue("@usuario", txtfirmatraslados.Text)
                cmd.Parameters.AddWithValue("@equipo", YoSoy)
                cmd.ExecuteNonQuery()
                Return entro
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Traslado a Sucursal")
            Return False
        End Try
    End Function
End Class
