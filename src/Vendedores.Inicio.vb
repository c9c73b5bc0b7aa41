' Manages salespeople on a Windows form: on load it fills the currency labels and the sales-origin
' and report-filter combo boxes, then calls the loaders for the seller list and payment history.
' While cmdsalvar is enabled, both closing the form and the Salir menu item are blocked.
' LimpiarCtrl empties the seller fields and then calls ClearConsult and ClearReport to reset the
' query and report areas. BloquearF switches between browsing the grid and editing, and
' Ajustarcomision works out a commission as a percentage.
Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' An enabled cmdsalvar means an edit is in progress, so the close is cancelled and the form
    ''' stays open; otherwise the form disposes itself.
    ''' </summary>
    Private Sub Vendedores_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If cmdsalvar.Enabled = True Then
            e.Cancel = True
            Exit Sub
        End If



        Me.Dispose()

    End Sub



    Private Sub Vendedores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label86.BackColor = MyColorD3xD
        Label2.Text = IDpais.ToString
        Cargar_Vendedores()
        Cargar_HistPay(0)
        lblmoneda.Text = Mone.ToString
        tlmonea.Text = Mone.ToString
        tlmoneb.Text = Monex1.ToString
        tlmonec.Text = Monex2.ToString
        ' The second and third currency labels are hidden when the code is blank or its internal
        ' exchange value is 0. Because Or does not short-circuit, the exchange lookup still runs
        ' when the code is blank.
        If Monex1.ToString = "" Or DevMonedaValorcambioInternaDBL(Monex1.ToString) = 0 Then
            tlmoneb.Visible = False
        End If

        If Monex2.ToString = "" Or DevMonedaValorcambioInternaDBL(Monex2.ToString) = 0 Then
            tlmonec.Visible = False
        End If
        Me.Location = New Point(4, 5)
        InicioInforme()
        CmbOrigen.Items.Clear()

        CmbOrigen.Items.Add("Todas las Ventas")
        CmbOrigen.Items.Add("Solo ventas de Contado")
        CmbOrigen.Items.Add("Solo ventas a Crédito")
        CmbOrigen.Items.Add("Solo ventas a Crédito Pagadas")
        CmbOrigen.Items.Add("Solo ventas a Crédito Pagadas en rango de fecha")


        ' These default strings are set again in ClearConsult, so any change to the item texts
        ' must be made in both places.
        CmbOrigen.Text = "Todas las Ventas"


        CmbFiltros.Items.Clear()
        CmbFiltros.Items.Add("Documentos")
        CmbFiltros.Items.Add("Documentos Agrupados")
        CmbFiltros.Items.Add("Productos y Servicios")

        CmbFiltros.Items.Add("Productos y Servicios Agrupados")
        CmbFiltros.Text = "Documentos"

        PrepararColumnasDb2()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        ' The menu exits only when no edit is pending and LblIdVende is not "0".
        If cmdsalvar.Enabled = True Then Exit Sub
        If LblIdVende.Text = "0" Then Exit Sub
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub LimpiarCtrl()
        ' The integer 0 becomes the text "0", which is the value the Salir handler checks for.
        LblIdVende.Text = 0
        Txtvendedor.Clear()
        txtrif.Clear()
        Txtnnomina.Text = 0
        Txtarea.Clear()
        Tlcalcular.Enabled = False
        TxtPOrcent.Clear()

        LblFechaLastCom.Text = ""
        LblTotalLastComi.Text = ""
        LblLastMOnto.Text = ""

        LblNroUltimoRecibo.Text = 0

        ClearConsult()
        ClearReport()

    End Sub


    Public Sub ClearReport()
        Db2.Rows.Clear()
        DbHist.Rows.Clear()

        lb1.Text = ""

        lb2.Text = ""
        lb3.Text = ""
        lb4.Text = ""
        lb5.Text = ""

        Ltot1.Text = ""
        Ltot2.Text = ""
        Ltot3.Text = ""
        Ltot4.Text = ""
        Ltot5.Text = ""
    End Sub


    Public Sub ClearConsult()
        lblmoneda.Text = Mone.ToString
        LblNombreVende.Text = "Todos los Vendedores"
        TxtComiCalculo.Text = "0"
        InicioInforme()
        CmbOrigen.Text = "Todas las Ventas"
        CmbFiltros.Text = "Documentos"

        ' Copies the restored default selections into the labels that display the current query.
        LblorigenAnsw.Text = CmbOrigen.Text
        LblFilstroAnsw.Text = CmbFiltros.Text
        TlPagar.Enabled = False

    End Sub

    Private Sub BloquearF(ByVal truep As Boolean)
        txtrif.ReadOnly = truep
        Txtarea.ReadOnly = truep
        Txtvendedor.ReadOnly = truep
        TxtPOrcent.ReadOnly = truep
        Txtnnomina.ReadOnly = truep
        ' When true, the text fields are read-only and the grid Db1 is enabled; when false, the
        ' reverse. The grid and the edit fields are therefore never active at the same time.
        If truep = True Then
            Db1.Enabled = True
        Else

            Db1.Enabled = False
        End If


    End Sub


    Private Function Ajustarcomision(ByVal valorini As Double, ByVal valor2 As Double) As Double
        Try
            ' The result is valorini percent of valor2. For example, valorini 5 and valor2 200
            ' give 200 × 5 / 100 = 10.
            Ajustarcomision = valor2 * valorini / 100
        Catch ex As Exception
            Ajustarcomision = 0

        End Try


    End Function



End Class
