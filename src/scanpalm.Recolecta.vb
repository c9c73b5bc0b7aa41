' Reconciles stock counts collected in ".Pro*.csa" files against the product inventory, for one
' storage location. On load, mostrarFiles lists the pending files and enables the start button
' when any exist. tlstar_Click then loads each file into db2 through CargarDattaFiles and checks
' that its location matches the one shown in lblubicac. It loads the whole inventory once, with
' the first file, and hands each matching file to SupPrepara. FindProductHere adds one difference
' row per product to db1, and ToAplic writes a shortage or a surplus back to the chosen location
' column. The inpross flag keeps the form from closing while an operation runs.
Imports System.IO
Imports MySql.Data.MySqlClient
Partial Public Class scanpalm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing goes through scanpalm_FormClosing, so this does nothing while inpross is True.
    ''' </summary>
    Private Sub RegresarAVentasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RegresarAVentasToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub scanpalm_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Me.Focus()
    End Sub
    ''' <summary>
    ''' Returns True when the product exists, even when counted and system stock match and no row is
    ''' added. Returns False for an empty code, a failed connection, an unknown or excluded product,
    ''' or any error, so a caller cannot tell these cases apart.
    ''' </summary>
    Private Function FindProductHere(bfind As String, exist1 As Double) As Boolean
        If bfind = "" Then Return False
        ' Apostrophes are removed before the lookup, and the stripped code is also the one written
        ' into db1.
        bfind = Replace(bfind, "'", "")
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Rows with pden equal to 1 are excluded, so such products count as not found.
        MyCommand.CommandText = "select pcode, pdescribe, pcosto, pexiste, pdeposito1, pdeposito2, pdeposito3, pcomprometido, pmedida, pventa1 FROM productos where pcode = @pcode and pden <> 1"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@pcode", bfind)
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim pextotal, preal, pcost, precio1, dife As Double
                ' The system total adds the local stock, all three deposits and the committed
                ' quantity. Each field goes through Reemplazardecimales before CDbl.
                pextotal = CDbl(Reemplazardecimales(MyData.Rows(0)("pexiste").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0)("pdeposito1").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0)("pdeposito2").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0)("pdeposito3").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(0)("pcomprometido").ToString))
                pcost = CDbl(Reemplazardecimales(MyData.Rows(0)("pcosto").ToString))
                precio1 = CDbl(Reemplazardecimales(MyData.Rows(0)("pventa1").ToString))
                If pextotal > exist1 Then
                    'Si el existente es mayor al fisico... indica que Faltan...
                    dife = pextotal - exist1 'pExist es mayor que la realidad por la resta
                    ' Example: a system total of 10 and a count of 7 give dife 3, written in the
                    ' fourth column as missing, with a value of pcost times 3.
                    db1.Rows.Add(bfind, MyData.Rows(0)("pdescribe").ToString, 0, My_Formati(dife, decTot, 0), "0", pcost, My_Formati(pcost * dife, decTot, 0), precio1, MyData.Rows(0)("pmedida").ToString)
                ElseIf pextotal < exist1 Then
                    dife = exist1 - pextotal 'ExistTotal es menor que la realidad por la resta
                    ' Example: a system total of 7 and a count of 10 give dife 3, written in the
                    ' third column as surplus. Equal totals fall through both branches and add no
                    ' row.
                    db1.Rows.Add(bfind, MyData.Rows(0)("pdescribe").ToString, My_Formati(dife, decTot, 0), 0, "0", pcost, My_Formati(pcost * dife, decTot, 0), precio1, MyData.Rows(0)("pmedida").ToString)
                End If
                CN_Close(CoN)
                Return True
            Else
                CN_Close(CoN)
                Return False
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' A positive CantFaltan takes the shortage path and ignores the surplus arguments. Otherwise
    ''' the surplus path runs, even when CantSobran is zero.
    ''' </summary>
    Private Function ToAplic(laidenti As String, CantSobran As Double, TotalSobra As Double, CantFaltan As Double, TotalFalta As Double) As Boolean
        If CantFaltan > 0 Then
            ' The location label maps to D1, D2 or D3. Any other label text, including "Existencia
            ' Local", falls back to EX, the local stock field.
            Dim quecampo As String = "EX" '[D1,D2,D3,EX]
            If lblubicac.Text = "Deposito 1" Then
                quecampo = "D1"
            ElseIf lblubicac.Text = "Deposito 2" Then
                quecampo = "D2"
            ElseIf lblubicac.Text = "Deposito 3" Then
                quecampo = "D3"
            End If
            Dim neWss As New Stock
            Dim choky As Integer
            choky = neWss.Set_AutoconsumoProducts(laidenti, CantFaltan, TotalFalta, quecampo, "0")
            ' Only a return value of exactly 1 from Set_AutoconsumoProducts counts as success.
            If choky = 1 Then
                Return True
            Else
                Return False
            End If
        Else
            ' The column is written as "col=col" so the added amount can be appended with a plus
            ' sign. The label maps the same way as the EX, D1, D2 and D3 codes above.
            Dim tocamps As String = "pexiste=pexiste"
            If lblubicac.Text = "Deposito 1" Then
                tocamps = "pdeposito1=pdeposito1"
            ElseIf lblubicac.Text = "Deposito 2" Then
                tocamps = "pdeposito2=pdeposito2"
            ElseIf lblubicac.Text = "Deposito 3" Then
                tocamps = "pdeposito3=pdeposito3"
            End If
            ' The numbers are converted to text using the current culture, so commas become dots
            ' to keep them valid SQL decimals. The stock column, pentradasx and ptotalentradas all
            ' grow by the surplus amounts.
            If CrearVarios("UPDATE productos SET " & tocamps & "+" & Replace(CantSobran, ",", ".") & ",pentradasx=pentradasx+" & Replace(CantSobran, ",", ".") & ",ptotalentradas=ptotalentradas+" & Replace(TotalSobra, ",", ".") & " WHERE pcode ='" & MySqlHelper.EscapeString(laidenti) & "';", 0) = True Then
                Dim reg As New Stock
                ' The history entry is written only after the update succeeds, and it uses the
                ' date shown in Main.LblFecaja.
                reg.HistoricoMovimientosProductosDiarioLocaL(Main.LblFecaja.Text, laidenti, "Entrada x Ajuste", "", CantSobran, TotalSobra, 0, 0)
                Return True
            Else
                Return False
            End If
        End If
    End Function
    Private Sub scanpalm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Cancelling the event keeps the form open until the running operation clears inpross.
        If inpross = True Then
            MsgBox("¡No puede cerrar, hasta finalizar la operación!", MsgBoxStyle.Exclamation, "Salir del Módulo")
            e.Cancel = True
        Else
            MyBase.Dispose()
        End If
    End Sub

    Private Sub scanpalm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        lblfuncion.BackColor = MyColorDordaBex
        Me.Text = "Administrador de Datos Recolectados"
        ' mostrarFiles must run first, because the check below reads the file count it writes into
        ' lblfilesgetis.
        mostrarFiles(TempRuta)
        Me.Location = New Point(4, 7)
        If Val(lblfilesgetis.Text) > 0 Then
            tlstar.Enabled = True
        End If
        PrepdatamainInicia()
        ListarHistorico()
    End Sub
    ''' <summary>
    ''' Any exception is swallowed, which can leave the list empty and the labels unchanged.
    ''' </summary>
    Public Sub mostrarFiles(dataChet As String)
        'busca todos los archivos con extensión ".csa" en un diretorio
        list1.Items.Clear()
        Try
            If My.Computer.FileSystem.DirectoryExists(dataChet) = False Then
                My.Computer.FileSystem.CreateDirectory(dataChet)
            End If
            Dim fic As String
            Dim lafc As System.IO.FileInfo
            Dim hay As Integer = 0
            ' Only top-level files are searched, and a file is listed only when its name starts
            ' with "Pro".
            For Each fic In My.Computer.FileSystem.GetFiles(dataChet, FileIO.SearchOption.SearchTopLevelOnly, "*.csa")
                lafc = New System.IO.FileInfo(fic)
                If Microsoft.VisualBasic.Left(lafc.Name, 3) = "Pro" Then
                    list1.Items.Add(lafc.Name)
                End If
            Next
            lblfilesgetis.Text = list1.Items.Count
            lblfuncion.Text = "Encontrados " & lblfilesgetis.Text & " Archivos de Recolección para procesar..... "
        Catch ex As Exception
        End Try
    End Sub
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        Showhelp1("adminrecolect", "")
    End Sub

    Private Sub list1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles list1.SelectedIndexChanged
        ' The path is built by plain concatenation, so TempRuta must end with a directory
        ' separator.
        If CargarDattaFiles(TempRuta & list1.SelectedItem) = True Then
            lblnfilet.Text = list1.SelectedItem
            TabControl1.SelectTab(1)
        Else
            MsgBox("¡Archivo no encontrado!", MsgBoxStyle.Exclamation, "Error al recuperar archivo")
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds db2 with seven columns and resets the totals to zero before reading. Returns False
    ''' when the file is missing or any line cannot be read or split.
    ''' </summary>
    Private Function CargarDattaFiles(nfilen) As Boolean
        db2.Columns.Clear()
        db2.Columns.Add(0, "Código")
        db2.Columns.Add(1, "Producto")
        db2.Columns.Add(2, "Recolectado")
        db2.Columns.Add(3, "ID Dep.")
        db2.Columns.Add(4, "ID S-Dep.")
        db2.Columns.Add(5, "Ubicación")
        db2.Columns.Add(6, "Extras")

        db2.Columns(0).Width = 100
        db2.Columns(1).Width = 250
        db2.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db2.Rows.Clear()

        Suma_TotalProds()

        Dim myfile As String = nfilen
        If My.Computer.FileSystem.FileExists(myfile) = False Then
            CargarDattaFiles = False
            Exit Function
        Else
            Try
                ' File number 1 is fixed, so only one such file can be open at a time.
                FileOpen(1, myfile, OpenMode.Input)
                Dim linea1() As String = New String(8) {}
                While Not EOF(1)
                    ' Each line must have at least seven fields separated by semicolons, or the
                    ' indexing throws and the load fails.
                    linea1 = Split(LineInput(1), ";")
                    ' Only the first line sets the location label, because after it the label no
                    ' longer reads "Sin Ubicación". A label set by an earlier file stays for later
                    ' files.
                    If lblubicac.Text = "Sin Ubicación" Then
                        DevUbica(Val(linea1(5)))
                    End If
                    ' EllugarGeti is overwritten on every line, so afterwards it holds the
                    ' location of the file's last line.
                    EllugarGeti = Val(linea1(5))
                    db2.Rows.Add(linea1(0), linea1(1), linea1(2), linea1(3), linea1(4), linea1(5), linea1(6))
                End While
                FileClose(1)
                Suma_TotalProds()
                CargarDattaFiles = True
            Catch ex As Exception
                FileClose(1)
                CargarDattaFiles = False
            Finally
                FileClose(1)
            End Try
        End If
    End Function
    ''' <summary>
    ''' Codes 1 to 3 map to the deposits. Every other value, including 0 and the 0 that Val returns
    ''' for non-numeric text, maps to "Existencia Local".
    ''' </summary>
    Private Sub DevUbica(ilo As Short)
        If ilo = 1 Then
            lblubicac.Text = "Deposito 1"
        ElseIf ilo = 2 Then
            lblubicac.Text = "Deposito 2"
        ElseIf ilo = 3 Then
            lblubicac.Text = "Deposito 3"
        Else
            lblubicac.Text = "Existencia Local"
        End If
    End Sub
    Private Sub Suma_TotalProds()
        Dim rwx As Integer
        Dim cantitotals As Double
        For rwx = 0 To db2.Rows.Count - 1
            ' Non-numeric quantity cells are skipped instead of breaking the sum.
            If IsNumeric(db2.Item(2, rwx).Value) Then
                cantitotals += db2.Item(2, rwx).Value
            End If
        Next
        lblitemmax.Text = db2.RowCount
        lbltotalcant.Text = My_Formati(cantitotals, 3, 1)
    End Sub

    Private Sub tlstar_Click(sender As System.Object, e As System.EventArgs) Handles tlstar.Click
        Dim ru As Short = MsgBox("¿Desea vincular los " & lblfilesgetis.Text & " Archivos Recolectados previamente?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Iniciar Conversión/fusión de Archivos")
        If ru = vbNo Then Exit Sub
        TabControl1.SelectTab(0)
        Dim nopermitedx As Integer = 0
        Dim rwx As Integer
        Dim rwd As Integer = 0
        Dim brk As Boolean = False
        lblfuncion.Text = "Preparando Procesos..... "
        li1.Text = "Sin Resultados aun"
        li1.Tag = 0
        li2.Text = "Sin Resultados aun"
        li2.Tag = 0
        li3.Text = "Sin Resultados aun"
        li3.Tag = 0
        li4.Text = "Sin Resultados aun"
        li4.Tag = 0
        dbresult.Rows.Clear()
        For rwx = 0 To list1.Items.Count - 1
            'Cargar los archivos recolectados:
            If CargarDattaFiles(TempRuta & list1.Items.Item(rwx)) = True Then
                lblnfilet.Text = list1.Items.Item(rwx)
                'Depurar por ubicación: primer requisito...
                Dim hayubicadif As Boolean = False
                ' A file is rejected when the location of its last line differs from the current
                ' label. That label was set by the first line that read as "Sin Ubicación".
                If lblubicac.Text = "Deposito 1" And EllugarGeti <> 1 Then
                    hayubicadif = True
                    nopermitedx = nopermitedx + 1
                ElseIf lblubicac.Text = "Deposito 2" And EllugarGeti <> 2 Then
                    hayubicadif = True
                ElseIf lblubicac.Text = "Deposito 3" And EllugarGeti <> 3 Then
                    hayubicadif = True
                ElseIf lblubicac.Text = "Existencia Local" And EllugarGeti <> 0 Then
                    hayubicadif = True
                End If
                ' The full inventory is loaded only once, during the first file. If that load
                ' fails, the loop stops and brk marks the run as failed.
                If rwx = 0 Then
                    'Cargar Todos los datos del inventario al grid interno:
                    If CargarDataMainAll() = False Then
                        MsgBox("¡No se pudo Consultar el inventario general!", MsgBoxStyle.Exclamation, "Error al consultar la fuente de Datos")
                        brk = True
                        Exit For
                    End If
                End If
                If hayubicadif = True Then
                    nopermitedx = nopermitedx + 1
                    MsgBox("¡El archivo " & list1.Items.Item(rwx) & ", No tiene la misma ubicación de " & lblubicac.Text & "!")
                Else
                    'Comparar y recolectar los daTOS:
                    If SupPrepara() = True Then
                        rwd = rwd + 1
                    End If
                End If
            End If
        Next
        Sumar_AllTotalProds()
        ' After a complete loop rwx equals the file count, so for example three files with three
        ' successful SupPrepara calls give rwd 3 and rwx 3. Exit For leaves rwx at the failing
        ' index, which is why brk is checked as well.
        If rwd = rwx AndAlso brk = False Then
            MsgBox("¡Se procesaron todos los archivos de Recolección Satisfactoriamente!", vbInformation, "Proceso Satisfactorio")
            tlaplicar.Enabled = True
            tlcancel.Enabled = True
            tlstar.Enabled = False
            Pb1.Maximum = 100
            Pb1.Value = 100
            lblfuncion.Text = "Se procesaron los archivos y se reconocieron " & lblitcontb.Text & " de " & lblmaxitemsl.Text & " Productos para modificar"
        Else
            MsgBox("¡Error al procesar los archivos de recolección!", MsgBoxStyle.Exclamation, "Error al recuperar")
            lblfuncion.Text = "Error al procesar las revisiones"
        End If
        itishistoric = False
    End Sub

End Class
