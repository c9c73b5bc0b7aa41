' Drives a form where the user picks a Merchant Server payment platform, checks its link, chooses
' one of its functions and runs it. Load fills the gateway combo. OrdenarAqui is called from
' elsewhere once NroPosPlat is set; it enables the toolbar and fills the function list for that
' platform. Choosing a function calls DevolverParametrodeFunciones, which resets the inputs and
' then hands off to the platform's parameter routine. Tlexecute_Click hands off to the platform's
' validation routine. Every step keys off the shared NroPosPlat value and the function name held
' in lblfuncion.
Imports MySql.Data.MySqlClient
Imports Clinicas.My.models
Imports System.Web.Script.Serialization
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

#Region "Formulario"
    ''' <summary>
    ''' Close raises FormClosing, which already disposes the form, so Dispose runs twice on this
    ''' path.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Disposes on every close path, so this instance cannot be shown again once closed.
    ''' </summary>
    Private Sub VposOtp_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' "Ninguna" is the placeholder that Tlexecute_Click refuses, so nothing runs until a function
    ''' is picked.
    ''' </summary>
    Private Sub VposOtp_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblfuncion.BackColor = MyColorDordaBex
        Me.Text = "Funciones y Servicios de Merchant Server "
        lblfuncion.Text = "Ninguna"
        Label2.Text = Mone.ToString
        Label3.Text = IDpais.ToString
        Label7.Text = ""
        pbanswer.BackgroundImage = My.Resources.page_white
        Esther.MerchantServ_list_integred(CmbPasarella)

    End Sub
    ''' <summary>
    ''' All three toolbar buttons are disabled first, so a platform number of 0 leaves them all off.
    ''' tlexecute stays off here and is only enabled once a function is chosen.
    ''' </summary>
    Public Sub OrdenarAqui()
        tlconfig.Enabled = False
        tlcheck.Enabled = False
        tlexecute.Enabled = False
        If NroPosPlat = 0 Then Exit Sub
        tlconfig.Enabled = True
        tlcheck.Enabled = True

        Dim AbreConfVpos As String = amores.AbreConfIniciaVposN(NroPosPlat)

        ' Only success touches grpacciones; a failed check leaves it in whatever state it already
        ' had.
        If amores.ChecK_Status_RunN(NroPosPlat) = False Then
            MsgBox("Error al inicializar comunicación con Plataforma de Enlace", MsgBoxStyle.Exclamation, "Error de comunicación")

        Else
            grpacciones.Enabled = True
        End If
        ' Only platform 2 shows the port indicator, whose text comes from
        ' amores.Devolver_Vpos_PuertoN.
        If NroPosPlat = 2 Then
            tln1.Visible = True
            tlpuerto.Visible = True
            tlpuerto.Text = amores.Devolver_Vpos_PuertoN(NroPosPlat)
        Else
            tln1.Visible = False
            tlpuerto.Visible = False
        End If

        ' The function list is filled after the status check, so cmbop always reflects the current
        ' NroPosPlat.
        LlenarOpciones()
        cmbop.Focus()
    End Sub
    Private Sub LlenarOpciones()
        amores.Funciones_listadas(NroPosPlat, cmbop)
    End Sub
