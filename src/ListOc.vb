''' <summary>
''' Lists purchase orders or earlier receptions from the ordencyr table in a grid and passes the
''' number of the chosen row to another form. Preparic sets which document type to list before the
''' form loads. Load, the filter menus and Enter in the search box all go through nbuscar to
''' FindOrdenes, which rebuilds the grid each time. Click and key-up record the selected row in
''' slrow. Double click or Enter then run hacer, which uses Tag to pick the receiving form and
''' closes this list. Export and print work on whatever the grid currently shows.
''' </summary>
Public Class ListOc
    Dim slrow As Integer
    ''' <summary>
    ''' Document type switch, set only by Preparic: 1 lists receptions (otipo 1), and any other
    ''' value, including the default 0, lists purchase orders (otipo 0).
    ''' </summary>
    Dim dondeestoy As Short = 0
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Reads column 1 (Número, filled from oidlist) of row slrow and turns it into a number with
    ''' Val. It writes that number into the calling form's box and then calls that form's loader
    ''' with it. Tags "11" and "14" both target compraspro but call different loaders. Any other Tag
    ''' skips straight to closing.
    ''' </summary>
    Private Sub hacer()
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        If Me.Tag = "11" Then
            compraspro.txtnrordene.Text = Val(dbhistoric.Item(1, slrow).Value)
            compraspro.TraerOrdendeCompra(Val(compraspro.txtnrordene.Text))
        ElseIf Me.Tag = "12" Then
            OrdenC.Txtordensita.Text = Val(dbhistoric.Item(1, slrow).Value)
            OrdenC.AbrirOrdensitas(Val(OrdenC.Txtordensita.Text))
        ElseIf Me.Tag = "13" Then
            RecepcInven.lblordencompra.Text = Val(dbhistoric.Item(1, slrow).Value)
            RecepcInven.PrepararOrdenNro(Val(RecepcInven.lblordencompra.Text))
        ElseIf Me.Tag = "14" Then
            compraspro.txtnrordene.Text = Val(dbhistoric.Item(1, slrow).Value)
            compraspro.TraerOrdendeRecepcion(Val(compraspro.txtnrordene.Text))
        End If
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub dbhistoric_Click(sender As Object, e As EventArgs) Handles dbhistoric.Click
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        ' slrow is only updated by click and key-up, and FindOrdenes sets it back to 0 when it
        ' refills the grid. Until then it stays 0, so the first row is used.
        slrow = dbhistoric.CurrentRow.Index
    End Sub
    Private Sub dbhistoric_DoubleClick(sender As Object, e As EventArgs) Handles dbhistoric.DoubleClick
        ' hacer closes and disposes the list, so it runs once the grid has finished its double click.
        BeginInvoke(New MethodInvoker(AddressOf hacer))
    End Sub
    Private Sub dbhistoric_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dbhistoric.KeyPress
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        ' Chr(13) is the Enter key, so Enter on the grid works like a double click.
        If e.KeyChar = Chr(13) Then
            hacer()
        End If
    End Sub
    Private Sub dbhistoric_KeyUp(sender As Object, e As KeyEventArgs) Handles dbhistoric.KeyUp
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        slrow = dbhistoric.CurrentRow.Index
    End Sub
    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub
    Private Sub ListOc_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' This caption has to match the string FindOrdenes compares against, since the same IDpais
        ' text is joined in both places. If the two differ, the search falls through to no filter.
        mnuporidprovee.Text = "Por " + IDpais.ToString + " proveedor"
        Me.lblque.Text = "Por Aplicar"
        nbuscar()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid columns, then queries rows whose otipo equals nkey. lblque's text chooses
    ''' the extra WHERE clause. Returns True only when at least one row was loaded.
    ''' </summary>
    Private Function FindOrdenes(bfind As String, opcbuscas As String, nkey As Short) As Boolean
        dbhistoric.Rows.Clear()
        slrow = 0
        dbhistoric.Columns.Clear()
        ' The first argument is the column name and the second the header. The order sets the
        ' indexes that hacer (column 1) and imprimirtodos depend on.
        dbhistoric.Columns.Add(0, "Fecha")
        dbhistoric.Columns.Add(1, "Número")
        dbhistoric.Columns.Add(2, "Proveedor")
        dbhistoric.Columns.Add(3, IDpais.ToString)
        dbhistoric.Columns.Add(4, "ID Prov")
        dbhistoric.Columns.Add(5, "Status")
        dbhistoric.Columns.Add(6, "Moneda")
        dbhistoric.Columns.Add(7, "TipoDoc")
        dbhistoric.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        dbhistoric.Columns(0).Width = 100
        dbhistoric.Columns(2).Width = 300
        dbhistoric.Columns(6).Visible = False
        Dim ssql As String = ""
        ' If the connection fails, the grid keeps its new headers but has no rows.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        ssql = ""
        ' Dots and dashes are removed on both sides before matching. For example, " J-12.345"
        ' becomes "J12345" and is sent as "J12345%", a prefix match against the stored value with
        ' its separators removed.
        If opcbuscas = "Por " + IDpais.ToString + " proveedor" Then
            bfind = Replace(Trim(bfind), ".", "")
            bfind = Replace(bfind, "-", "")
            ssql = " and replace(replace(orifprov,'-',''),'.','') like @bfind ORDER BY orifprov asc"
            MyCommand.Parameters.AddWithValue("@bfind", bfind & "%")
        ElseIf opcbuscas = "Por fecha" Then
            ssql = " and odate=@bfind ORDER BY odate asc"
            MyCommand.Parameters.AddWithValue("@bfind", FechaFormatedYMD(bfind) & "%")
        ElseIf opcbuscas = "Por ID proveedor" Then
            ssql = " and oidprov like @bfind ORDER BY onombreprov asc"
            MyCommand.Parameters.AddWithValue("@bfind", bfind & "%")
        ElseIf opcbuscas = "Por proveedor" Then
            ssql = " and onombreprov like @bfind ORDER BY onombreprov asc"
            MyCommand.Parameters.AddWithValue("@bfind", bfind & "%")
        ElseIf opcbuscas = "Totalmente aplicada" Then
            ssql = " and ostatus=2 order by onombreprov asc"
        ElseIf opcbuscas = "Parcialmente aplicada" Then
            ssql = " and ostatus=3 order by onombreprov asc"
        ElseIf opcbuscas = "Por aplicar" Then
            ' A saved order waits with status 1 and a saved reception with status 0.
            ssql = " and ostatus<2 order by onombreprov asc"
        End If
        MyCommand.CommandText = "select otipo,oidlist,odate,oidprov,orifprov,onombreprov,omoneda,ostatus,oidea from ordencyr where otipo=" & nkey & ssql & ";"

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim Linea As Boolean = False
            Dim I As Integer
            Dim sttu As Short
            If MyData.Rows.Count > 0 Then
                dbhistoric.Rows.Clear()
                For I = 0 To MyData.Rows.Count - 1
                    ' A null or non-numeric status gives an empty string or text that Val reads as
                    ' 0.
                    sttu = Val(MyData.Rows(I).Item("ostatus").ToString)
                    dbhistoric.Rows.Add({FechaFormatedCustomFromYMD(MyData.Rows(I).Item("odate").ToString),
                                         MyData.Rows(I).Item("oidlist").ToString.ToUpper,
                                         MyData.Rows(I).Item("onombreprov").ToString.ToUpper,
                                         Replace(MyData.Rows(I).Item("orifprov").ToString(), "-", ""),
                                         MyData.Rows(I).Item("oidprov").ToString,
                                         sttu, MyData.Rows(I).Item("omoneda").ToString, MyData.Rows(I).Item("oidea").ToString})

                    ' Statuses 2, 3 and 4 get green, yellow and blue rows. Every other status
                    ' keeps the default colour.
                    If sttu = 2 Then
                        ColorearUnaLinea(dbhistoric, dbhistoric.Rows.Count - 1, Color.LightGreen)
                    ElseIf sttu = 3 Then
                        ColorearUnaLinea(dbhistoric, dbhistoric.Rows.Count - 1, Color.LightYellow)
                    ElseIf sttu = 4 Then
                        ColorearUnaLinea(dbhistoric, dbhistoric.Rows.Count - 1, Color.LightBlue)
                    End If
                Next
                Linea = True
            End If

            CN_Close(CoN)
            Return Linea
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try

    End Function

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        Dim saveFileDialog1 = New SaveFileDialog()
        saveFileDialog1.Title = "Exportar Informe "
        saveFileDialog1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If saveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim Encabezado As String = Me.Text
                ' The form title is used as the report heading. The row separator is CRLF and the
                ' field separator is a tab, whichever file type was picked. A False result shows a
                ' failure message instead of the success box.
                If ExportarReporteS(dbhistoric, Encabezado, saveFileDialog1.FileName, vbCrLf, vbTab, False) Then
                    MsgBox("¡Exportado satisfactoriamente!", 64, "Exportar")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, "No Encontrado")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        imprimirtodos(True)
    End Sub

    Public Sub imprimirtodos(iNorma As Boolean)
        Dim ss As New OpcionPrint
        ' Prints Fecha, Número, the IDpais column, ID Prov and Status. Proveedor, Moneda and
        ' TipoDoc are left out. The width arrays follow the same five positions, and AReAlig is
        ' five zeros.
        Dim Columnas() As Integer = {0, 1, 3, 4, 5}
        Dim ACelUserDimen() As Integer = {100, 100, 300, 100, 100}
        Dim ACelUserDimenDefault() As Integer = {100, 100, 300, 100, 100}
        Dim AReAlig(4) As Integer
        Dim AReTitulos() As String = {"", "", "", "", ""}
        Dim ReportWidths() As Integer = {100, 100, 300, 100, 100}
        Dim ShowLineGrid As Boolean = False
        ss.MadeReportPrinted(iNorma, Me.dbhistoric, dbhistoric.RowCount - 1, Me.Text, "", 8, 9, _
                             False, Columnas, ACelUserDimen, ACelUserDimenDefault, _
                             AReAlig, AReTitulos, ReportWidths, 0, True)
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Filters that need no text disable the search box, set the label and search at once.
        txtbuscar.Enabled = False
        Me.lblque.Text = "No filtrar"
        txtbuscar.Text = ""
        nbuscar()
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ' Filters that need text only enable the box and set the label. The search runs when Enter
        ' is pressed in txtbuscar.
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        Me.lblque.Text = "Por fecha"
        txtbuscar.Focus()
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        Me.lblque.Text = "Por proveedor"
        txtbuscar.Focus()
    End Sub

    Private Sub mnuporidprovee_Click(sender As Object, e As EventArgs) Handles mnuporidprovee.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        Me.lblque.Text = "Por " + IDpais.ToString + " proveedor"
        txtbuscar.Focus()
    End Sub
    Private Sub txtbuscar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbuscar.KeyPress
        If e.KeyChar = Chr(13) Then
            nbuscar()
        End If
    End Sub
    ''' <summary>
    ''' Maps dondeestoy to the otipo key (1 for receptions, 0 for orders), retitles the form and
    ''' runs the search with the current text and label. The Boolean result is not used here.
    ''' </summary>
    Sub nbuscar()
        If dondeestoy = 1 Then
            Me.Text = "Listado de Recepciones Previas"
            FindOrdenes(Me.txtbuscar.Text, Me.lblque.Text, 1)
        Else
            Me.Text = "Listado de Ordenes de Compras"
            FindOrdenes(Me.txtbuscar.Text, Me.lblque.Text, 0)
        End If
    End Sub

    Private Sub PorIdProveedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorIdProveedorToolStripMenuItem.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        Me.lblque.Text = "Por ID proveedor"
        txtbuscar.Focus()
    End Sub
    ''' <summary>
    ''' Has to run before the form loads, because Load calls nbuscar, which reads dondeestoy.
    ''' </summary>
    Friend Sub Preparic(ntipo As Short)
        dondeestoy = ntipo
        If dondeestoy = 1 Then
            Me.Text = "Listado de Recepciones Previas"
        Else
            Me.Text = "Listado de Ordenes de Compra"
        End If

    End Sub

    Private Sub MostrarTodoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarTodoToolStripMenuItem.Click
        txtbuscar.Enabled = False
        Me.lblque.Text = "Mostrar Todo"
        txtbuscar.Text = ""
        nbuscar()
    End Sub

    ''' <summary>
    ''' Same pattern as the other status filters. The label must match FindOrdenes' "Por aplicar"
    ''' branch exactly, or no status filter is added.
    ''' </summary>
    Private Sub PorAplicarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorAplicarToolStripMenuItem.Click
        txtbuscar.Enabled = False
        Me.lblque.Text = "Por aplicar"
        txtbuscar.Text = ""
        nbuscar()
    End Sub

    Private Sub ParcialmenteAplicadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ParcialmenteAplicadaToolStripMenuItem.Click
        txtbuscar.Enabled = False
        Me.lblque.Text = "Parcialmente aplicada"
        txtbuscar.Text = ""
        nbuscar()
    End Sub

    ''' <summary>
    ''' Lists only status 2, which FindOrdenes also colours green.
    ''' </summary>
    Private Sub TotalmenteAplicadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TotalmenteAplicadaToolStripMenuItem.Click
        txtbuscar.Enabled = False
        Me.lblque.Text = "Totalmente aplicada"
        txtbuscar.Text = ""
        nbuscar()
    End Sub
End Class
