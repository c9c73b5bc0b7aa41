' Loads a customer into the payments form and computes a 3 percent surcharge on the sale total.
' PagosClienteAqui splits a pipe-delimited customer record into the form's fields, balances,
' status and credit limit, then locks the customer fields. When no record comes back, or any
' exception occurs, it falls back to LimpiarClientes, which zeroes the fields and refreshes the
' balance and payment sums. CheckIGTF reads totals from the ventas form and writes the taxed final
' amount back into this form's labels. Returning to sales clears the ventas surcharge label and
' re-sums that form before this one closes.
Partial Friend Class Pagos
    Inherits Form

    ''' <summary>
    ''' The ventas label is cleared before AutosumaFac runs, so the sales form recalculates with a
    ''' zero value there. The form is then closed and disposed.
    ''' </summary>
    Private Sub RegresarAVentasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RegresarAVentasToolStripMenuItem.Click
        ventas.lbligtf.Text = 0
        ventas.AutosumaFac()
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' lagrupa is reset to False on every call. It becomes True only when AgruParCnctosSi is set
    ''' and the combo shows exactly "Factura Resumida".
    ''' </summary>
    Public Sub PrepareAgrupa()
        lagrupa = False
        If AgruParCnctosSi Then
            If cmbagrupada.Text = "Factura Resumida" Then
                lagrupa = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' An empty search value leaves the form untouched. The record must have at least 26 fields,
    ''' because index 25 is read. A shorter record throws, and the Catch clears the customer.
    ''' </summary>
    Friend Sub PagosClienteAqui(ByVal bfind As String, ByVal op As Integer)
        If bfind = "" Then Exit Sub
        Dim Linea As String = ObtenerDatosdeClientes(bfind, op)
        Try
            If Linea = "" Then
                LimpiarClientes()
                LockClientesAqui(False)
            Else
                Dim Datos() As String = Split(Linea, "|")
                lblidcl.Text = Val(Datos(0))
                txtnombrecaja.Text = Datos(1)
                txtrifcaja.Text = Datos(2)
                lblinforma.Text = "¡Encontrado (" & Microsoft.VisualBasic.Left(txtrifcaja.Text, 10) & " ...!)"
                txtdircaja.Text = Datos(3)
                txttelcaja.Text = Datos(4)
                txtemail.Text = Datos(5)
                Dim dbldeuda1 As Double = 0
                Dim dblafavorA As Double = 0
                Dim dblafavorB As Double = 0
                Dim dblafavorC As Double = 0
                Dim dbllimite As Double = 0
                Dim dblconsigna As Double = 0
                ' Amounts that are not numeric stay at 0 instead of throwing in CDbl.
                If IsNumeric(Datos(6)) Then dbldeuda1 = CDbl(Datos(6))
                If IsNumeric(Datos(7)) Then dblafavorA = CDbl(Datos(7))
                If IsNumeric(Datos(8)) Then dbllimite = CDbl(Datos(8))
                If IsNumeric(Datos(16)) Then dblconsigna = CDbl(Datos(16))

                If IsNumeric(Datos(24)) Then dblafavorB = CDbl(Datos(24))
                If IsNumeric(Datos(25)) Then dblafavorC = CDbl(Datos(25))
                lbldeuda1.Text = dbldeuda1
                lblafavorA.Text = dblafavorA
                lblafavorB.Text = dblafavorB
                lblafavorC.Text = dblafavorC
                lblconsigna.Text = dblconsigna
                cmbjuridica.Text = esther.DevJuridicoSTR(Val(Datos(9)))
                cmbidentifica.Text = esther.DevIdentificaSTR(Val(Datos(10)))
                cmbcontribuye.Text = esther.DevContribuyeSTR(Val(Datos(11)))

                SumaSaldosafav()

                ' btnsaldo is enabled only when lbltotalafavor, read right after SumaSaldosafav,
                ' is greater than zero.
                If CDbl(lbltotalafavor.Text) > 0 Then
                    btnsaldo.Enabled = True
                Else
                    btnsaldo.Enabled = False
                End If
                lblultimafecha.Text = Datos(17)
                lblagente.Text = Val(Datos(18))
                lblsiniva.Text = Val(Datos(13))
                lblfechabloq.Text = Datos(14)
                If lblfechabloq.Text = "Vacio Total" Then lblfechabloq.Text = ""
                ' The seller is fixed from the record only when field 21 is 1, field 19 is
                ' positive and LovenDen is set. In that case the seller combo is disabled.
                If Val(Datos(21)) = 1 And Val(Datos(19)) > 0 And LovenDen Then
                    lblidvende.Text = Val(Datos(19))
                    cmbvende.Text = Val(Datos(19)) & "-" & Trim(Datos(20))
                    cmbvende.Enabled = False
                End If
                ' IlimiteCredit 2 or 3 converts the limit using the Monex1 or Monex2 exchange
                ' rate. The label shows remaining credit, which is the limit minus the debt. For
                ' example, a limit of 500 with debt of 120 shows 380.
                If dbllimite > 0 Then
                    If IlimiteCredit = 2 Then
                        dbllimite = PriceInDifMoneyUPS(dbllimite, DevMonedaValorcambioDeCobroDBL(Monex1.ToString))
                    ElseIf IlimiteCredit = 3 Then
                        dbllimite = PriceInDifMoneyUPS(dbllimite, DevMonedaValorcambioDeCobroDBL(Monex2.ToString))
                    End If
                End If
                lbllimite.Text = My_Formati(dbllimite - dbldeuda1, decTot, 0)

                Dim IsActive As Integer = Val(Datos(12))

                ' Field 12 equal to 0 marks the customer inactive. That disables the menu, Button1
                ' and the discount button, and starts Timer1.
                If IsActive = 0 Then
                    lblstatus.Text = "¡Cliente Inactivo!"
                    MenuStrip1.Enabled = False
                    Button1.Enabled = False
                    BtnDescuento.Enabled = False
                    Timer1.Enabled = True
                Else
                    lblstatus.Text = ""
                    MenuStrip1.Enabled = True
                    Button1.Enabled = True
                    BtnDescuento.Enabled = True
                    Timer1.Enabled = False
                    lblstatus.ForeColor = Color.Red
                    ' A positive field 22 replaces the empty status with the overdue-documents
                    ' warning.
                    If Val(Datos(22)) > 0 Then
                        lblstatus.Text = "¡Cliente con DOC Vencidos!"
                        lblstatus.ForeColor = Color.Red
                    End If
                End If
                lblextradatos.Text = Datos(23)
                FuncionesEspecialesByCountry()
                LockClientesAqui(True)
            End If
        Catch ex As Exception
            LimpiarClientes()
        End Try
    End Sub
    ''' <summary>
    ''' The identity combos are filled with their index-0 text only when empty, so a user's choice
    ''' survives. The seller combo's enabled state follows LovenDen.
    ''' </summary>
    Private Sub LimpiarClientes()
        lblinforma.Text = ""
        lblidcl.Text = 0
        txtnombrecaja.Clear()
        txtdircaja.Clear()
        txttelcaja.Clear()
        txtemail.Clear()
        lbldeuda1.Text = 0
        lblafavorA.Text = 0
        lblafavorB.Text = 0
        lblafavorC.Text = 0
        SumaSaldosafav()
        btnsaldo.Enabled = False
        lblconsigna.Text = 0
        lbllimite.Text = 0
        lblultimafecha.Text = ""
        If cmbjuridica.Text = "" Then cmbjuridica.Text = esther.DevJuridicoSTR(0)
        If cmbidentifica.Text = "" Then cmbidentifica.Text = esther.DevIdentificaSTR(0)
        If cmbcontribuye.Text = "" Then cmbcontribuye.Text = esther.DevContribuyeSTR(0)
        lblagente.Text = 0
        lblsiniva.Text = 0
        lblfechabloq.Text = ""
        lblstatus.Text = ""
        If LovenDen Then
            cmbvende.Enabled = True
        Else
            cmbvende.Enabled = False
        End If
        lblextradatos.Text = ""
        lblafav1.Text = 0
        lblafav2.Text = 0
        lblafav3.Text = 0
        lblutilizado.Text = 0
        SumaPagos()
    End Sub

    ''' <summary>
    ''' Runs only for a withholding agent in Venezuela. The surcharge labels are zeroed first, so
    ''' every early exit leaves zero tax.
    ''' </summary>
    Friend Sub CheckIGTF()
        If IsAgenteRetIva And MyCodeCountry = CodigosPaises.Vzla Then
            lblcaligtf.Text = My_Formati(0, decTot, 1)
            lbltotigtf.Text = My_Formati(0, decTot, 1)
            lblfinal.Text = ventas.lbltotalventa.Text
            Dim Tipo As Short = 0
            ' For cash sales, the taxable base is the sum of the especial and internacional
            ' payment labels.
            Dim BaseMontoPagado As Double = CDbl(lblespecial.Text) + CDbl(lblinternacional.Text)
            If lbltipodevenTa.Text = "Venta de Contado" Then
                If rbmultiple.Checked And lbltipodevenTa.Text = "Venta de Contado" Then
                    Tipo = 1
                End If
            Else
                ' For non-cash sales, the calculation stops unless chkcalcularigt is checked, and
                ' the base becomes the whole final total.
                If chkcalcularigt.CheckState = CheckState.Unchecked Then Exit Sub
                BaseMontoPagado = lblfinal.Text
            End If
            If BaseMontoPagado = 0 Then Exit Sub

            lblcaligtf.Text = My_Formati(CDbl(lblfinal.Text), decTot, 1)
            lbltotigtf.Text = My_Formati(0, decTot, 1)

            Dim MontoGtf As Double = lblcaligtf.Text

            Dim Porc As Double = 3

            ' Tipo 1 applies only to cash sales paid with multiple methods. The taxed amount is
            ' the smaller of the base and the total. For example, total 100 and base 40 give a 40
            ' base, 1.20 tax and a final of 101.20.
            If Tipo = 1 Then
                Dim nvamonto = BaseMontoPagado
                If BaseMontoPagado > MontoGtf Then nvamonto = MontoGtf
                Dim nvamontoPago = nvamonto
                If nvamontoPago < 0 Then
                    nvamontoPago = 0
                End If
                lblcaligtf.Text = My_Formati(nvamontoPago, decTot, 1)
                lbltotigtf.Text = My_Formati(nvamontoPago * Porc / 100, decTot, 1)
                lblfinal.Text = My_Formati(CDbl(ventas.lbltotalventa.Text) + CDbl(lbltotigtf.Text), decTot, 1)
            Else
                ' Otherwise the whole sale total is taxed. For example, 100 gives 3 tax and a
                ' final of 103.
                lblcaligtf.Text = My_Formati(CDbl(ventas.lbltotalventa.Text), decTot, 1)
                lbltotigtf.Text = My_Formati(MontoGtf * Porc / 100, decTot, 1)
                lblfinal.Text = My_Formati(CDbl(ventas.lbltotalventa.Text) + CDbl(lbltotigtf.Text), decTot, 1)
            End If
            ' The converted amounts are refreshed after lblfinal changes.
            InformaCambioOtrasMonedas()
        End If
    End Sub


End Class
