' Extends the purchase form with focus highlighting for a few text boxes, two menu actions that
' apply the loaded purchase, a batch routine that applies pending purchases, and weight capture
' from a digital scale. Both menu actions run the same guard checks and then call
' AplicarEstaCompraAqui, passing 0 to apply everything now or 1 to defer the products to day end.
' LeerComprasPorAplicarCompletas loads each pending purchase into this same form with
' MontarCompraVisual and applies it with APlicarTe, so it depends on the form's shared state:
' PreAplicado is reset for every purchase and inAnonimusMode stays on for the whole batch.
' GetPreparaBalanza writes a scale reading into whichever quantity box has focus.
Imports System.Math
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Private Sub txtcontrol_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcontrol.GotFocus
        ' Read-only boxes keep their normal look and selection; an empty box gets the highlight
        ' but nothing to select.
        If txtcontrol.ReadOnly = True Then Return
        txtcontrol.BackColor = System.Drawing.Color.LightGreen
        If txtcontrol.Text = "" Then Exit Sub

        ' Selecting the whole text lets typing replace the old value in one go; txtna and
        ' txtnvinculotne below follow the same pattern.
        txtcontrol.SelectionStart = 0
        txtcontrol.SelectionLength = Len(txtcontrol.Text)
    End Sub

    Private Sub txtna_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtna.LostFocus
        ' The LostFocus handlers restore the window colour only for editable boxes, matching the
        ' GotFocus handlers, which only highlight editable ones.
        If txtna.ReadOnly = True Then Return
        txtna.BackColor = System.Drawing.SystemColors.Window
    End Sub


    Private Sub txtna_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtna.GotFocus
        If txtna.ReadOnly = True Then Return
        txtna.BackColor = System.Drawing.Color.LightGreen
        If txtna.Text = "" Then Exit Sub

        txtna.SelectionStart = 0
        txtna.SelectionLength = Len(txtna.Text)
    End Sub


    Private Sub txtnvinculotne_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnvinculotne.LostFocus
        If txtnvinculotne.ReadOnly = True Then Return
        txtnvinculotne.BackColor = System.Drawing.SystemColors.Window
    End Sub


    Private Sub txtnvinculotne_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnvinculotne.GotFocus
        If txtnvinculotne.ReadOnly = True Then Return

        txtnvinculotne.BackColor = System.Drawing.Color.LightGreen

        If txtnvinculotne.Text = "" Then Exit Sub

        txtnvinculotne.SelectionStart = 0
        txtnvinculotne.SelectionLength = Len(txtnvinculotne.Text)
    End Sub
    Public Sub RecalcularAll()

        ' Non-numeric entries in these two boxes are reset to 0 before SumarCompra runs.
        If IsNumeric(txtotr.Text) = False Then txtotr.Text = 0
        If IsNumeric(txtflt.Text) = False Then txtflt.Text = 0

        Dim CC As Int16
        Dim Rt1 As Double = 0

        For CC = 0 To db3.Rows.Count - 1
        Next

        ' The purchase totals are recomputed from the current form state.
        SumarCompra()

    End Sub

    Private Sub cmbdeudadefine_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbdeudadefine.KeyPress
        ' Chr(13) is Enter, so pressing Enter on this combo moves the user on to the invoice
        ' number.
        If e.KeyChar = Chr(13) Then
            txtnumfac.Focus()
        End If
    End Sub
    Private Sub cmbcriterio_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcriterio.SelectedIndexChanged
        ' Only a change the user makes reacts; a programmatic change of the combo text leaves
        ' lbl26 as it is and does not click Button7.
        If cmbcriterio.Focused = False Then Return
        ' The chosen text maps to a code in lbl26: 1 applied, 2 partially applied, 0 not applied,
        ' and 3 for any other text. Button7 is then clicked to act on the new value.
        If cmbcriterio.Text = "Aplicada al Inventario" Then
            lbl26.Text = 1
        ElseIf cmbcriterio.Text = "Aplicada parcialmente" Then
            lbl26.Text = 2
        ElseIf cmbcriterio.Text = "Sin Aplicar al Inventario" Then
            lbl26.Text = 0
        Else
            lbl26.Text = 3
        End If
        Button7.PerformClick()
    End Sub
    Private Sub AplicarDeInmediatoAlInventarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AplicarDeInmediatoAlInventarioToolStripMenuItem.Click
        ' Guards run in order: rows must be loaded, a purchase code must be present, the purchase
        ' must not already be applied or partially applied, and editing must not be restricted.
        If db3.Rows.Count = 0 Then Exit Sub
        If lblcompran.Text = "" Then Exit Sub
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            MsgBox("¡Esta compra ya está aplicada!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        If LimitarEdit = True Then
            MsgBox("¡No esta autorizado para Aplicar esta compra!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        ' When purchases are set to be applied at day end, immediate application is refused while
        ' the day in Main is still "Iniciado".
        If AplicarCompraalFinalizar = True And Main.Lblestado.Text = "Iniciado" Then
            MsgBox("¡No puede Aplicar esta compra mientras el día este Iniciado!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Aplicación no autorizada por estado del día")
            Exit Sub
        End If
        ' A pre-applied purchase only gets a warning here, and application continues.
        If PreAplicado = True Then
            MsgBox("¡Esta compra no incluirá existencias al inventario, ya que fue previamente cargada al ser recepcionada!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Las existencias no se incluirán en el inventario")
        End If
        ' Argument 0 asks for immediate application; the Boolean result picks the success or
        ' failure message.
        If AplicarEstaCompraAqui(0) Then
            MsgBox("¡Compra aplicada satisfactoriamente!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Compras")
        Else
            MsgBox("¡No se pudo aplicar la compra!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Surgieron errores al aplicar la compra")
        End If
    End Sub
    Private Sub AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.Click
        If db3.Rows.Count = 0 Then Exit Sub
        If lblcompran.Text = "" Then Exit Sub
        If lblestaaplicada.Text = "Aplicada" Or lblestaaplicada.Text = "Aplicada parcialmente" Or lblestaaplicada.Text = "Aplicada parcialmente SE" Then
            MsgBox("¡Esta compra ya está aplicada!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        If LimitarEdit = True Then
            MsgBox("¡No esta autorizado para Aplicar esta compra!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Imposible continuar")
            Exit Sub
        End If
        ' This deferred path is the reverse of the immediate one: it is refused once the day is
        ' "Finalizado", because nothing is left to apply at day end.
        If AplicarCompraalFinalizar = True And Main.Lblestado.Text = "Finalizado" Then
            MsgBox("¡No puede usar esta opción si el día ya esta finalizado, Aplique inmediatamente!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Aplicación no autorizada por estado del día")
            Exit Sub
        End If
        If PreAplicado = True Then
            MsgBox("¡Esta compra no incluirá existencias al inventario, ya que fue previamente cargada al ser recepcionada!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Las existencias no se incluirán en el inventario")
        End If
        ' The user is told that document data applies now but the products wait for the day to
        ' close, and then AplicarEstaCompraAqui(1) runs.
        MsgBox("Si aplica esta opción toda la información del documento se aplicará de inmediato pero los productos se aplicarán automaticamente al finalizar el día", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Aplicación Retrasada de Compra")
        If AplicarEstaCompraAqui(1) Then
            MsgBox("¡Compra aplicada satisfactoriamente!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Compras")
        Else
            MsgBox("¡No se pudo aplicar la compra!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "Surgieron errores al aplicar la compra")
        End If
    End Sub
    ''' <summary>
    ''' Returns how many pending purchases were applied. It returns 0 if the connection fails or any
    ''' exception occurs, and in the exception case the count reached so far is discarded.
    ''' </summary>
    Friend Function LeerComprasPorAplicarCompletas() As Integer
        ' The grid's columns are rebuilt on every call, so its layout is always the one defined
        ' here.
        Dbcompra.Columns.Clear()
        Dbcompra.Columns.Add(0, "Fecha")
        Dbcompra.Columns.Add(1, "Proveedor")
        Dbcompra.Columns.Add(2, IDpais.ToString)
        Dbcompra.Columns.Add(3, "Documento")
        Dbcompra.Columns.Add(4, "Control")
        Dbcompra.Columns.Add(5, "Referencia")
        Dbcompra.Columns.Add(6, "ID Pro")
        Dbcompra.Columns.Add(7, "Vencimiento")
        Dbcompra.Columns.Add(8, "Moneda")
        Dbcompra.Columns.Add(9, "Estado")
        Dbcompra.Columns.Add(10, "Aplicada")
        Dbcompra.Columns.Add(11, "Total " + Mone.ToString)
        Dbcompra.Columns.Add(12, "Usuario")
        Dbcompra.Columns.Add(13, "Equipo")
        Dbcompra.Columns.Add(14, "Tipo Doc")
        Dbcompra.Columns.Add(15, "Ambito")
        Dbcompra.Columns.Add(16, "T. Pagado " + Mone.ToString)
        Dbcompra.Columns.Add(17, "Tasa Cambio " + Mone.ToString)
        Dbcompra.Columns.Add(18, "T. Otra Moneda")

        Dbcompra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dbcompra.Columns(0).Width = 80
        Dbcompra.Columns(1).Width = 200
        Dbcompra.Columns(2).Width = 100

        ' If the connection cannot be opened, the grid keeps its new columns but no rows, and the
        ' count is 0.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return 0


        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Only purchases whose Buy_conforma is 2 or 3 are read; each one applied below is set to
        ' 1, so it is not picked up by the next run.
        MyCommand.CommandText = "select buy_codigo,buy_fecha,buy_numerof,buy_ncontrol,buy_provnombre,buy_provrif,Buy_conforma from lista_compras where Buy_conforma=2 or Buy_conforma=3;"

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            Dbcompra.Rows.Clear()

            pb1.Maximum = MyData.Rows.Count

            If MyData.Rows.Count > 0 Then
                Dim FilL As Integer
                For FilL = 0 To MyData.Rows.Count - 1
                    ' Seven values fill columns 0 to 6. Column 5 receives buy_codigo and column 6
                    ' the numeric Buy_conforma, and the loop below reads both back by those
                    ' indexes.
                    Dbcompra.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(FilL).Item("buy_fecha").ToString), MyData.Rows(FilL).Item("buy_provnombre").ToString, MyData.Rows(FilL).Item("buy_provrif").ToString, MyData.Rows(FilL).Item("buy_numerof").ToString, MyData.Rows(FilL).Item("buy_ncontrol").ToString, MyData.Rows(FilL).Item("buy_codigo").ToString, Val(MyData.Rows(FilL).Item("Buy_conforma").ToString))
                Next
            End If
            ' The connection is closed before the apply loop, because each purchase opens its own
            ' work through MontarCompraVisual, APlicarTe and CrearVarios.
            CN_Close(CoN)

            Dim ctd As Integer = 0

            If Dbcompra.RowCount > 0 Then
                ' LlenarListados runs once before the batch. inAnonimusMode is then set for the
                ' rest of the run and is cleared on both the normal path and the exception path.
                LlenarListados()
                inAnonimusMode = True
                Dim r As Integer
                For r = 0 To Dbcompra.RowCount - 1
                    Dim Doc As String = CStr(Dbcompra.Item(5, r).Value)
                    ' For example, a row whose column 6 holds 3 sets PreAplicado to True, while a
                    ' value of 2 leaves it False. It is reset for every row so that a previous
                    ' purchase's value never carries over.
                    Dim TipoRecepcion As Int16 = CShort(Val(Dbcompra.Item(6, r).Value))
                    PreAplicado = False
                    If TipoRecepcion = 3 Then
                        PreAplicado = True
                    End If
                    ' A purchase is counted and marked as applied only if it both loads into the
                    ' form and applies; otherwise it keeps its Buy_conforma of 2 or 3.
                    If MontarCompraVisual(Doc) Then
                        If APlicarTe() = True Then
                            ctd += 1
                            ' The code is escaped with the MySQL helper before it is concatenated
                            ' into the update.
                            CrearVarios("UPDATE lista_compras SET Buy_conforma=1 where buy_codigo='" + MySql.Data.MySqlClient.MySqlHelper.EscapeString(Doc) + "';", 0)
                        End If
                    End If
                Next
            End If
            inAnonimusMode = False
            Return ctd
        Catch ex As Exception
            inAnonimusMode = False
            CN_Close(CoN)
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' The protocol defaults to "Orden de Compra". It switches to "Recepción previa" only when the
    ''' pipe-separated text has at least seven fields and the first one is 1. For example,
    ''' "1|a|b|c|d|e|f" has UBound 6 and switches it, while "1|a|b" does not.
    ''' </summary>
    Private Sub ReacomodaOtras(ntext As String)
        cmbprotocolo.Text = "Orden de Compra"
        If ntext <> "" Then
            Dim Otra As String() = Split(ntext, "|")
            If UBound(Otra) > 5 Then
                If Val(Otra(0)) = 1 Then
                    cmbprotocolo.Text = "Recepción previa"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The tooltip text and title are set on every hover, so the F6 hint shows whenever the pointer
    ''' rests on the icon.
    ''' </summary>
    Private Sub PictureBox6_MouseHover(sender As Object, e As EventArgs) Handles PictureBox6.MouseHover
        Dim fdr As String
        fdr = "Para incluir las cantidades en unidades, solo escriba la cantidad." &
        vbCrLf & "Para Incluir las cantidades en peso desde Balanzas digitales Presione F6"
        tpl1.SetToolTip(PictureBox6, fdr)
        tpl1.ToolTipTitle = "Incluir cantidades"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub mnuincluirpeso_Click(sender As Object, e As EventArgs) Handles mnuincluirpeso.Click
        ' Weighing needs a product in lbloldcode whose unit in txtmide equals DevUniMedidaStr(3);
        ' anything else stops with a message before the scale is contacted.
        If lbloldcode.Text = Nothing Then
            MsgBox("¡No hay Ningun Producto especificado!", MsgBoxStyle.Exclamation, "Compras")
            txtsearch.Focus()
            Return
        End If
        If txtmide.Text <> DevUniMedidaStr(3) Then
            MsgBox("¡El producto no maneja la Medida " + DevUniMedidaStr(3) + "!", MsgBoxStyle.Exclamation, "Tipo de medida incorrecta")
            Return
        Else
            GetPreparaBalanza()
        End If
    End Sub

    Public Sub GetPreparaBalanza()
        ' idpos records the focused target: 11 for the stock box and 1 to 10 for the deposit
        ' boxes. If none of them has focus, the method returns without querying the scale.
        Dim idpos As Int16 = 0
        If txtexistencia.Focused Then idpos = 11
        If txtdeposito1.Focused Then idpos = 1
        If txtdeposito2.Focused Then idpos = 2
        If txtdeposito3.Focused Then idpos = 3
        If txtdeposito4.Focused Then idpos = 4
        If txtdeposito5.Focused Then idpos = 5
        If txtdeposito6.Focused Then idpos = 6
        If txtdeposito7.Focused Then idpos = 7
        If txtdeposito8.Focused Then idpos = 8
        If txtdeposito9.Focused Then idpos = 9
        If txtdeposito10.Focused Then idpos = 10
        If idpos = 0 Then Return

        ' BalanzaNumber signals failures in-band: "X" for a communication error, an empty string
        ' for a timeout, "XI" for an off-level scale or a negative weight, and otherwise the
        ' weight as text.
        Dim rppp As String = BalanzaNumber()
        Dim ModoConsumoPeso As Double = 0
        If rppp = "X" Then
            MsgBox("¡Error en la comunicación con la Balanza!", MsgBoxStyle.Exclamation, "Error en Comunicación")
        ElseIf rppp = "" Then
            MsgBox("Tiempo de respuesta agotado para la solicitud." & vbCrLf & "Verificar que la balanza este encendida." & vbCrLf & "Verificar la conexión Balanza-PC.", vbCritical, "Error")
        ElseIf rppp = "XI" Then
            MsgBox("¡Balanza Desnivelada o con Peso Inferior a Cero!", MsgBoxStyle.Critical, "Error de Datos")
        Else
            ' A numeric reply of 0 only shows a message. A negative numeric reply shows nothing
            ' and leaves ModoConsumoPeso below zero, so no box is written.
            If IsNumeric(rppp) = True Then
                ModoConsumoPeso = rppp
                If ModoConsumoPeso = 0 Then
                    MsgBox("¡No hay Peso en la balanza!", MsgBoxStyle.Exclamation, "Peso en Cero")
                End If
            Else
                MsgBox("¡Balanza Desnivelada o con Peso Inferior a Cero!", MsgBoxStyle.Critical, "Error de Datos")

            End If
        End If
        ' Only a positive weight is written, into the box captured in idpos before the scale was
        ' read. For example, a reply of "2.5" with txtdeposito3 focused sets that box to 2.5.
        If ModoConsumoPeso > 0 Then
            If idpos = 11 Then

                txtexistencia.Text = ModoConsumoPeso

            ElseIf idpos = 1 Then
                txtdeposito1.Text = ModoConsumoPeso
            ElseIf idpos = 2 Then
                txtdeposito2.Text = ModoConsumoPeso
            ElseIf idpos = 3 Then
                txtdeposito3.Text = ModoConsumoPeso
            ElseIf idpos = 4 Then
                txtdeposito4.Text = ModoConsumoPeso
            ElseIf idpos = 5 Then
                txtdeposito5.Text = ModoConsumoPeso
            ElseIf idpos = 6 Then
                txtdeposito6.Text = ModoConsumoPeso
            ElseIf idpos = 7 Then
                txtdeposito7.Text = ModoConsumoPeso
            ElseIf idpos = 8 Then
                txtdeposito8.Text = ModoConsumoPeso
            ElseIf idpos = 9 Then
                txtdeposito9.Text = ModoConsumoPeso
            ElseIf idpos = 10 Then
                txtdeposito10.Text = ModoConsumoPeso
            End If
        End If
    End Sub

End Class
