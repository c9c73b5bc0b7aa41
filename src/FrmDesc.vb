''' <summary>
''' The global discount or surcharge of the sale in ventas, as a percentage of its base or as an
''' amount that is turned into that percentage; ventas.AutosumaFac works the amounts out of it.
''' </summary>
Partial Public Class FrmDesc
    Inherits Form

    ''' <summary>
    ''' Zero means no limit was given; Load then uses Max_des for a discount or 99 for a surcharge,
    ''' and FormClosed resets it so a reused form does not keep the earlier limit.
    ''' </summary>
    Private Maximo As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Tipo 1 is the discount, 0 the surcharge; NMaximo the highest percentage allowed.
    ''' </summary>
    Friend Sub PrepareDescRecarg(ByVal Tipo As Short, ByVal NMaximo As Double, ByVal Porcentaje As Double, ByVal Moneda As Integer, ByVal Base As Double, ByVal Monto As Double)
        ' The title doubles as the mode: Descuento reads it back, so a surcharge must keep the
        ' title "Recargos".
        Text = If(Tipo = 1, "Descuentos", "Recargos")
        Maximo = NMaximo
        lblbasecalculo.Text = My_Formati(Base, decTot, 1)
        txtporcent.Text = Format(Porcentaje, "0.00")
        txtbsespecific.Text = My_Formati(Monto, decTot)
    End Sub

    Private Function Descuento() As Boolean
        Return Text <> "Recargos"
    End Function

    Private Sub FrmDesc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Maximo = 0 Then Maximo = If(Descuento(), Max_des, 99)
        LblMaximo.Text = "Máximo " & Format(Maximo, "0.00") & " %"
    End Sub

    Private Sub FrmDesc_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Maximo = 0
    End Sub

    Private Sub txtporcent_TextChanged(sender As Object, e As EventArgs) Handles txtporcent.TextChanged
        If txtporcent.Focused And IsNumeric(txtporcent.Text) And IsNumeric(lblbasecalculo.Text) Then
            ' The Focused checks stop the two fields from updating each other in a loop. For
            ' example, base 200 and 10 give an amount of 20.
            txtbsespecific.Text = My_Formati(CDbl(lblbasecalculo.Text) * CDbl(txtporcent.Text) / 100, decTot)
        End If
    End Sub

    Private Sub txtbsespecific_TextChanged(sender As Object, e As EventArgs) Handles txtbsespecific.TextChanged
        If txtbsespecific.Focused And IsNumeric(txtbsespecific.Text) AndAlso IsNumeric(lblbasecalculo.Text) AndAlso CDbl(lblbasecalculo.Text) > 0 Then
            ' For example, an amount of 20 on base 200 gives "10.0000". A base of 0 is skipped, so
            ' there is no division by zero.
            txtporcent.Text = Format(CDbl(txtbsespecific.Text) * 100 / CDbl(lblbasecalculo.Text), "0.0000")
        End If
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If Not IsNumeric(txtporcent.Text) OrElse CDbl(txtporcent.Text) < 0 OrElse CDbl(txtporcent.Text) > Maximo Then
            MsgBox("¡El porcentaje debe estar entre 0 y " & Format(Maximo, "0.00") & "!", MsgBoxStyle.Exclamation, Text) : txtporcent.Focus() : Exit Sub
        End If
        ' Only the percentage goes back to ventas, never the amount.
        If Descuento() Then ventas.lbldpor.Text = CDbl(txtporcent.Text) Else ventas.lblprr.Text = CDbl(txtporcent.Text)
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
