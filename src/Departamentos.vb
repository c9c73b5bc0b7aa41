Imports MySql.Data.MySqlClient

''' <summary>
''' Departments, lines and brands (mlinea, one list per ltipolinea). IniciaLocal picks the list;
''' the picked code is left in yumanyitemp.
''' </summary>
Partial Public Class Departamentos
    ''' <summary>
    ''' The ltipolinea used both to list mlinea and to save new rows. It follows the index chosen in
    ''' cmbtipo.
    ''' </summary>
    Private TipoLinea As Integer = 0

    Friend Sub IniciaLocal(ByVal Ntipo As Integer)
        TipoLinea = Ntipo
        ' The items are added only once, so repeated calls do not duplicate them.
        If cmbtipo.Items.Count = 0 Then cmbtipo.Items.AddRange(New Object() {"Departamentos", "Líneas", "Sublíneas", "Marcas"})
        ' Ntipo is clamped to 0 to 3, so 7 picks "Marcas" and -1 picks "Departamentos". A changed
        ' index raises SelectedIndexChanged, which reloads the list.
        cmbtipo.SelectedIndex = Math.Min(Math.Max(Ntipo, 0), 3)
    End Sub

    Private Sub Departamentos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub cmbtipo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbtipo.SelectedIndexChanged
        TipoLinea = cmbtipo.SelectedIndex
        Listar()
    End Sub

    Private Sub Listar()
        ' TipoLinea fills @p0. The filter is applied again afterwards so the current search text
        ' still holds after a reload.
        LlenarListado(db1, "select lcodigo as Codigo, llinea as Nombre from mlinea where ltipolinea=@p0 order by llinea", TipoLinea)
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If Trim(txtnombre.Text) = "" Then
            MsgBox("¡Escriba el nombre!", MsgBoxStyle.Exclamation, "Departamentos")
            Exit Sub
        End If
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' The new lcodigo is the highest code in the whole table plus one, counted across
                ' every kind. A maximum of 41 gives 42, and an empty table gives 1.
                Using cmd As New MySqlCommand("INSERT INTO mlinea(lcodigo,ltipolinea,llinea) SELECT ifnull(max(lcodigo),0)+1,@t,@n FROM mlinea", cn)
                    cmd.Parameters.AddWithValue("@t", TipoLinea)
                    cmd.Parameters.AddWithValue("@n", Trim(txtnombre.Text).ToUpper)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' The field is cleared and the list reloaded only when the insert succeeds. On an
            ' error the typed name is kept.
            txtnombre.Text = ""
            Listar()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Departamentos")
        End Try
    End Sub

    ''' <summary>
    ''' Serves both the button and a double-click on the grid. With no current row nothing is picked
    ''' and the form stays open.
    ''' </summary>
    Private Sub btnelegir_Click(sender As Object, e As EventArgs) Handles btnelegir.Click, db1.DoubleClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        ' "Codigo" is the column alias set in the select of Listar.
        yumanyitemp = db1.CurrentRow.Cells("Codigo").Value.ToString
        ' lblllamada 6: the advanced product editor lists the products of the pick.
        If Val(lblllamada.Text) = 6 Then accmore.lbliddepart.Text = yumanyitemp : accmore.Linkdeacciones(db1.CurrentRow.Cells("Nombre").Value.ToString)
        Close()
    End Sub
End Class
