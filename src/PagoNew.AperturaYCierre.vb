' Prepares and tears down the payment form that follows a sale. On load it reads global settings
' and the sales form's currency menu to decide which controls are visible or enabled. It then sets
' up the salesperson list, loads the client and any payments already recorded for the order, and
' totals them. On closing it asks for confirmation and a permission check if the full amount has
' already been paid. It also clears the IGTF amount on the sales form, resets the client fields,
' saves local settings and disposes the form.
Imports MySql.Data.MySqlClient
Imports System.Web.UI.WebControls

Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    Private Sub Pagos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Tbltop.BackColor = MyColorD3xD
        tbltitle.BackColor = MyColorD3xD
        lblpgo.BackColor = MyColorD3xD
        LocalConfOpen()

        If PermiteNTE Then
            mnuntesi.Visible = True
        End If

        lblpgo.Text = ""
        BtnDescuento.Text = "Descuento"
        ' If both currency menu items are checked, the second check wins and LaTipoMone ends up as
        ' 2.
        If ventas.EnMonedaAToolStripMenuItem.Checked = True Then LaTipoMone = 1
        If ventas.EnMonedaBToolStripMenuItem.Checked = True Then LaTipoMone = 2
        lblmonedaNTE.Text = DevMonedaSTR(LaTipoMone)

        'cargando fechasdevemtas
        lblfechae.Text = Main.LblFecaja.Text
        lblfechavence.Text = Main.LblFecaja.Text
        LblLineaSaldoaFavor.Text = ""

        ' The control-number combo is enabled only when control numbers are required and Pfiscal
        ' is off.
        If exigecontrolN = True And Pfiscal = False Then
            cmbcontrol.Enabled = True
        Else
            cmbcontrol.Enabled = False
        End If

        'Este campo ahora será parametrizado
        If guiaObli Then
            chkguia.Visible = True
            chkguia.Checked = True
        Else
            chkguia.Visible = False
        End If


        If lremotaBool Then
            chkremota.Visible = True
            chkremota.Checked = True
        Else
            chkremota.Visible = False
        End If

        PnlIGTF.Visible = False
        If MyCodeCountry = CodigosPaises.Vzla Then
            PnlIGTF.Visible = True
        End If

        ReevaluarCosasdeVendedores()

        ' Val returns 0 for an empty or non-numeric id, so the client lookup is skipped in that
        ' case.
        If Val(lblidcl.Text) > 0 Then LocalCliente(lblidcl.Text, 0)
        ' Runs again after the client is loaded, so the multiple-salesperson lock is applied last.
        MultiplesComisionistasInDoc()
        ConfiguraGridPagos()

        ' Loads the payments already recorded for the order whose id is kept in LblPedidoE.Tag,
        ' then totals them.
        CargarPagosMaked(Val(LblPedidoE.Tag), 0)
        SumaPagos()
        CmbAgrupada.Items.Clear()
        CmbAgrupada.Items.Add("Defina Formato")
        CmbAgrupada.Items.Add("Factura Estandar")
        CmbAgrupada.Items.Add("Factura Resumida")
        CmbAgrupada.Text = "Factura Estandar"
        If AgruParCnctosSi Then
            CmbAgrupada.Text = "Factura Resumida"
            CmbAgrupada.Enabled = True
        End If
        PrepareAgrupa()
        ' Fills the search box with the RIF when there is one, or with IDpais followed by "
        ' Cliente" otherwise, for example "58 Cliente".
        If TxtSearch.Text = "" Then
            If TxtRif.Text <> "" Then
                TxtSearch.Text = TxtRif.Text
            Else
                TxtSearch.Text = IDpais.ToString & " Cliente"
            End If
        End If

        MetodoPrincipalToolStripMenuItem.Checked = True
        MetodoSecundarioToolStripMenuItem.Checked = False
        MetodoSecundarioToolStripMenuItem.Enabled = False

        ' The secondary print method can be chosen only when ImpFactAlternative is not empty. The
        ' primary method is always checked on load.
        If ImpFactAlternative.ToString <> "" Then
            MetodoSecundarioToolStripMenuItem.Enabled = True
        End If

    End Sub

    Sub MultiplesComisionistasInDoc()
        ' The "x1" tag marks a document with several salespeople. The combo is locked and shows an
        ' entry in the same "id-name" format that Llamarvende uses.
        If lblidvende.Tag = "x1" Then
            cmbvende.Enabled = False
            cmbvende.Text = "0-Multiples Vendedores"
        End If
    End Sub

    Public Sub ReevaluarCosasdeVendedores()
        '***VENDEDORES Y COMISION
        If LovenDen Then
            Llamarvende()
            cmbvende.Enabled = True
            If Val(lblidvende.Text) > 0 Then
                cmbvende.Text = RellenarVendedorSTR(Val(lblidvende.Text))
                ' A salesperson id in lblvendId locks the combo to the current choice.
                If Val(lblvendId.Text) > 0 Then cmbvende.Enabled = False
                ' An empty name means the id was not found, so the id is reset to 0 and the combo
                ' is reopened for a choice.
                If cmbvende.Text = "" Then
                    lblidvende.Text = 0
                    cmbvende.Enabled = True
                End If
            End If
        End If
        '--------------------------------
        MultiplesComisionistasInDoc()
    End Sub

    Private Sub Pagos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' This check applies only when the paid amount covers the total and no confirmed exit has
        ' been recorded yet.
        If CDbl(LblPagado.Text) >= CDbl(LblFinal.Text) And PlugDoneExit = False Then

            MsgBox("Hey, No debería regresar a Ventas si ya recibió la totalidad del pago y esta listo para procesar,esto dejará el pago sin vinculación y se pudiese notar como un posible fraude!",
                   MsgBoxStyle.Critical, "Salir luego de procesado el Pago")

            Dim ElQuest = MsgBox("¿Desea de igual forma salir luego de haber realizado la totalidad del pago?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Salir de Pagos de todos modos")
            If ElQuest = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            End If

            ' Permission check 42, which also carries the paid amount; a false HrespA cancels the
            ' close.
            Seguro(42, "Salir de Pagos luego de haber pagado por " & LblPagado.Text)
            If HrespA = False Then
                e.Cancel = True
                Exit Sub
            End If

            ' Recording the confirmed exit skips this check if the close event fires again.
            PlugDoneExit = True
            e.Cancel = False

        End If

        ' A non-zero IGTF here resets the sales form's IGTF and makes it re-total its invoice.
        If lbltotigtf.Text <> 0 Then
            ventas.lbligtf.Text = 0
            ventas.AutosumaFac()
        End If

        'Cleaning
        TxtSearch.Text = ""
        LblNcliente.Text = ""
        TxtRif.Text = "" '20240122 ESTO FALTABA Y  QUEDABA EL RIF ENGANCHADO
        'fin de limpieza

        LocalConfSave()
        CerrarTeclado()

        Me.Dispose()
    End Sub

    Private Sub Llamarvende()
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Sub

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "Select vidvende, vnombre from vendedores"
        MyAdapter.SelectCommand = MyCommand
        Try
            ' If Fill throws, the Clear below is never reached, so the combo keeps its previous
            ' items; the connection is closed on both paths.
            MyAdapter.Fill(MyData)

            Me.cmbvende.Items.Clear()
            If MyData.Rows.Count > 0 Then
                cmbvende.Items.Clear()
                Dim ik As Integer = 0
                For ik = 0 To MyData.Rows.Count - 1
                    cmbvende.Items.Add(MyData.Rows(ik).Item("vidvende").ToString & "-" & MyData.Rows(ik).Item("vnombre").ToString)

                Next

            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Routes the button through the menu item, so both trigger FacturarLegal(0).
        FacturarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub FacturarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturarToolStripMenuItem.Click
        FacturarLegal(0)
    End Sub

End Class
