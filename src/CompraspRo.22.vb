Imports MySql.Data.MySqlClient
Imports System.Windows.Forms

Imports System.Web
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies every purchase whose Buy_conforma is 2 or 3 and marks each success as 1. Returns how
    ''' many were applied. Returns 0 if the connection fails or anything throws.
    ''' </summary>
    Friend Function LeerComprasPorAplicarCompletas() As Integer

        'dbcompra
        Dbcompra.Columns.Clear()
        Dbcompra.Columns.Add(CStr(0), "Fecha")
        Dbcompra.Columns.Add(CStr(1), "Proveedor")
        Dbcompra.Columns.Add(CStr(2), IDpais.ToString)
        Dbcompra.Columns.Add(CStr(3), "Documento")
        Dbcompra.Columns.Add(CStr(4), "Control")
        Dbcompra.Columns.Add(CStr(5), "Referencia")
        Dbcompra.Columns.Add(CStr(6), "ID Pro")
        Dbcompra.Columns.Add(CStr(7), "Vencimiento")
        Dbcompra.Columns.Add(CStr(8), "Moneda")
        Dbcompra.Columns.Add(CStr(9), "Estado")
        Dbcompra.Columns.Add(CStr(10), "Aplicada")
        Dbcompra.Columns.Add(CStr(11), "Total " & Mone.ToString)
        Dbcompra.Columns.Add(CStr(12), "Usuario")
        Dbcompra.Columns.Add(CStr(13), "Equipo")
        Dbcompra.Columns.Add(CStr(14), "Tipo Doc")
        Dbcompra.Columns.Add(CStr(15), "Ambito")
        Dbcompra.Columns.Add(CStr(16), "T. Pagado " & Mone.ToString)
        Dbcompra.Columns.Add(CStr(17), "Tasa Cambio " & Mone.ToString)
        Dbcompra.Columns.Add(CStr(18), "T. Otra Moneda")

        Dbcompra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dbcompra.Columns(0).Width = 80
        Dbcompra.Columns(1).Width = 200
        Dbcompra.Columns(2).Width = 100

        'Cargar las ordenes para aplicar las que no estan aplicadas
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return 0
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select buy_codigo,buy_fecha,buy_numerof,buy_ncontrol,buy_provnombre," _
            & "buy_provrif,Buy_conforma from lista_compras where Buy_conforma=2 or Buy_conforma=3;"

        Try

            MyAdapter.SelectCommand = MyCommand

            MyAdapter.Fill(MyData)
            Dbcompra.Rows.Clear()
            pb1.Maximum = MyData.Rows.Count
            If MyData.Rows.Count > 0 Then
                Dim n As Integer
                For n = 0 To MyData.Rows.Count - 1
                    ' Only the first seven columns are filled. Column 2 holds the supplier RIF,
                    ' column 5 holds buy_codigo, and column 6 (headed "ID Pro") holds
                    ' Buy_conforma. The apply loop below reads columns 5 and 6 by index, so this
                    ' order must not change.
                    Dbcompra.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(n).Item("buy_fecha").ToString),
                                      MyData.Rows(n).Item("buy_provnombre").ToString,
                                      MyData.Rows(n).Item("buy_provrif").ToString,
                                      MyData.Rows(n).Item("buy_numerof").ToString,
                                      MyData.Rows(n).Item("buy_ncontrol").ToString,
                    MyData.Rows(n).Item("buy_codigo").ToString,
                    Val(MyData.Rows(n).Item("Buy_conforma").ToString))
                Next

            End If
            ' The connection is closed before the apply loop starts.
            CN_Close(CoN)
            'ahora aqui toca hacer una rutina automatica de envio
            Dim x As Integer
            Dim cantidadAplicados As Integer = 0
            If Dbcompra.RowCount > 0 Then
                LlenarListados()
                ' This stays set while the bulk loop runs. It is cleared only once the loop
                ' finishes without an exception.
                inAnonimusMode = True
                Dim tipo_conforma As Short

                For x = 0 To Dbcompra.RowCount - 1
                    Dim nIDCOMPRA As String = CStr(Dbcompra.Item(5, x).Value)
                    tipo_conforma = CShort(Val(Dbcompra.Item(6, x).Value))
                    ' Reset on every row so a status 3 from an earlier row does not carry over.
                    PreAplicado = False
                    If tipo_conforma = 3 Then PreAplicado = True
                    If MontarCompraVisual(nIDCOMPRA) = True Then
                        'hacer un cobroAutomatico
                        Dim RetDescarga As Boolean
                        RetDescarga = APlicarTe()
                        If RetDescarga = True Then
                            cantidadAplicados += 1
                            ' Only rows that loaded and applied successfully are marked 1. Any row
                            ' that fails keeps status 2 or 3, so the next run picks it up again.
                            CrearVarios("UPDATE lista_compras SET Buy_conforma=1 where buy_codigo='" & MySqlHelper.EscapeString(nIDCOMPRA) & "';", 0)
                        End If
                    End If
                Next x
            End If
            inAnonimusMode = False
            LeerComprasPorAplicarCompletas = cantidadAplicados
        Catch ex As Exception
            CN_Close(CoN)
            ' Any exception reports 0, even if earlier rows were already marked 1 in the database.
            LeerComprasPorAplicarCompletas = 0
        End Try

    End Function

    ''' <summary>
    ''' Defaults to "Orden de Compra". Text with at least seven pipe-separated fields whose first
    ''' field equals 1 switches this to "Recepción previa". Empty or shorter text keeps the default.
    ''' </summary>
    Private Sub ReacomodaOtras(ByVal ntext As String)
        cmbprotocolo.Text = "Orden de Compra"
        If ntext <> "" Then
            Dim Separado() As String = Split(ntext, "|")
            If UBound(Separado) > 5 Then
                If Val(Separado(0)) = 1 Then cmbprotocolo.Text = "Recepción previa"
            End If
        End If
    End Sub

    Private Sub PictureBox6_MouseHover(sender As Object, e As EventArgs) Handles PictureBox6.MouseHover
        Dim Comentario As String = "Para incluir las cantidades en unidades, solo escriba la cantidad." & vbCrLf &
                    "Para Incluir las cantidades en peso desde Balanzas digitales Presione F6"
        tpl1.SetToolTip(PictureBox6, Comentario)
        tpl1.ToolTipTitle = "Incluir cantidades"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub PictureBox7_MouseHover(sender As Object, e As EventArgs) Handles PictureBox7.MouseHover
        Dim Comentario As String = "Son los Impuestos extraordinarios que afecta DIRECTAMENTE el costo full de los productos" & vbCrLf &
                    "como resultado de otros impuestos no comunes incluidos en el documento de compra y a su " & vbCrLf &
                    "vez genera un valor porcentual que afecta el costo full del producto."
        tpl1.SetToolTip(PictureBox7, Comentario)
        tpl1.ToolTipTitle = "Otros Impuestos - Recargos"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub TlSeePayWay_Click(sender As Object, e As EventArgs) Handles TlSeePayWay.Click
        'no ejecutar si
        If Val(lblcompran.Text) = 0 Then Exit Sub
        'levantar el formulario, es estandard
        If FormIsOpenYet("PagoProveedores") = True Then
            MsgBox("El Módulo de pago a proveedores se encuentra abierto desde otra función", vbExclamation, "Módulo abierto desde otra función")
            Exit Sub
        End If
        Dim opneg As Byte = 1
        ' Type 2 means payment against a purchase. The supplier id, purchase number, condition and
        ' emission date below come from this screen.
        Dim Optipo As Byte = 2 'pago sobre compras

        Call My.Forms.PagoProveedores.PrepararEntorno(Optipo,
            CInt(Val(txtidprov.Text)),
            CInt(Val(lblcompran.Text)), opneg, CByte(LoDevConditionINT(cmbcondicion.Text)), txtdateemite.Text
            )

        My.Forms.PagoProveedores.ShowDialog()

    End Sub

    Private Sub ToolStripButton12_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        'Btnback_click
        Me.Close()


    End Sub

    Private Sub linklabelbase_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles linklabelbase.LinkClicked
        ' Row 4 toggles between 24 (collapsed) and 105 (expanded). Any height of 24 or less counts
        ' as collapsed.
        If TableLayoutPanel6.RowStyles(4).Height <= 24 Then
            TableLayoutPanel6.RowStyles(4).Height = 105
            Label49.Focus()
        Else
            TableLayoutPanel6.RowStyles(4).Height = 24
        End If
        Call Ajustarpanel1()
    End Sub

    ''' <summary>
    ''' An empty search returns False and leaves the current fields untouched.
    ''' </summary>
    Friend Function BuscarProveedor(ByVal Bfind As String,
                           ByVal Op As Short) As Boolean
        If Bfind = "" Then Return False
        Try

            Dim Encontro As Boolean = False
            Dim ResultadoBuscoProveedor As String
            'Borro los existentes
            ResultadoBuscoProveedor = ObtenerDatosdeProveedores(Bfind, Op)


            ' The fields are cleared before parsing, so a search with no match leaves them blank
            ' with a balance of 0.
            txtprov.Text = ""
            txtrifprov.Text = ""
            txtidprov.Text = ""
            txtdir.Text = ""
            txttelef.Text = ""
            txtmail.Text = ""

            LblSaldoFavProveedor.Text = CStr(0)
            If ResultadoBuscoProveedor <> "" Then
                Dim separador() As String
                ' The result needs at least nine fields: id, name, RIF, address, phone, mail,
                ' service amount, credit in Monex1, and credit in Monex2. With fewer fields this
                ' throws, which the catch turns into False with a balance of 0.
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

                ' Non-numeric amounts count as 0.
                If IsNumeric(separador(6)) = True Then montServicio = CDbl(separador(6))
                If IsNumeric(separador(7)) = True Then montoFavor = CDbl(separador(7))
                If IsNumeric(separador(8)) = True Then montoFavor2 = CDbl(separador(8))
                Dim Disponible1 As Double = 0
                Dim Disponible2 As Double = 0
                ' Only positive credit is converted. Zero or negative credit adds nothing.
                If montoFavor > 0 Then
                    Disponible1 = PriceInDifMoneyUPS(montoFavor, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                End If
                If montoFavor2 > 0 Then
                    Disponible2 = PriceInDifMoneyUPS(montoFavor2, DevMonedaValorcambioInternaDBL(Monex2.ToString))
                End If
                ' For example, a service amount of 100 with no credit in either currency shows
                ' 100, formatted to decTot decimals.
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
