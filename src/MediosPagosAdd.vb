''' <summary>
''' Takes one payment of a document with the payment means of the company (table fmediospagos:
''' name, currency, category, whether it takes in or gives out money) or with the customer's
''' balance in favour, and stores it with the document in ispagos. Accion 1 takes a payment in,
''' 2 gives money out (change, expenses), so the line counts as negative.
''' </summary>
Partial Public Class MediosPagosAdd
    Inherits Form

    Private TipoDoc As String = "FCT"
    Private SaldoDisponible As Double = 0
    Private IdPedido As Integer = 0
    Private MontoFalta As Double = 0
    Private Rif As String = ""
    Private Accion As Byte = 1
    Private Salida As Boolean = False
    Private PermiteSobreGiro As Boolean = False
    Private Operador As String = ""
    Private Estacion As String = ""
    Private MonedaFija As Integer = -1
    ' The means listed in CmbMedio, by position: code, name, currency, category (and for the
    ' balance in favour the amount the customer holds).
    Private ReadOnly Medios As New List(Of String())

    ''' <summary>
    ''' Origen is the screen that asks (1 sales), NTipoDoc the kind of document paid, NMonto the
    ''' amount still due in the local currency. MonedaCondicion is the only currency accepted when
    ''' CondicionarMoneda is set.
    ''' </summary>
    Friend Sub PrepararlosPagos(ByVal Origen As Byte, ByVal NTipoDoc As String, ByVal NSaldo As Double, ByVal NPedido As Integer, ByVal NMonto As Double,
                                ByVal IdCliente As Integer, ByVal Email As String, ByVal NRif As String, ByVal NAccion As Byte, ByVal NSalida As Boolean,
                                ByVal SoloEfectivo As Boolean, ByVal AfavorA As Double, ByVal AfavorB As Double, ByVal AfavorC As Double, ByVal Libre As Double,
                                ByVal Concepto As String, ByVal MonedaCondicion As Integer, ByVal CondicionarMoneda As Boolean, ByVal NOperador As String,
                                ByVal NEstacion As String, ByVal SobreGiro As Boolean, ByVal Libre2 As Boolean, ByVal Libre3 As Boolean)
        TipoDoc = NTipoDoc : SaldoDisponible = NSaldo : IdPedido = NPedido : MontoFalta = NMonto : Rif = NRif
        Accion = NAccion : Salida = NSalida Or NAccion = 2 : PermiteSobreGiro = SobreGiro
        Operador = NOperador : Estacion = NEstacion
        MonedaFija = If(CondicionarMoneda, MonedaCondicion, -1)
        LblConcepto.Text = Concepto : TxtReferencia.Text = ""
        LblFalta.Text = If(Salida, "Monto a entregar ", "Falta ") & Mone.ToString & " " & My_Formati(MontoFalta, decTot, 1)
        CargarMedios()
    End Sub

    ''' <summary>
    ''' Lists the means that fit the move: those that take money in (mpemiteorecibe 0 or 1) for a
    ''' payment, those that give it out (0 or 2) for change; the balance in favour when there is one.
    ''' </summary>
    Private Sub CargarMedios()
        Medios.Clear()
        CmbMedio.Items.Clear()
        If Not Salida And SaldoDisponible > 0 Then
            ' The balance in favour, one line for each currency the customer holds it in.
            Dim Cliente() As String = Split(ObtenerDatosdeClientes(Rif, 1) & StrDup(26, "|"), "|")
            For Each Slot As Integer In {0, 1, 2}
                Dim Saldo As Double = Val(Replace(Cliente({7, 24, 25}(Slot)), ",", "."))
                If Saldo > 0 Then Medios.Add({"0", DevMedioPagoSTR(7), CStr(Slot), "5", CStr(Saldo)})
            Next
        End If
        Try
            Using cn As MySql.Data.MySqlClient.MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select mpidcode,mpnombre,mpmoneda,mpcategoria from fmediospagos where mpemiteorecibe<>@excluye order by mpidcode", cn)
                    cmd.Parameters.AddWithValue("@excluye", If(Salida, 1, 2))
                    Using rd As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            If MonedaFija < 0 OrElse Val(rd("mpmoneda").ToString) = MonedaFija Then
                                Medios.Add({rd("mpidcode").ToString, rd("mpnombre").ToString, rd("mpmoneda").ToString, rd("mpcategoria").ToString})
                            End If
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox("¡No se pudieron leer los medios de pago!", MsgBoxStyle.Exclamation, "Medios de pago")
        End Try
        For Each M In Medios
            CmbMedio.Items.Add(M(1) & " (" & DevMonedaSTR(CInt(M(2))) & ")")
        Next
        If CmbMedio.Items.Count > 0 Then CmbMedio.SelectedIndex = 0
    End Sub

    Private Function Tasa(ByVal Moneda As Integer) As Double
        Return DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Moneda))
    End Function

    Private Sub CmbMedio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbMedio.SelectedIndexChanged
        If CmbMedio.SelectedIndex < 0 Then Exit Sub
        Dim Moneda As Integer = CInt(Medios(CmbMedio.SelectedIndex)(2))
        LblMoneda.Text = DevMonedaSTR(Moneda)
        LblTasa.Text = If(Moneda = 0, "", "Tasa " & My_Formati(Tasa(Moneda), decTot, 1))
        Dim Sugerido As Double = MontoFalta
        If Tasa(Moneda) > 0 Then Sugerido /= Tasa(Moneda)
        If Medios(CmbMedio.SelectedIndex).Length > 4 Then Sugerido = Math.Min(Sugerido, Val(Medios(CmbMedio.SelectedIndex)(4)))
        TxtMonto.Text = My_Formati(Sugerido, decTot)
    End Sub

    ''' <summary>
    ''' Checks and stores the payment. Unless going over is allowed (SobreGiro), only cash may go
    ''' over what is due (the rest is change) and money given out may not go over it; the balance in
    ''' favour may not go over what the customer has in that currency.
    ''' </summary>
    Private Sub BtnAgregar_Click(sender As Object, e As EventArgs) Handles BtnAgregar.Click
        If CmbMedio.SelectedIndex < 0 Then
            MsgBox("¡Debe seleccionar un medio de pago!", MsgBoxStyle.Exclamation, "Medio de pago") : Exit Sub
        End If
        If Not IsNumeric(TxtMonto.Text) OrElse CDbl(TxtMonto.Text) <= 0 Then
            MsgBox("¡Debe indicar un monto mayor a cero!", MsgBoxStyle.Exclamation, "Monto incorrecto") : TxtMonto.Focus() : Exit Sub
        End If
        Dim Medio() As String = Medios(CmbMedio.SelectedIndex)
        Dim Moneda As Integer = CInt(Medio(2)), Categoria As Byte = CByte(Medio(3))
        Dim Monto As Double = CDbl(TxtMonto.Text)
        ' A payment in another currency counts at its rate, whatever the price setting.
        Dim Local As Double = If(Tasa(Moneda) > 0, Monto * Tasa(Moneda), Monto)
        Dim Excede As Boolean = Math.Round(Local - MontoFalta, decTot) > 0
        If Excede And Not PermiteSobreGiro Then
            If Salida Then
                MsgBox("¡El monto a entregar no puede superar " & Mone.ToString & " " & My_Formati(MontoFalta, decTot, 1) & "!", MsgBoxStyle.Exclamation, "Monto superior") : Exit Sub
            ElseIf Categoria <> 1 And Categoria <> 10 Then
                MsgBox("¡Solo el efectivo puede superar el monto que falta!", MsgBoxStyle.Exclamation, "Monto superior") : Exit Sub
            End If
        End If
        Dim IdCliente As Integer = 0, DetalleB As String = ""
        If Medio.Length > 4 Then
            If Math.Round(Monto - Val(Medio(4)), decTot) > 0 Then
                MsgBox("¡El saldo a favor disponible es " & DevMonedaSTR(Moneda) & " " & My_Formati(Val(Medio(4)), decTot, 1) & "!", MsgBoxStyle.Exclamation, "Saldo insuficiente") : Exit Sub
            End If
            IdCliente = CInt(Val(Split(ObtenerDatosdeClientes(Rif, 1) & "|", "|")(0)))
            If IdCliente = 0 OrElse Not Saldo_AfavorClientes(CStr(IdCliente), Monto, CByte(Moneda), "-", 1) Then
                MsgBox("¡No se pudo descontar el saldo a favor del cliente!", MsgBoxStyle.Exclamation, "Saldo a favor") : Exit Sub
            End If
            DetalleB = "SALDOFAVC"
        End If
        Dim Igtf As Byte = If(Moneda > 0 And Not Salida, CByte(1), CByte(0))
        If Inst_Pago(IdPedido, DevTipoDocumentoSoloPagosByte(TipoDoc), CInt(Medio(0)), Categoria, Medio(1), Moneda, Local, Monto, Tasa(Moneda),
                     Trim(TxtReferencia.Text), DetalleB, Salida, Igtf, IdCliente, False, Operador, Estacion) = 0 Then
            If IdCliente > 0 Then Saldo_AfavorClientes(CStr(IdCliente), Monto, CByte(Moneda), "+", 1)
            MsgBox("¡No se pudo registrar el pago!", MsgBoxStyle.Exclamation, "Error al registrar") : Exit Sub
        End If
        Close()
    End Sub

    Private Sub BtnCerrar_Click(sender As Object, e As EventArgs) Handles BtnCerrar.Click
        Close()
    End Sub
End Class
