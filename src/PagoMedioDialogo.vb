''' <summary>
''' What the small payment dialogs share (cash, cards, mobile payment, transfers, cheques, other
''' currencies): they take an amount and its reference and write them back on the labels of that
''' means on the payment screen that opened them (Pagos, PagoCtrl or Egresosmultip). A means kept as
''' a list ("|"-separated lines, fields split on "*") gets the new line added to its detail label and
''' its amount label becomes the sum of the lines.
''' </summary>
Partial Public Class PagoMedioDialogo
    Inherits Form

    Protected Origen As String = ""
    Protected Medio As String = ""
    Protected Detalle As String = ""
    Protected Lista As String = ""
    Protected Exacto As Boolean = False
    Protected Moneda As Integer = 0
    Protected ConLista As Boolean = True
    Protected ConReferencia As Boolean = True
    ' Field of a list line that holds its amount.
    Protected PosicionMonto As Integer = 1

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Sub Preparar(ByVal NOrigen As String, ByVal NMedio As String, ByVal NDetalle As String, ByVal NLista As String, ByVal NExacto As Boolean,
                           ByVal Final As Double, ByVal Pagado As Double, ByVal NMoneda As Integer, ByVal Titulo As String)
        Origen = NOrigen : Medio = NMedio : Detalle = NDetalle : Lista = NLista : Exacto = NExacto : Moneda = NMoneda
        Text = Titulo
        LblTitulo.Text = Titulo
        LblMoneda.Text = DevMonedaSTR(Moneda)
        Dim Falta As Double = Final
        If Not Exacto Then Falta = Math.Max(Final - Pagado, 0)
        TxtMonto.Text = My_Formati(PriceInDifMoneyDownS(Falta, Tasa()), decTot)
        TxtMonto.ReadOnly = Exacto
        TxtReferencia.Text = ""
        TxtReferencia.Enabled = ConReferencia
    End Sub

    Protected Function Tasa() As Double
        Return DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(Moneda))
    End Function

    ''' <summary>
    ''' One line of the detail list, fields split on "*" and ended by "|".
    ''' </summary>
    Protected Overridable Function LineaDetalle(ByVal Monto As Double, ByVal Referencia As String) As String
        Return Referencia & "*" & My_Formati(Monto, decTot) & "|"
    End Function

    Protected Function FormaOrigen() As Form
        Select Case Origen
            Case "Pagos"
                Return Pagos
            Case "PagoCtrl"
                Return PagoCtrl
            Case Else
                Return Egresosmultip
        End Select
    End Function

    Protected Sub Poner(ByVal Nombre As String, ByVal Valor As String)
        Dim Hallados() As Control = FormaOrigen().Controls.Find(Nombre, True)
        If Hallados.Length > 0 Then Hallados(0).Text = Valor
    End Sub

    ''' <summary>
    ''' Writes the payment on the screen that opened the dialog. Amounts in another currency also
    ''' go to that currency's label (lblespecial1, lblotr1 ...).
    ''' </summary>
    Protected Overridable Sub Escribir(ByVal Monto As Double, ByVal Referencia As String)
        Dim Local As Double = PriceInDifMoneyUPS(Monto, Tasa())
        If Origen = "Egresosmultip" Then
            Poner("lblmontoaplicado", My_Formati(Local, decTot, 1))
            If Moneda > 0 Then Poner("lblotr" & Moneda, My_Formati(Monto, decTot))
            Poner("lbldet_todos", LineaDetalle(Monto, Referencia))
            Exit Sub
        End If
        If Not ConLista Then
            Poner("lbl" & Medio, My_Formati(Local, decTot, 1))
            Exit Sub
        End If
        Dim NuevaLista As String = LineaDetalle(Monto, Referencia)
        If Not Exacto Then NuevaLista = Lista & NuevaLista
        Dim Total As Double = 0
        For Each Linea As String In Split(NuevaLista, "|")
            Dim Campos() As String = Split(Linea, "*")
            If UBound(Campos) >= PosicionMonto AndAlso IsNumeric(Campos(PosicionMonto)) Then Total += CDbl(Campos(PosicionMonto))
        Next
        Poner("lbldet_" & Detalle, NuevaLista)
        Poner("lbl" & Medio, My_Formati(PriceInDifMoneyUPS(Total, Tasa()), decTot, 1))
        If Moneda > 0 Then Poner("lbl" & Medio & Moneda, My_Formati(Total, decTot, 1))
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If Not IsNumeric(TxtMonto.Text) OrElse CDbl(TxtMonto.Text) <= 0 Then
            MsgBox("¡Debe indicar un monto mayor a cero!", MsgBoxStyle.Exclamation, "Monto incorrecto")
            TxtMonto.Focus()
            Exit Sub
        End If
        If ConReferencia And Trim(TxtReferencia.Text) = "" Then
            MsgBox("¡Debe indicar la referencia del pago!", MsgBoxStyle.Exclamation, "Referencia")
            TxtReferencia.Focus()
            Exit Sub
        End If
        Escribir(CDbl(TxtMonto.Text), Replace(Replace(Trim(TxtReferencia.Text), "*", ""), "|", ""))
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
