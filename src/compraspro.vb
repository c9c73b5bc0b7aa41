' Resets the purchase-entry form and converts purchase codes to and from their display text.
' LIMPIAR_tODOS takes two flags that clear separate areas: the first resets the product line being
' edited, and the second resets the document header, the product grid and the totals. The paired
' INT and STR functions translate payment condition, order status and scope between stored
' integers and combo-box text. The clearing routine fills its defaults through these STR
' functions, so the combo text matches what the INT functions later read back.
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes the form and then disposes it, so this instance cannot be shown again.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' a1 clears the product line fields and a2 clears the document as a whole; passing both clears
    ''' everything in that order.
    ''' </summary>
    Private Sub LIMPIAR_tODOS(a1 As Boolean, a2 As Boolean)


        If a1 Then
            lbloldcode.Text = ""
            lblref.Text = ""
            txtdescribe.Text = ""
            txttipo.Text = ""
            txtmide.Text = ""
            ' Numeric fields are reset by assigning 0, which sets the text to "0" rather than
            ' leaving it empty.
            lblcostoa.Text = 0
            lblcostob.Text = 0
            lblcostofact.Text = 0

            lblivapventa.Text = ""
            lblpcosto1.Text = 0
            lblcostofacttrans.Text = 0
            txtpr1.Text = 0
            txtpr2.Text = 0
            txtpr3.Text = 0
            txtpr4.Text = 0
            txtpr5.Text = 0
            txteiva1.Text = 0


            lblconquemon.Text = "Precios de venta definidos " & Devlacostos(0)
            lblconquecosto.Text = "Costos definidos " & Devlacostos(0)
            ' Pack quantity and the derivation label both return to 1.
            lblqtyempaque.Text = 1
            LimpiarAbajo()
            lblexantes.Text = 0
            lblp1.Text = 0
            lblcv1.Text = 0
            lblp2.Text = 0
            lblcv2.Text = 0
            lblp3.Text = 0
            lblcv3.Text = 0
            lblp4.Text = 0
            lblcv4.Text = 0
            lblp5.Text = 0
            lblcv5.Text = 0
            cmbunidas.Text = "UNIDAD"

            lblderiva.Text = "1"
            Label3.Text = ""

            cmbivacompra.Text = DevTaxNameSTR(1)
            chktipoprod.CheckState = CheckState.Checked
            ' Runs after every price and cost field is zeroed, so the currency values are
            ' recalculated from zeros.
            CalcularVmonedas()
            limpiarRecargosX()
        End If

        If a2 Then
            lblfact1.Text = ""
            lblfecha1.Text = ""
            lblprov1.Text = ""
            txtdesc1.Text = 0
            txtdesc2.Text = 0
            txtdesc3.Text = 0
            txtrec.Text = 0
            txtprov.Text = ""
            cmbprotocolo.Text = "Orden de Compra"
            txtidprov.Text = ""
            txtdir.Clear()
            txttelef.Clear()
            txtmail.Clear()

            txtcontrol.Text = ""
            txtnumfac.Text = ""
            txtna.Text = ""
            txtnvinculotne.Text = ""

            ' All three document dates are parsed from the main window's date label through
            ' eformatTime.
            txtdateemite.Value = eformatTime(Main.LblFecaja.Text)
            txtdatevence.Value = eformatTime(Main.LblFecaja.Text)
            txtdateaplica.Value = eformatTime(Main.LblFecaja.Text)

            txtdescuentog1.Text = 0
            txtdescuentog2.Text = 0
            txtdescuentog3.Text = 0
            txtdescuentogex.Text = 0

            ' Defaults come from the STR converters, for example LoDevConditionSTR(0) gives
            ' "Contado" and LoDevAmbitoSTR(0) gives "Nacional".
            cmbDefinitionDeuda.Text = DevMonedaSTR(CuentasEnDivisasShort)
            cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
            cmbcondicion.Text = LoDevConditionSTR(0)

            cmbambito.Text = LoDevAmbitoSTR(0)
            txttasacambio.Text = 0
            LimpiarOrdenesdeCompraPrev()
            lblestaaplicada.Text = "Sin Aplicar"
            ' The grid is emptied before sumarexis, SumarCompra and SumarValorLocal run, so the
            ' totals are computed over no rows.
            DbProductos.Rows.Clear()
            sumarexis()
            lblfact1.Text = ""
            lblfecha1.Text = ""
            lblprov1.Text = ""
            txtprobase.Text = 0

            txtindirec.Text = 0
            txtotr.Text = 0
            txtflt.Text = 0
            Txtigtf.Text = 0
            txtfl1.Text = 0
            txtfl2.Text = 0
            txtindirec.Text = 0
            lblpagadodeuda.Text = 0
            LblSaldoFavProveedor.Text = 0

            ClearImport()
            SumarCompra()
            SumarValorLocal()
            ' With the grid empty, remove-all is disabled.
            tlremoveall.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Only the exact text "Contado" gives 0; any other text, including empty, gives 1.
    ''' </summary>
    Public Function LoDevConditionINT(alu1 As String) As Integer
        If alu1 = "Contado" Then
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Any nonzero code, such as 5 or -1, gives "Crédito".
    ''' </summary>
    Public Function LoDevConditionSTR(alu1 As Integer) As String
        If alu1 = 0 Then
            Return "Contado"
        Else
            Return "Crédito"
        End If
    End Function

    ''' <summary>
    ''' Unrecognised text gives 0, and the STR function shows 0 as "En Proceso". So "En Proceso"
    ''' goes to 0 and comes back as "En Proceso".
    ''' </summary>
    Public Function LoStatusOrdenCompraINT(alu1 As String) As Integer
        If alu1 = "Sin Aplicar" Then
            Return 1
        ElseIf alu1 = "Ya Aplicada" Then
            Return 2
        ElseIf alu1 = "Aplicada parcialmente" Then
            Return 3
        ElseIf alu1 = "Incluida Existencia, Documento sin Aplicar" Then
            Return 4
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Codes 1 to 4 match the texts in LoStatusOrdenCompraINT; every other code gives "En Proceso".
    ''' </summary>
    Public Function LoStatusOrdenCompraSTR(alu1 As Integer) As String
        If alu1 = 1 Then
            Return "Sin Aplicar"
        ElseIf alu1 = 2 Then
            Return "Ya Aplicada"
        ElseIf alu1 = 3 Then
            Return "Aplicada parcialmente"
        ElseIf alu1 = 4 Then
            Return "Incluida Existencia, Documento sin Aplicar"
        Else
            Return "En Proceso"
        End If
    End Function

    ''' <summary>
    ''' Only "Nacional" gives 0; any other text, such as "Importación", gives 1.
    ''' </summary>
    Public Function LoDevAmbitoINT(alu1 As String) As Integer
        If alu1 = "Nacional" Then
            Return 0
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Any nonzero code gives "Importación".
    ''' </summary>
    Public Function LoDevAmbitoSTR(alu1 As Integer) As String
        If alu1 = 0 Then
            Return "Nacional"
        Else
            Return "Importación"
        End If
    End Function
End Class
