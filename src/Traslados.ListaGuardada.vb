' Manages the transfer form's working list: it expands a combo into its component products, checks
' that the header data is complete, prints or exports the grids, and saves or reopens a pending
' transfer. Add_CombosINSeparate reads the combo's parts from MySQL and adds each one by driving
' the search box, the quantity box and the add button, so it relies on the same checks as a manual
' entry. GuardarDatosLista writes the header and every DbTrasl row to a "MAGxsByOwn" file, and
' AbrirHere reads that file back. Both use VB file number 1, so their calls must not overlap.
Imports VB = Microsoft.VisualBasic

Imports System.Text
Imports MySql.Data.MySqlClient

Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set by GuardarDatosLista on each call. cmdsaves_Click reads it to stop before clearing the
    ''' form when the write failed.
    ''' </summary>
    Private GuardadoFallido As Boolean = False

    ''' <summary>
    ''' Returns 1 only when every component row added a line to DbTrasl. It returns 3 on a
    ''' connection failure, a query or conversion error, or any component that was not added. A
    ''' combo with no component rows gives 0 = 0 and returns 1. mSitio is not read.
    ''' </summary>
    Private Function Add_CombosINSeparate(ByVal laIdenti As String, Lacantidad As Double, ByVal mSitio As String) As Integer
        Dim i As Integer, y As Integer
        Dim DatoCantidad As Double, DatoCodigo As String, DatoPorcentaje As Double, Data3 As Double

        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return 3
        End If
        ' An off-screen grid holds the component rows between the database read and the add loop,
        ' so the connection is closed before any UI work starts.
        Dim DatosNews As New DataGridView
        DatosNews.AllowUserToAddRows = False
        DatosNews.Columns.Clear()
        DatosNews.Rows.Clear()
        DatosNews.Columns.Add(0, "Cantidad")
        DatosNews.Columns.Add(1, "Codigo")
        DatosNews.Columns.Add(2, "Costo")
        DatosNews.Columns.Add(3, "s total")
        DatosNews.Columns.Add(4, "Tipo")

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = ("select ccode2,ccosto,cventa1,cporc1,pdepaid FROM combosS where ccode1=@ccode1 order by ccode2 asc")
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@ccode1", laIdenti)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            DatosNews.Rows.Clear()
            Dim siSpoNed As Boolean = True
            If MyData.Rows.Count > 0 Then
                For y = 0 To MyData.Rows.Count - 1
                    ' The columns go through ToString into Doubles. A null column becomes an empty
                    ' string, whose implicit conversion throws and ends in the Catch with result
                    ' 3.
                    DatoPorcentaje = MyData.Rows(y)("cporc1").ToString
                    DatoCodigo = MyData.Rows(y)("ccode2").ToString
                    Data3 = MyData.Rows(y)("ccosto").ToString
                    DatoCantidad = MyData.Rows(y)("cventa1").ToString
                    Dim tipoS As String = MyData.Rows(y)("pdepaid").ToString
                    ' Column 0 of DatosNews receives cporc1, and the loop below multiplies that
                    ' value by the combo quantity.
                    DatosNews.Rows.Add(DatoPorcentaje, DatoCodigo, Data3, DatoCantidad, tipoS)
                Next
            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
            Return 3
        End Try

        'Ahora basado en este, vamos a ir buscando cada codigo en la lista para descontarlo/actualizarlo
        Dim subiste As Integer = 0
        ' Each component goes through the normal product search and add button. Success is judged
        ' only by DbTrasl gaining a row, so a search miss, a disabled button or a refused add all
        ' count as failures.
        For i = 0 To DatosNews.RowCount - 1
            Me.TxtBuscartraslado.Text = DatosNews.Item(1, i).Value
            If Buscar_ProdTraslados(Me.TxtBuscartraslado.Text) = True Then
                Me.lbldescribe.Text &= "** (" & laIdenti & ")"
                ' For example, a component value of 2 with Lacantidad 3 puts 6 in Txtcant before
                ' the add.
                Me.Txtcant.Text = CDbl(DatosNews.Item(0, i).Value) * Lacantidad
                Dim RowCantidad1 As Integer = DbTrasl.RowCount
                btnagrega.PerformClick()
                Dim RowCantidad2 As Integer = DbTrasl.RowCount
                If RowCantidad2 > RowCantidad1 Then subiste += 1
            End If
        Next
        If subiste = DatosNews.RowCount Then
            Return 1
        Else
            Return 3
        End If
    End Function

    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles ToolStripButton10.Click
        If Me.db1.Rows.Count = 0 Then Exit Sub
        Imprimirtodos(0, True)
    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' i selects the grid: 0 is db1, 2 is DbTrasl and 3 is DbResultadoTR. Any other value prints
    ''' nothing. In each layout AlingCol is AnchoL shifted one place right with a leading 0.
    ''' </summary>
    Public Sub Imprimirtodos(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim CamposLa() As Integer, AnchoL() As Integer, AlingCol() As Integer, Cmaximo() As Integer
        Dim HayTotales As Boolean = False
        Dim mMxml() As String
        Dim mNcols() As Integer
        Dim RepPree As New OpcionPrint
        If i = 0 Then 'el de los traslados
            CamposLa = {0, 1, 2, 3, 5, 6, 4, 10, 9}
            AnchoL = {70, 70, 90, 200, 100, 100, 100, 100, 100}
            AlingCol = {0, 70, 70, 90, 200, 100, 100, 100, 100}
            Cmaximo = {0, 0, 0, 0, 0, 0, 0, 1, 1}
            mMxml = {"", "", "", "", "", "", "", "", ""}
            mNcols = {110, 100, 100, 150, 150, 100, 100, 100, 100}
            RepPree.MadeReportPrinted(iNorma, Me.db1, Me.db1.RowCount - 1, Me.LblOpciones.Text, "", 7, 7, True, CamposLa, AnchoL, AlingCol, Cmaximo, mMxml, mNcols, 0, True)
        ElseIf i = 2 Then
            Dim sproduc As String = "en proceso de traslado"
            CamposLa = {0, 1, 2, 4, 5, 6, 7, 8, 9, 16, 21, 17, 18, 19, 20}
            AnchoL = {50, 160, 70, 80, 100, 60, 60, 50, 40, 40, 30, 60, 60, 100, 100}
            AlingCol = {0, 50, 160, 70, 80, 100, 60, 60, 50, 40, 40, 30, 60, 60, 100}
            Cmaximo = {0, 0, 1, 1, 1, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1}
            mMxml = {"", "Totales", Me.LblCantidades.Text, "", Me.LblCostostrasladar.Text, "", "", "", "", "", "", "", "", "", ""}
            mNcols = {50, 60, 170, 100, 80, 100, 60, 60, 50, 40, 40, 30, 60, 60, 100}
            RepPree.MadeReportPrinted(iNorma, Me.DbTrasl, Me.DbTrasl.RowCount - 1, "Listado de Productos " & sproduc & " a " & LblFinalDestino.Text, "Origen Local a Multiples destinos", 6, 7, False, CamposLa, AnchoL, AlingCol, Cmaximo, mMxml, mNcols, 0, True)
        ElseIf i = 3 Then
            Dim sproduc As String = "trasladados Satisfactoriamente"
            CamposLa = {0, 1, 2, 4, 5, 6, 7, 8, 9, 16, 21, 17, 18, 19, 20}
            AnchoL = {50, 160, 70, 80, 100, 60, 60, 50, 40, 40, 30, 60, 60, 100, 100}
            AlingCol = {0, 50, 160, 70, 80, 100, 60, 60, 50, 40, 40, 30, 60, 60, 100}
            Cmaximo = {0, 0, 1, 1, 1, 0, 0, 0, 0, 0, 0, 1, 1, 1, 1}
            mMxml = {"", "Totales", Me.LblCantidades.Text, "", Me.LblCostostrasladar.Text, "", "", "", "", "", "", "", "", "", ""}
            mNcols = {50, 60, 170, 100, 80, 100, 60, 60, 50, 40, 40, 30, 60, 60, 100}
            RepPree.MadeReportPrinted(iNorma, Me.DbResultadoTR, Me.DbResultadoTR.RowCount - 1, "Listado de Productos " & sproduc, "Origen Local a Multiples destinos", 6, 7, False, CamposLa, AnchoL, AlingCol, Cmaximo, mMxml, mNcols, 0, True)
        End If
    End Sub

    Private Sub Tladdsuc_Click(sender As Object, e As EventArgs) Handles Tladdsuc.Click
        If Me.cmdpr.Enabled = False Then Exit Sub
        AddSucData()
    End Sub
    ''' <summary>
    ''' The header labels are rebuilt from n1 and LxtNombresucursal once the modal sucursal dialog
    ''' has closed.
    ''' </summary>
    Public Sub AddSucData()
        SucursalesMain.lblopcione.Text = "Seleccionar Sucursal"
        SucursalesMain.lbldiga.Text = "Haga doble click para seleccionar una Sucursal"
        SucursalesMain.ShowDialog()
        Me.LblFinalDestino.Text = "Traslado a Sucursal " & n1.Text
        Me.Label157.Text = "Traslado de productos a Sucursal " & n1.Text & " " & LxtNombresucursal.Text
    End Sub
    ''' <summary>
    ''' Eight checks each add one to s, and an origin equal to the destination in a local transfer
    ''' (NtipodeTraslado 0) takes one away. So the add button is enabled only when all checks pass.
    ''' Each failing check overwrites lblactivo, so the last failure is the one shown. For example,
    ''' with both emisor and destino empty, the destino message is displayed.
    ''' </summary>
    Public Sub Checkfully()
        'Chequear que halla todos los datos principales para poder avanzar a los productos
        Dim s As Integer = 0
        Me.btnagrega.Image = My.Resources._error
        Me.lblactivo.Text = "Sin datos para el traslado"
        s = 0
        Me.lblactivo.ForeColor = Color.Red
        If Me.txtemisor.Text = "" Then
            Me.lblactivo.Text = "Falta el nombre del Emisor responsable del traslado"
        Else
            s += 1
        End If
        If Me.cmbmotivotr.Text = "" Then
            Me.lblactivo.Text = "Falta el motivo del traslado"
        Else
            s += 1
        End If
        If Me.txtreceptor.Text = "" Then
            Me.lblactivo.Text = "Falta el nombre del Receptor responsable de recibir el traslado"
        Else
            s += 1
        End If
        If Me.lblcodigo.Text <> "" Then s += 1
        If Me.cmborigena.Text <> "" Then
            s += 1
        Else
            Me.lblactivo.Text = "¡Debe seleccionar el Origen de los productos"
        End If
        If Me.cmbdestino.Text <> "" Then
            s += 1
        Else
            Me.lblactivo.Text = "¡Debe seleccionar el Destino de los productos"
        End If
        If Me.cmborigena.Text = Me.cmbdestino.Text And NtipodeTraslado = 0 Then
            Me.lblactivo.Text = "¡El origen y el destino no puede ser el mismo en un Traslado Local!"
            s -= 1
        End If
        Dim lacantidad As Double = 0
        ' Non-numeric text leaves the quantity at 0, which fails the quantity check.
        If IsNumeric(Me.Txtcant.Text) Then lacantidad = Me.Txtcant.Text
        If lacantidad > 0 Then s += 1
        ' "~" in lblpexiste skips the stock comparison and counts as passed. Otherwise the
        ' quantity must not exceed the value shown there.
        If Me.lblpexiste.Text = "~" Then
            s += 1
        Else
            If lacantidad <= Me.lblpexiste.Text Then s += 1
        End If
        If lacantidad = 0 And Me.lblcodigo.Text <> "" Then
            Me.lblactivo.Text = "Faltan las cantidades a trasladar"
        End If

        If s >= 8 Then
            Me.lblactivo.ForeColor = Color.Blue
            Me.btnagrega.Enabled = True
            Me.btnagrega.Image = My.Resources.add
            Me.lblactivo.Text = "Listo para agregar los productos"
            ' Tag stores the score, "8" when ready, otherwise the partial count.
            Me.lblactivo.Tag = "8"
        Else
            Me.lblactivo.Tag = s
            Me.btnagrega.Image = My.Resources._error
            Me.btnagrega.Enabled = False
        End If
    End Sub
    Private Sub Txtemisor_LostFocus(sender As Object, e As EventArgs) Handles txtemisor.LostFocus
        Checkfully()
    End Sub
    Private Sub Txtreceptor_LostFocus(sender As Object, e As EventArgs) Handles txtreceptor.LostFocus
        Checkfully()
    End Sub
    Private Sub cmbmotivotr_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmotivotr.SelectedIndexChanged
        ' Runs only when the user has the combo focused, so text set in code, as AbrirHere does,
        ' does not trigger the check.
        If cmbmotivotr.Focused = False Then Exit Sub
        Checkfully()
    End Sub
    Private Sub Txtdeparttr_LostFocus(sender As Object, e As EventArgs) Handles txtdeparttr.LostFocus
        Checkfully()
    End Sub
    Private Sub ImprimirListadoDeProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirListadoDeProductosToolStripMenuItem.Click
        If Me.DbTrasl.Rows.Count = 0 Then Exit Sub
        Imprimirtodos(2, True)
    End Sub
    Private Sub ImprimirOrdenDeEntregaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirOrdenDeEntregaToolStripMenuItem.Click
        ' Delivery orders print only while cmdpr is disabled and DbResultadoTR has rows.
        If Me.cmdpr.Enabled = True Then
            Exit Sub
        End If
        If Me.DbResultadoTR.Rows.Count = 0 Then Exit Sub
        ImprimirOrdenes(0)
    End Sub
    Private Sub cmdsaves_Click(sender As Object, e As EventArgs) Handles cmdsaves.Click
        'Primero preguntar si quiere guardar el lote
        If Me.DbTrasl.Rows.Count = 0 Then Exit Sub
        Dim MMsn As Int16
        MMsn = MsgBox("¿Desea Guardar este " & LblFinalDestino.Text & " para Aplicarlo Luego?",
                      MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Guardar Traslado en proceso")
        ' 7 is the No answer of MsgBox.
        If MMsn = 7 Then Exit Sub
        'Antes voy a gurdar la cabecera del lote y despues cada una de las líneas en orden
        GuardarDatosLista("")
        ' On a failed write the form is left untouched, so the list on screen is not lost.
        If GuardadoFallido Then Exit Sub
        Killguardado(YoSoy)
        MsgBox("¡" & LblFinalDestino.Text & " Guardado pendiente por Procesar!", MsgBoxStyle.Information, LblFinalDestino.Text & " Almacenado")
        AutoprotecT(False)
        LimpiarDatosTRaslado()
        TabControl1.SelectTab(0)
        Suma_trasladoPrepara()
        Suma_trasladoOK()

        Me.date1.Value = Main.LblFecaja.Text
        Me.cmbmoving.Text = "MES ACTUAL"
        CargarTrasLadosHistorico(Me.date1.Value, Me.date2.Value, Me.cmbmoving.Text, False)
        NstatodTRaslado = 0
        Me.cmdnewtr.Enabled = True
        LimpiarTraslados()
        LimpiarDatosSucursal()
        cmdsaves.Enabled = False
        Me.tlkill2.Enabled = False
    End Sub
    Private Sub GuardarDatosLista(ByVal otp As String)
        Dim Nchf As String
        ' otp is appended to the file name. An empty suffix gives the base pending file, and
        ' cmdopen_Click passes YoSoy for a second copy.
        Nchf = RutaMain.ToString & EmpFolder & "Cuentas\MAGxsByOwn" & otp & ".dat"
        GuardadoFallido = False
        Try
            ' Output mode replaces any existing file with this name.
            FileOpen(1, Nchf, OpenMode.Output) 'es el nombre del archivo o puede ir la ruta tambien...
            'Buscar ahora el cliente del traslado, la fecha, observaciones....
            PrintLine(1, "Ø" & EncryptStr(Me.txtfecha.Text & vbTab & Me.txtemisor.Text & vbTab & Me.cmbmotivotr.Text _
                                    & vbTab & Me.txtextrastr.Text & vbTab & "Origen Local" & vbTab & "Multiples destinos" & vbTab & Me.txtreceptor.Text _
                                    & vbTab & Me.txtdeparttr.Text & vbTab & Me.txttransporttr.Text & vbTab & Me.txtpesotr.Text _
                                    & vbTab & Me.txtbultosttr.Text & vbTab & Me.txtfirmatraslados.Text _
                                    & vbTab & CStr(Me.DbTrasl.RowCount) & vbTab & NtipodeTraslado & vbTab & Val(n1.Text), "4789"))
            Dim jJ As Integer
            For im As Integer = 0 To DbTrasl.Rows.Count - 1
                Dim miLinea As New StringBuilder
                miLinea.Length = 0
                For jJ = 0 To DbTrasl.Columns.Count - 1
                    ' Each cell is followed by a tab, so a row of n cells produces n+1 fields when
                    ' split.
                    miLinea.Append(DbTrasl.Item(jJ, im).Value & vbTab)
                Next
                ' Row lines are marked with "ƒ" so AbrirHere can tell them apart from the header.
                PrintLine(1, "ƒ" & EncryptStr(miLinea.ToString, "4789"))
            Next
            FileClose(1)
        Catch ex As Exception
            GuardadoFallido = True
            Errores_locales(Err.Number, ex.Message, "Guardando Productos para Ajustes")
            FileClose(1)
            Exit Sub
        End Try
    End Sub

    Private Function AbrirAutoguardado(ByVal Otp As String) As Boolean
        ' Returns False without touching the form when the file does not exist.
        Dim Ruta As String = RutaMain.ToString & EmpFolder & "Cuentas\MAGxsByOwn" & Otp & ".dat"
        If My.Computer.FileSystem.FileExists(Ruta) = False Then
            AbrirAutoguardado = False
            Exit Function
        Else
            AbrirAutoguardado = AbrirHere(Ruta)
        End If
    End Function

    ''' <summary>
    ''' Lines are read in file order, and lines starting with any other character are ignored. Rows
    ''' are appended to DbTrasl without clearing it first, so the caller must empty the grid
    ''' beforehand. Returns True only if DbTrasl holds rows after reading.
    ''' </summary>
    Private Function AbrirHere(ByVal NrutaSal As String) As Boolean
        Try
            Dim ArchArr As String
            Dim TableCompras As String = ""
            Dim Laread As String
            FileOpen(1, NrutaSal, OpenMode.Input)
            While Not EOF(1)
                Laread = LineInput(1)
                If VB.Left(Laread, 1) = "ƒ" Then
                    ArchArr = UnEncryptStr(Mid(Laread, 2), "4789")
                    Dim aResult() As String = Split(ArchArr, vbTab)
                    ' Each cell was saved followed by a tab: the empty field after the last one goes.
                    ReDim Preserve aResult(DbTrasl.ColumnCount - 1)
                    DbTrasl.Rows.Add(aResult)
                ElseIf VB.Left(Laread, 1) = "Ø" Then
                    ' The lists are filled before the combo text is set from the header.
                    LlenarListas()
                    ' Fields 4, 5 and 12 are read back but not used. The row count is not checked
                    ' against the rows loaded.
                    Dim Nwa() As String = Split(UnEncryptStr(Mid(Laread, 2), "4789") & vbTab & vbTab, vbTab)
                    txtfecha.Text = Nwa(0)
                    txtemisor.Text = Nwa(1)
                    cmbmotivotr.Text = Nwa(2)
                    txtextrastr.Text = Nwa(3)
                    txtreceptor.Text = Nwa(6)
                    txtdeparttr.Text = Nwa(7)
                    txttransporttr.Text = Nwa(8)
                    txtpesotr.Text = Nwa(9)
                    txtbultosttr.Text = Nwa(10)
                    txtfirmatraslados.Text = Nwa(11)
                    NtipodeTraslado = Val(Nwa(13))
                    n1.Text = Val(Nwa(14))
                End If
            End While
            FileClose(1)
            LblMore.Text = ""
            LblMore1.Text = ""
            If DbTrasl.Rows.Count > 0 Then
                AbrirHere = True
            Else
                AbrirHere = False
            End If
        Catch ex As Exception
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Abriendo Traslado en proceso")
            AbrirHere = False
        End Try
    End Function

    Private Sub cmdopen_Click(sender As Object, e As EventArgs) Handles cmdopen.Click
        ' NstatodTRaslado 1 marks a transfer already open, so a second open is ignored.
        If NstatodTRaslado = 1 Then Exit Sub
        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Cuentas\MAGxsByOwn.dat") = False Then
            MsgBox("¡No existe ningun traslado de Productos en Proceso almacenado!", MsgBoxStyle.Exclamation, "Traslado de Productos en Proceso")
            Exit Sub
        End If
        Main.UpdateHeres()
        LimpiarDatosTRaslado()
        NstatodTRaslado = 1
        LblFinalDestino.Text = "Traslado Local"
        ImageResultadoCosas(0)
        'Bien ahora veamos si puedo abrir el archivo, verificar la información y leerla... 
        If AbrirAutoguardado("") = True Then
            If DbTrasl.Rows.Count > 0 Then
                ' Right after loading, the list is written again under the YoSoy suffix, separate
                ' from the base file.
                GuardarDatosLista(YoSoy)
                AutoprotecT(False)
                LockProdtr(True)
                cmdpr.Enabled = True
                cmdcl.Enabled = True
                tlkill2.Enabled = True
                cmdsaves.Enabled = True
                EsunTRasladoASucursaloNo(NtipodeTraslado, Val(n1.Text))
                Me.TxtBuscartraslado.Focus()
            End If
            Suma_trasladoPrepara()
            Suma_trasladoOK()
            Checkfully()
        Else
            LimpiarDatosTRaslado()
            TabControl1.SelectTab(0)
            Me.date1.Value = Main.LblFecaja.Text
            Me.cmbmoving.Text = "MES ACTUAL"
            CargarTrasLadosHistorico(Me.date1.Value, Me.date2.Value, Me.cmbmoving.Text, False)
            Suma_trasladoPrepara()
            Suma_trasladoOK()
            NstatodTRaslado = 0
            Me.cmdnewtr.Enabled = True
            cmdsaves.Enabled = False
            LimpiarTraslados()
            Killguardado(YoSoy)
        End If
    End Sub
    Public Sub ImageResultadoCosas(hyes As Boolean)
        ' The Boolean is compared with 0, so False (passed as 0 by cmdopen_Click) selects "En
        ' preparación".
        If hyes = 0 Then
            Me.LblResultadoTR.Text = "En preparación"
            Me.ImgResultadoTR.Image = My.Resources._error
        Else
            Me.LblResultadoTR.Text = "Procesada"
            Me.ImgResultadoTR.Image = My.Resources.accept
        End If
    End Sub

    Private Sub ExportarListadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarListadoToolStripMenuItem.Click
        If Me.db1.Rows.Count = 0 Then Exit Sub
        Dim myDlg As New SaveFileDialog
        myDlg.Title = "Exportar Listado Histórico de Traslados"
        myDlg.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If myDlg.ShowDialog() = DialogResult.OK Then
                ' The tab separator is passed whichever filter the user picks, so a .csv file is
                ' also tab-delimited.
                If ExportarReporteS(Me.db1, "Exportar Listado Histórico de Traslados", myDlg.FileName, "", vbTab, False) Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
            Errores_locales(Err.Number, ex.Message, "Exportar Listado Histórico de Traslados")
        End Try
    End Sub
End Class
