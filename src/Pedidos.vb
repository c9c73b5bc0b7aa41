Imports MySql.Data.MySqlClient

''' <summary>
''' The orders kept while a sale is paid or saved from the payment screen (listadopedidos). The
''' chosen order's lines show below (ECargarPedido); Imprimir prints it again through PedidosTodos
''' in the station's order layout, as the payment screen prints it.
''' </summary>
Partial Public Class Pedidos
    Private Sub Pedidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cargar()
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Sub Cargar()
        LlenarListado(db1, "select jid as Pedido, jfecha as Fecha, jnCliente as Cliente, jrif1 as RIF, jtotal as Total, jstatus as Estado from listadopedidos order by jid desc")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub db1_SelectionChanged(sender As Object, e As EventArgs) Handles db1.SelectionChanged
        If db1.CurrentRow Is Nothing Then Exit Sub
        ECargarPedido(CStr(db1.CurrentRow.Cells("Pedido").Value), db2)
    End Sub

    Private Sub btnimprimir_Click(sender As Object, e As EventArgs) Handles btnimprimir.Click
        If Not Reimprimir() Then MsgBox("¡No se pudo imprimir el pedido!", MsgBoxStyle.Exclamation, Text)
    End Sub

    ''' <summary>Prints the chosen order with its client and its lines' totals; False when none is chosen or it could not print.</summary>
    Friend Function Reimprimir() As Boolean
        If db1.CurrentRow Is Nothing OrElse db2.Rows.Count = 0 Then Return False
        Dim Pedido As Integer = Val(CStr(db1.CurrentRow.Cells("Pedido").Value))
        Dim Tabla As New DataTable
        Using con As MySqlConnection = NuevaConexionDB()
            con.Open()
            Dim micommand As New MySqlCommand("select * from listadopedidos where jid=@p", con)
            micommand.Parameters.AddWithValue("@p", Pedido)
            Using Adaptador As New MySqlDataAdapter(micommand)
                Adaptador.Fill(Tabla)
            End Using
        End Using
        If Tabla.Rows.Count = 0 Then Return False
        Dim j As DataRow = Tabla.Rows(0)
        Dim Desc As Double = Val(j("jdesc").ToString), Rec As Double = Val(j("jrec").ToString)
        Dim t As New TotalesVenta(db2, Desc, Rec)
        Dim Fecha As String = FechaFormatedCustomFromYMD(j("jfecha").ToString)
        Return New Facturacion().PedidosTodos(tipoPedi.ToString, ImpPedi.ToString, "Pedido", db2, t.SubTotal, t.Total, Desc, t.Descuento, Rec, t.Recargo, False,
                                              j("jncliente").ToString, j("jrif1").ToString, j("jdireccion").ToString, j("jtelefono").ToString, Fecha, Fecha, "", "", "", 0, "", Pedido,
                                              t.Bases(0), t.Bases(1), t.Bases(2), t.Bases(3), t.Bases(4), t.Impuesto(0), t.Impuesto(1), t.Impuesto(2), DevMonedaID(j("jvacio2").ToString), False)
    End Function
End Class
