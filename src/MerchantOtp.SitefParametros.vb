' Sets up the form's parameter inputs and captions for the operation whose exact name is shown in
' lblfuncion. sitef_parametros runs only the first branch whose text matches. Payment, validation
' and annulment operations reset the amount to zero, clear the other parameter, and fill captions
' from Mone, Monex1 or IDpais. Voucher lookups and any unmatched text make inputs read-only and
' rewrite the required or not-required captions.
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The label must already hold the chosen operation before this runs. Matching is exact string
    ''' equality, so any difference in wording or accents falls through to Else.
    ''' </summary>
    Private Sub sitef_parametros()
        If lblfuncion.Text = "Compra con Tarjeta Débito" Or lblfuncion.Text = "Compra con Tarjeta Crédito" Then
            ' The Integer 0 is implicitly converted, so the box shows "0".
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Validar Pago Movil" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            lblreq2.Text = IDpais.ToString
            Label2.Text = Mone.ToString
        ElseIf lblfuncion.Text = "Validar Transferencia" Then
            txtmontovalor1.Text = 0
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
        ElseIf lblfuncion.Text = "Validar C2P" Then
            txtmontovalor1.Text = 0
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
        ElseIf lblfuncion.Text = "Validar Zelle" Then
            txtmontovalor1.Text = 0
            ' Unlike the other validations, Zelle blanks lblreq2 and shows Monex1 rather than
            ' Mone.
            lblreq2.Text = ""
            txtotroparametro.Text = ""
            Label2.Text = Monex1.ToString
        ElseIf lblfuncion.Text = "Biopago" Then
            txtmontovalor1.Text = 0
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
        ElseIf lblfuncion.Text = "T. Internacional" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Cashea" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            ' Cashea, like Zelle, takes Monex1.
            Label2.Text = Monex1.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Cambio" Then
            txtmontovalor1.Text = 0
            lblreq2.Text = IDpais.ToString
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Anulación Tarjeta Débito" Or lblfuncion.Text = "Anulación Tarjeta Crédito" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            ' Annulments and combined payment relabel Label3 as a receipt ID and mark it required.
            Label3.Text = "ID Recibo"
            lblreq2.Text = "Requerido"
        ElseIf lblfuncion.Text = "Pago combinado" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = "ID Recibo"
            lblreq2.Text = "Requerido"
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            ' Voucher branches leave both text boxes' contents as they are and lock only the
            ' amount.
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. D3xD" Then
            Label3.Text = "D3xD Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        Else
            ' Both inputs become read-only. This method never sets ReadOnly back to False.
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        End If
    End Sub
End Class