#End Region
    Private Sub ToolStripButton14_Click(sender As System.Object, e As System.EventArgs) Handles tlexit.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub
    Private Sub Tlcheck_Click(sender As System.Object, e As System.EventArgs) Handles tlcheck.Click
        ' Does nothing while no gateway is selected in CmbPasarella.
        If CmbPasarella.Text = "" Or CmbPasarella.Text = "" Then Exit Sub

        ' Unlike OrdenarAqui, a failed check here also disables grpacciones.
        If amores.ChecK_Status_RunN(NroPosPlat) = False Then
            MsgBox("Error al inicializar comunicación con Plataforma Merchant", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error de comunicación")
            grpacciones.Enabled = False
        Else
            MsgBox("Conexión Satisfactoria con Plataforma Merchant", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Comunicación Efectiva")
            grpacciones.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The list is always cleared, but only platform 3 refills it; for any other platform
    ''' CMBTipopago stays empty.
    ''' </summary>
    Public Sub LlenarComboList(ByVal vposn As Short, ByVal Otrasi As Short)
        CMBTipopago.Items.Clear()
        If vposn = 3 Then

            amores.Dev_TiposPagosAll_ListAdd(vposn, CMBTipopago, Otrasi)

        End If

    End Sub
    ''' <summary>
    ''' The resets must run before the platform routine. Otherwise the labels, ReadOnly flags and
    ''' required markers of the previously chosen function would carry over.
    ''' </summary>
    Public Sub DevolverParametrodeFunciones()
        lblfuncion.Text = cmbop.SelectedItem


        txtmontovalor1.ReadOnly = False
        txtotroparametro.ReadOnly = False
        ' Label2 and Label3 are blanked here; the platform routine may set them again.
        Label3.Text = ""
        Label2.Text = ""

        txtmontovalor1.Text = 0
        txtotroparametro.Text = ""
        tlexecute.Enabled = True
        lblreq1.Text = "Requerido"
        lblreq2.Text = "Opcional"
        Label7.Text = ""
        CMBTipopago.Enabled = False
        pbanswer.BackgroundImage = My.Resources.page_white
        txtanswer.Text = ""
        ' CMBTipopago is refilled while it stays disabled from the line above.
        LlenarComboList(NroPosPlat, 0)

        ' NroPosPlat values 1 to 7 each map to one routine; any other value keeps only the reset
        ' state.
        If NroPosPlat = 1 Then
            Instapago_parametros()
        ElseIf NroPosPlat = 2 Then
            Megasoft_parametros()
        ElseIf NroPosPlat = 3 Then
            Novared_parametros()
        ElseIf NroPosPlat = 4 Then
            GtsApi_parametros()
        ElseIf NroPosPlat = 5 Then
            sitef_parametros()
        ElseIf NroPosPlat = 6 Then
            TheFactoryHka_parametros()
        ElseIf NroPosPlat = 7 Then
            LatinPagos_parametros()
        End If
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbop.SelectedIndexChanged
        ' Changes made while the combo lacks focus are ignored, so only a user's selection resets
        ' the parameters.
        If cmbop.Focused = False Then Exit Sub
        DevolverParametrodeFunciones()

    End Sub
    ''' <summary>
    ''' Joins the trimmed, non-empty entries, each followed by a newline. For example, {" A ", "",
    ''' "B"} gives "A" newline "B" newline. An empty array gives "".
    ''' </summary>
    Private Function DevolverRespuestasAnsw(ByVal Resulto() As String) As String
        Dim loscuales() As String
        Dim contms As Integer = 0, dulce As String = "", Res As String

        loscuales = Resulto
        For contms = 0 To UBound(loscuales)
            Res = loscuales(contms)
            Res = Res.Trim
            If Res <> "" Then
                dulce = dulce & Res & vbNewLine
            End If
        Next
        Return dulce
    End Function
    Private Sub Tlexecute_Click(sender As System.Object, e As System.EventArgs) Handles tlexecute.Click
        If CmbPasarella.Text = "" Or CmbPasarella.Text = "" Then Exit Sub
        ' A function must be chosen; the empty string and "Ninguna" both count as none.
        If lblfuncion.Text = "" Or lblfuncion.Text = "Ninguna" Then Exit Sub
        ' The answer box is reset to a single header line before the platform routine runs.
        txtanswer.Text = "Resultado" & vbNewLine

        If NroPosPlat = 1 Then
            Instapago_Validaciones()
        ElseIf NroPosPlat = 2 Then
            Megasoft_Validaciones()
        ElseIf NroPosPlat = 3 Then
            NovaRed_Validaciones()
        ElseIf NroPosPlat = 4 Then
            GtsApi_Validaciones()
        ElseIf NroPosPlat = 5 Then
            Sitef_Validaciones()
        ElseIf NroPosPlat = 6 Then
            TheFactoryHKA_Validaciones()
        ElseIf NroPosPlat = 7 Then
            LatinPagos_Validaciones()
        End If
        ' After the platform routine finishes, every double-quote character is stripped from the
        ' answer text.
        txtanswer.Text = Replace(txtanswer.Text, Chr(34), "")
    End Sub
#Region "Validaciones Function "
    ''' <summary>
    ''' Branches match the exact display text in lblfuncion, so a function whose name differs by one
    ''' character falls to the Else branch. Most branches zero the amount, clear the second
    ''' parameter and show Mone and IDpais.
    ''' </summary>
    Private Sub Instapago_parametros()
        If lblfuncion.Text = "Compra con Tarjeta Débito" Or lblfuncion.Text = "Compra con Tarjeta Crédito" _
            Or lblfuncion.Text = "Compra con Tarjeta Débito Wifi" Or lblfuncion.Text = "Compra con Tarjeta Crédito Wifi" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Consultar Pago Movil" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Consultar Transferencia Recibida" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Validar Pago Movil" Or lblfuncion.Text = "Validar Pago Movil por QR" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Validar Transferencia Recibida" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Enviar Cambio" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Enviar Transferencia" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Validar Transferencia emitida" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString

        ElseIf lblfuncion.Text = "Realizar Cobro" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = IDpais.ToString
        ElseIf lblfuncion.Text = "Anulación Tarjeta Débito" Or lblfuncion.Text = "Anulación Tarjeta Crédito" _
            Or lblfuncion.Text = "Anulación Tarjeta Débito Wifi" Or lblfuncion.Text = "Anulación Tarjeta Crédito Wifi" Then
            txtmontovalor1.Text = 0
            txtotroparametro.Text = ""
            Label2.Text = Mone.ToString
            Label3.Text = "Nro. Pedido"
            lblreq2.Text = "Requerido"
        ElseIf lblfuncion.Text = "Imprimir Voucher por Nro. DordaBex" Then
            Label3.Text = "DordaBex Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        ElseIf lblfuncion.Text = "Mostrar Voucher por Nro. DordaBex" Then
            Label3.Text = "DordaBex Nro."
            txtmontovalor1.ReadOnly = True
            lblreq2.Text = "Requerido"
            lblreq1.Text = "No Requerido"
        Else
            ' Any unrecognised function locks both inputs and marks neither as required, while
            ' tlexecute stays enabled from the reset.
            txtmontovalor1.ReadOnly = True
            txtotroparametro.ReadOnly = True
            lblreq2.Text = "No Requerido"
            lblreq1.Text = "No Requerido"
        End If

    End Sub
#End Region
End Class
