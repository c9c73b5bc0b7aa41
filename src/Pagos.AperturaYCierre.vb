' Sets up a payment form for a sale and reads its starting state from the sales form, the Main
' form and shared settings. On load it picks the currency from the sales form's menu and fills the
' identification and taxpayer lists for the configured country code. It also handles the seller
' and customer fields and the invoice format. On closing it resets the sales form's lbligtf value
' and clears the customer fields. Button1 and the Facturar menu item both lead to
' FacturarLegal(0).
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Media
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Processing
Imports DPFP.Verification
Partial Friend Class Pagos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ClearPagos and ClearParametros run before any label or list is filled, so the values set
    ''' after them are not wiped.
    ''' </summary>
    Private Sub Pagos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label24.BackColor = MyColorDordaBex
        lbltipodevenTa.BackColor = MyColorDordaBex
        Label20.BackColor = MyColorDordaBex
        Label54.BackColor = MyColorDordaBex
        lblstatus.BackColor = MyColorDordaBex
        lblinforma.BackColor = MyColorDordaBex
        ' This only shows mnuntesi; nothing here hides it when PermiteNTE is false.
        If PermiteNTE = True Then
            mnuntesi.Visible = True
        End If
        ClearPagos()
        ClearParametros()
        BtnDescuento.Text = "Descuentos"
        Label40.Text = "Total Pagado " & Mone.ToString
        lbldetcambio.Text = "Total Cambio " & Mone.ToString
        Label6.Text = Mone.ToString
        lblfechae.Text = Main.LblFecaja.Text
        lblfechavence.Text = Main.LblFecaja.Text
        lblinforma.Text = ""
        lblstatus.Text = ""
        ' If neither currency item on the sales form is checked, laTipoMone keeps whatever value
        ' it already had.
        If ventas.EnMonedaAToolStripMenuItem.Checked = True Then laTipoMone = 1
        If ventas.EnMonedaBToolStripMenuItem.Checked = True Then laTipoMone = 2
        lblmonedaNTE.Text = DevMonedaSTR(laTipoMone)

        ' The control combo is usable only when exigecontrolN is set and Pfiscal is not.
        If exigecontrolN = True And Pfiscal = False Then
            cmbcontrol.Enabled = True
        Else
            cmbcontrol.Enabled = False
        End If


        ' When guiaObli is false the checkbox is hidden, but its checked state is left as it was.
        If guiaObli = True Then
            chkguia.Visible = True
            chkguia.Checked = True
        Else
            chkguia.Visible = False
        End If


        Me.Location = New Point(15, 15)
        If ventas.EnMonedaAToolStripMenuItem.Checked = True Then laTipoMone = 1
        If ventas.EnMonedaBToolStripMenuItem.Checked = True Then laTipoMone = 2
        lblmonedaNTE.Text = DevMonedaSTR(laTipoMone)

        ' The identification and taxpayer lists are emptied and disabled here, so each country
        ' branch below starts from empty lists.
        cmbjuridica.Enabled = True
        cmbjuridica.Items.Clear()
        cmbjuridica.Items.Add("Persona Natural")
        cmbjuridica.Items.Add("Persona Jurídica")
        cmbjuridica.Text = "Persona Natural"
        cmbidentifica.Enabled = False
        cmbidentifica.Items.Clear()
        cmbidentifica.Text = ""
        cmbcontribuye.Enabled = False
        cmbcontribuye.Items.Clear()
        cmbcontribuye.Text = ""
        btnmoredata.Enabled = False
        ' For code 170, the identification list comes from Datas_COL, and attaching is enabled
        ' only when UsingDigInvoice is set.
        If MyCodeCountry = 170 Then
            btnmoredata.Enabled = True
            cmbidentifica.Enabled = True
            Dim factcol As New Datas_COL
            factcol.Listar_Identificacion(cmbidentifica)

            cmbcontribuye.Enabled = True
            cmbcontribuye.Items.Add("Simplificado")
            cmbcontribuye.Items.Add("Común")
            cmbcontribuye.Text = "Simplificado"
            If UsingDigInvoice = True Then
                tladjuntar.Enabled = True
            End If
        ElseIf MyCodeCountry = 32 Then 'Argentina
            cmbcontribuye.Enabled = True
            cmbcontribuye.Items.Add("I = Responsable Inscripto")
            cmbcontribuye.Items.Add("N = No Responsable")
            cmbcontribuye.Items.Add("M = Monotributista")
            cmbcontribuye.Items.Add("E = Exento")
            cmbcontribuye.Items.Add("F = Consumidor Final")
            cmbcontribuye.Items.Add("T = Monotributista Social")
            cmbcontribuye.Items.Add("P = Monotributo Trabajador Independiente Promovido")
            cmbcontribuye.Items.Add("U = No Categorizado")
            cmbidentifica.Items.Add(IDpais.ToString)
            cmbidentifica.Text = IDpais.ToString
        ElseIf MyCodeCountry = CodigosPaises.Vzla Then 'Venezuela
            cmbidentifica.Enabled = True
            cmbidentifica.Items.Add(IDpais.ToString)
            cmbidentifica.Items.Add("Cédula")
            cmbidentifica.Items.Add("Pasaporte")
            cmbidentifica.Text = IDpais.ToString
            Panel4.Visible = True
            chkcalcularigt.Visible = True
        Else
            cmbidentifica.Enabled = False
            cmbidentifica.Items.Add(IDpais.ToString)
            cmbidentifica.Text = IDpais.ToString
        End If
        ' A preset seller id locks the combo. If RellenarVendedorSTR returns an empty name, for
        ' example for id 7 with no match, the id is reset to 0 and the full list is loaded for the
        ' user to choose.
        If LovenDen = True Then
            If Val(lblidvende.Text) > 0 Then
                cmbvende.Enabled = False
                cmbvende.Text = RellenarVendedorSTR(lblidvende.Text)
                If cmbvende.Text = "" Then
                    lblidvende.Text = 0
                    Llamarvende()
                    cmbvende.Enabled = True
                End If
            Else
                cmbvende.Enabled = True
                Llamarvende()
            End If
        End If
        If Val(lblidcl.Text) > 0 Then
            PagosClienteAqui(lblidcl.Text, 0)
        End If
        ' This runs after the seller logic, so the "x1" tag overrides any seller set above.
        If lblidvende.Tag = "x1" Then
            cmbvende.Enabled = False
            cmbvende.Text = "0-Multiples Vendedores"
        End If
        RellenarBotonesText()
        CargarProfilePagos(LosMediosCobros.ToString)

        ' Any positive YesVpos marks lblsienlaceVpos with 1.
        If YesVpos > 0 Then lblsienlaceVpos.Text = 1

        cmbagrupada.Items.Clear()
        cmbagrupada.Items.Add("Defina Formato")
        cmbagrupada.Items.Add("Factura Estandar")
        cmbagrupada.Items.Add("Factura Resumida")
        cmbagrupada.Text = "Factura Estandar"
        ' Factura Estandar is the default. The combo is enabled here only when AgruParCnctosSi
        ' selects Factura Resumida, and PrepareAgrupa runs after that choice is made.
        If AgruParCnctosSi = True Then
            cmbagrupada.Text = "Factura Resumida"
            cmbagrupada.Enabled = True
        End If

        PrepareAgrupa()
    End Sub

    Private Sub Pagos_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The label text is compared with 0 through VB's implicit conversion. When it is nonzero,
        ' the sales form's lbligtf is zeroed and AutosumaFac is called.
        If lbltotigtf.Text <> 0 Then
            ventas.lbligtf.Text = 0
            ventas.AutosumaFac()
        End If

        txtrifcaja.Text = Nothing
        txtnombrecaja.Text = Nothing
        txtdircaja.Text = Nothing
        txttelcaja.Text = Nothing
    End Sub

    Private Sub Pagos_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        btncash.Focus()
    End Sub

    Public Sub FuncionesEspecialesByCountry()
        If MyCodeCountry = CodigosPaises.Vzla Then 'Venezuela
            ' Dashes and dots are removed before the length is counted. "J-12345678-9" becomes 10
            ' characters and gives Persona Jurídica, while "V-12.345.678" becomes 9 and gives
            ' Persona Natural.
            Dim resultRifCi As String = Replace(Replace(Me.txtrifcaja.Text, "-", ""), ".", "")
            If Len(resultRifCi) > 9 Then
                Me.cmbjuridica.Text = "Persona Jurídica"
            Else
                Me.cmbjuridica.Text = "Persona Natural"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the shared CoN, MyCommand, MyAdapter and MyData. If the connection fails it exits
    ''' without changing the list, and if Fill throws, the catch only closes the connection and the
    ''' list keeps its previous items.
    ''' </summary>
    Private Sub Llamarvende()
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Sub
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select vidvende, vnombre from vendedores;"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                cmbvende.Items.Clear()
            Else
                cmbvende.Items.Clear()
                Dim lafila As Integer
                For lafila = 0 To MyData.Rows.Count - 1
                    ' Each item is "id-name", so id 3 with name "Norte" becomes "3-Norte", the
                    ' same form as the "0-Multiples Vendedores" text.
                    cmbvende.Items.Add(MyData.Rows(lafila).Item("vidvende").ToString + "-" + MyData.Rows(lafila).Item("vnombre").ToString)
                Next

                CN_Close(CoN)
            End If
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub

    ''' <summary>
    ''' Button1 routes through the menu item, so both start billing the same way with
    ''' FacturarLegal(0).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        FacturarToolStripMenuItem.PerformClick()
    End Sub

    Private Sub FacturarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FacturarToolStripMenuItem.Click
        FacturarLegal(0)
    End Sub
End Class
