' Handles supplier actions on the purchase form: it opens the supplier payment dialog for the
' current purchase, closes the form, and looks up a supplier. BuscarProveedor splits a
' pipe-delimited supplier record into the supplier fields and shows a combined favourable balance.
' The payment button relies on a purchase number in lblcompran and on txtidprov, which the lookup
' fills.
Imports MySql.Data.MySqlClient
Imports System.Windows.Forms

Imports System.Web
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form


    Private Sub TlSeePayWay_Click(sender As Object, e As EventArgs) Handles TlSeePayWay.Click
        'no ejecutar si
        If Val(lblcompran.Text) = 0 Then Exit Sub
        'levantar el formulario, es estandard
        If FormIsOpenYet("PagoProveedores") = True Then
            MsgBox("El Módulo de pago a proveedores se encuentra abierto desde otra función", vbExclamation, "Módulo abierto desde otra función")
            Exit Sub
        End If
        Dim opneg As Byte = 1
        Dim Optipo As Byte = 2 'pago sobre compras

        ' The dialog must be prepared before ShowDialog: supplier id, purchase number, the
        ' condition code from LoDevConditionINT and the issue date.
        Call My.Forms.PagoProveedores.PrepararEntorno(Optipo,
            CInt(Val(txtidprov.Text)),
            CInt(Val(lblcompran.Text)), opneg, CByte(LoDevConditionINT(cmbcondicion.Text)), txtdateemite.Text
            )

        ' Shown modally, so this handler waits until the payment form closes.
        My.Forms.PagoProveedores.ShowDialog()

    End Sub

    Private Sub ToolStripButton12_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        'Btnback_click
        Me.Close()


    End Sub


    Friend Function BuscarProveedor(ByVal Bfind As String,
                           ByVal Op As Short) As Boolean
        ' An empty search returns False and leaves the current fields untouched.
        If Bfind = "" Then Return False
        Try

            Dim Encontro As Boolean = False
            Dim ResultadoBuscoProveedor As String
            'Borro los existentes
            ResultadoBuscoProveedor = ObtenerDatosdeProveedores(Bfind, Op)


            ' Fields are cleared only after the lookup returns, so an exception from that call
            ' leaves them unchanged.
            txtprov.Text = ""
            txtrifprov.Text = ""
            txtidprov.Text = ""
            txtdir.Text = ""
            txttelef.Text = ""
            txtmail.Text = ""

            LblSaldoFavProveedor.Text = CStr(0)
            If ResultadoBuscoProveedor <> "" Then
                Dim separador() As String
                ' Fields 0 to 5 are id, name, RIF, address, phone and mail; 6 to 8 are amounts.
                ' With fewer than nine fields the catch below returns False.
                separador = Split(ResultadoBuscoProveedor, "|")
                txtprov.Text = separador(1)
                txtrifprov.Text = separador(2)
                txtidprov.Text = CStr(Val(separador(0)))
                txtdir.Text = separador(3)
                txttelef.Text = separador(4)
                txtmail.Text = separador(5)

                Dim montServicio As Double = 0
                Dim montoFavor As Double = 0
                Dim montoFavor2 As Double = 0

                If IsNumeric(separador(6)) = True Then montServicio = CDbl(separador(6))
                If IsNumeric(separador(7)) = True Then montoFavor = CDbl(separador(7))
                If IsNumeric(separador(8)) = True Then montoFavor2 = CDbl(separador(8))
                Dim Disponible1 As Double = 0
                Dim Disponible2 As Double = 0
                ' Only positive amounts are converted, the first with the Monex1 rate and the
                ' second with Monex2.
                If montoFavor > 0 Then
                    Disponible1 = PriceInDifMoneyUPS(montoFavor, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
                If montoFavor2 > 0 Then
                    Disponible2 = PriceInDifMoneyUPS(montoFavor2, DevMonedaValorcambioInternaDBL(Monex2.ToString))
                End If
                ' Example: 10, 0 and 0 show 10, formatted to decTot decimals.
                LblSaldoFavProveedor.Text = My_Formati(montServicio + Disponible1 + Disponible2, decTot, 1)
                Encontro = True
            End If
            Return Encontro
        Catch ex As Exception
            LblSaldoFavProveedor.Text = CStr(0)
            Return False
        End Try
    End Function

End Class
