' Shows a receivables or payables listing in the grid Db1 and keeps each listing's column layout
' between sessions. PreparaEntornodeCuentas must run before the form loads: it stores the account
' type in the window title and stores the party filter and period in shared variables. Cuenta_Load
' reads that title to build and fill the grid, then sets ToolStrip2.Tag to a prefix. Local_inicia
' and Local_Cierra use that prefix to pick a layout file, so widths are restored after the columns
' exist and saved again on close. Prepararlas is the fallback layout.
Partial Public Class Cuenta
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves the layout before Dispose, using the prefix that Cuenta_Load placed in ToolStrip2.Tag.
    ''' </summary>
    Private Sub Cuenta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Local_Cierra(ToolStrip2.Tag)
        Me.Dispose()
    End Sub


    Private Sub Cuenta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LblOpcione.BackColor = MyColorDordaBex

        ' The label text is converted to a Date, so it must hold a parseable date.
        Me.Date1.Value = Main.LblFecaja.Text
        Me.Date2.Value = Main.LblFecaja.Text
        Me.tlvencidos.Visible = False
        Me.tlsinvencer.Visible = False
        Me.tlfvence.Visible = False

        Me.tlcliente.Visible = False
        Me.tlvendedor.Visible = False
        Me.tlgrupo.Visible = False
        Me.tlporproveedor.Visible = False
        ' An empty prefix stays in place unless a title branch below sets one, and the layout file
        ' name is built from it.
        Me.ToolStrip2.Tag = ""

        InicioReporte()
        InicioKitMonedas()

        CmbMoving.Text = "HOY"
        ' The Select below replaces this text for any value above zero, so 2 ends as "AÑO ACTUAL",
        ' not "RANGO".
        If nPeriodoSEarch = 1 Then
            CmbMoving.Text = "AÑO ACTUAL"
        ElseIf nPeriodoSEarch = 2 Then
            CmbMoving.Text = "RANGO"
        End If


        If nPeriodoSEarch > 0 Then

            Select Case nPeriodoSEarch
                Case 0
                    CmbMoving.Text = "HOY"
                Case 1
                    CmbMoving.Text = "MES ACTUAL"
                Case 2
                    CmbMoving.Text = "AÑO ACTUAL"
                Case 3
                    CmbMoving.Text = "MES ANTERIOR"
                Case 99
                    CmbMoving.Text = "COMPLETO"
            End Select
        End If

        ' The title comes from PreparaEntornodeCuentas. The type 3 title matches none of these
        ' branches, so no data is loaded and the prefix stays empty.
        If Me.Text = "Cuentas por cobrar a clientes" Then
            LblOpcione.Text = "Listado de Cuentas por Cobrar - CLIENTES"
            Me.tlvencidos.Visible = True
            Me.tlsinvencer.Visible = True
            Me.tlfvence.Visible = True
            Me.tlcliente.Visible = True
            Me.tlvendedor.Visible = True
            Me.tlgrupo.Visible = True
            CuentasxCobrar_Clientes(Date1.Value, Date2.Value, Lblmoneda.Text)
            Me.ToolStrip2.Tag = "cpcc"

        ElseIf Me.Text = "Cuentas por pagar a clientes" Then
            LblOpcione.Text = "Listado de Cuentas por Pagar - CLIENTES"

            CuentasxPagar_Clientes(Lblmoneda.Text)
            Me.CmbMoving.Enabled = False
            Me.Date1.Enabled = False
            Me.ToolStrip2.Tag = "cppc"
            Me.ImprimirListadoCategorizadoToolStripMenuItem.Visible = False

        ElseIf Me.Text = "Cuentas por pagar a proveedores" Then
            LblOpcione.Text = "Listado de Cuentas por Pagar - PROVEEDORES"
            Me.tlporproveedor.Visible = True
            Me.tlvencidos.Visible = True
            Me.tlsinvencer.Visible = True
            Me.tlfvence.Visible = True
            CuentasxPagar_Proveedores(Date1.Value, Date2.Value, Lblmoneda.Text)
            ' This uses the same "cppc" prefix as the client payables listing, so both listings
            ' read and write one layout file.
            Me.ToolStrip2.Tag = "cppc"
            Me.ImprimirListadoCategorizadoToolStripMenuItem.Visible = False

        End If


        ' The restore runs after the columns are built because it addresses columns by position.
        Local_inicia(ToolStrip2.Tag)
        Me.LblOpcione.Tag = LblOpcione.Text
        Me.Location = New Point(4, 6)

    End Sub


    ''' <summary>
    ''' The arguments go into shared variables that Cuenta_Load and the query methods read. The type
    ''' number 0 to 3 sets the title that Cuenta_Load later matches.
    ''' </summary>
    Friend Function PreparaEntornodeCuentas(ntipoCuentas As Byte, nidProveedorCustomerLocal As Integer, nnombreprovee As String, ndondeRespondo As Byte, nperiodo As Byte) As Boolean
        nidProveeOrCustomer = nidProveedorCustomerLocal
        nRespuestas = ndondeRespondo
        nPeriodoSEarch = nperiodo

        If ntipoCuentas = 0 Then

            Me.Text = "Cuentas por cobrar a clientes"
            If nidProveeOrCustomer > 0 Then
                lblcriterio.Text = "Por Cliente"
            End If

        ElseIf ntipoCuentas = 1 Then
            Me.Text = "Cuentas por pagar a clientes"
            If nidProveeOrCustomer > 0 Then
                lblcriterio.Text = "Por Cliente"
            End If

        ElseIf ntipoCuentas = 2 Then
            Me.Text = "Cuentas por pagar a proveedores"

            If nidProveeOrCustomer > 0 Then
                lblcriterio.Text = "Por proveedor"
            End If

        ElseIf ntipoCuentas = 3 Then
            Me.Text = "Cuentas por cobrar a proveedores"
            If nidProveeOrCustomer > 0 Then
                lblcriterio.Text = "Por proveedor"
            End If

        End If

        ' When a single party is given, its id and name are fixed as the criterion, and the
        ' options toolbar is locked so the filter can't be changed.
        If nidProveeOrCustomer > 0 Then
            Me.LblCriterioFinal.Tag = nidProveeOrCustomer
            Me.LblCriterioFinal.Text = nnombreprovee
            Me.TlOpciones.Enabled = False
        End If
    End Function

    Private Sub Local_Cierra(ByVal nprefijo As String)
        Try
            ' Each line of the file is ".*" followed by one column's width, in column order.
            FileOpen(1, RutaLocal.ToString & nprefijo & "1LI.DAT", OpenMode.Output)
            Dim NNombreFile As String = RutaLocal.ToString & nprefijo & "1LI.DAT"
            Dim I As Integer
            Dim NN As Integer

            For I = 0 To Db1.Columns.Count - 1
                NN = Val(Db1.Columns(I).Width)
                ' A hidden column is stored as width 0, which Local_inicia reads back as hidden.
                If Db1.Columns(I).Visible = False Then NN = 0

                PrintLine(1, ".*" & NN)
            Next

            FileClose(1)
        Catch ex As Exception
            ' The file number 1 is released on error, since the next open also uses number 1.
            FileClose(1)
        End Try

    End Sub

    Public Sub Local_inicia(ByVal nprefijo As String)
        Dim NNombreFile As String = RutaLocal.ToString & nprefijo & "1LI.DAT"
        If My.Computer.FileSystem.FileExists(NNombreFile) = False Then Exit Sub
        Dim NcantColumnas As Integer
        Dim __valor() As String
        Dim NcualDato As Integer

        Dim N As String
        Dim NColum As Integer
        Dim NColumWidth As Integer

        Try
            NcantColumnas = Db1.Columns.Count
            ' ReDim gives Count+1 slots. A file with more lines than that raises an index error,
            ' and the Catch resets the layout.
            ReDim __valor(NcantColumnas)

            FileOpen(1, NNombreFile, OpenMode.Input)
            While EOF(1) = False
                N = LineInput(1)

                ' A line may be ".*width", "#|x" or a bare number. Each kind takes the next column
                ' slot.
                If Strings.Left(N, 2) = ".*" Then
                    __valor(NcualDato) = Val(Mid(N, 3))
                ElseIf Strings.Left(N, 2) = "#|" Then
                    ' The digit is parsed but not kept, yet the line still advances NcualDato,
                    ' leaving its slot unset.
                    Dim nValor As Integer = Val(Mid(N, 3, 1))
                Else
                    __valor(NcualDato) = Val(N)
                End If

                NcualDato = NcualDato + 1
            End While

            NColum = 0
            NColumWidth = 0

            For NColum = 0 To Db1.Columns.Count - 1
                ' A width of zero hides the column. Any other value shows the column at that
                ' width.
                If Val(__valor(NColum)) = 0 Then
                    Db1.Columns(NColum).Visible = False
                    NColumWidth = NColumWidth + 1
                Else
                    Db1.Columns(NColum).Visible = True
                    Db1.Columns(NColum).Width = Val(__valor(NColum))
                End If
            Next

            FileClose(1)
            ' After the loop NColum equals Columns.Count, so equality means every column was
            ' hidden. For example, 7 zero widths give 7 = 7, and the defaults are restored.
            If NColumWidth = NColum Then Prepararlas()
        Catch ex As Exception
            Prepararlas()
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' The default layout shows every column at width 100. Errors are ignored.
    ''' </summary>
    Public Sub Prepararlas()
        Try
            Dim NColum As Integer
            For NColum = 0 To Db1.Columns.Count - 1

                Db1.Columns(NColum).Width = 100
                Db1.Columns(NColum).Visible = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CuentasxPagar_Clientes(ByVal Nmoneda As String)
        Me.Db1.Columns.Clear()

        ' Add(name, header): the number becomes the column name and the text becomes the header.
        Me.Db1.Columns.Add(0, "ID Cliente")
        Me.Db1.Columns.Add(1, "Cliente")
        ' Column 2 holds crif but is headed with IDpais.
        Me.Db1.Columns.Add(2, IDpais.ToString)
        Me.Db1.Columns.Add(3, "Saldo a Favor (" & Mone.ToString & ") " & Nmoneda)
        Me.Db1.Columns.Add(4, "Saldo a Favor (" & Monex1.ToString & ") " & Nmoneda)
        Me.Db1.Columns.Add(5, "Saldo a Favor (" & Monex2.ToString & ") " & Nmoneda)
        Me.Db1.Columns.Add(6, "Tasa de Cambio " & Mone.ToString)

        Me.Db1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Db1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Db1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Db1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' The totals are computed once on the empty grid and again after the rows are added.
        SumarClientesCtasporPagar()

        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Sub

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim AQLocalEx As String = ""
        ' The id is concatenated into the SQL as an integer.
        If nidProveeOrCustomer > 0 Then
            AQLocalEx = AQLocalEx & " AND cid=" & nidProveeOrCustomer
        End If

        Try
            ' Only clients with a positive credit in at least one of the three balances are
            ' returned.
            Dim TConsult As String = "select cid,crif,cnombre,ciafavor,ciafavor1,ciafavor2 from clientes where (ciafavor>0 or ciafavor1>0 or ciafavor2>0)" & AQLocalEx

            MyCommand.CommandText = TConsult
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Me.Db1.Rows.Clear()

            Dim AC As New System.Text.StringBuilder

            If MyData.Rows.Count > 0 Then
                Dim NN As Integer
                For NN = 0 To MyData.Rows.Count - 1

                    ' The rate depends only on Nmoneda, so every row gets the same value.
                    Dim dCambio As Double = DevMonedaValorcambioInternaDBL(Nmoneda)
                    Dim __ciafavor As Double = MyData.Rows(NN).Item("ciafavor").ToString
                    ' The second and third balances are scaled by the rate, and the first is not.
                    ' With a rate of 40, ciafavor1 = 10 becomes 400.
                    Dim __ciafavor1 As Double = MyData.Rows(NN).Item("ciafavor1").ToString * dCambio
                    Dim __ciafavor2 As Double = MyData.Rows(NN).Item("ciafavor2").ToString * dCambio

                    ' For any other currency, all three values are divided by the rate. With the
                    ' same rate, ciafavor 400 becomes 10 and ciafavor1 returns to 10.
                    If Nmoneda <> Mone.ToString Then
                        __ciafavor = My_Formati((__ciafavor / dCambio), decTot, 0)
                        __ciafavor1 = My_Formati((__ciafavor1 / dCambio), decTot, 0)
                        __ciafavor2 = My_Formati((__ciafavor2 / dCambio), decTot, 0)
                    End If

                    ' The cells are added in the order id, name, crif, three balances and rate,
                    ' matching the columns built above.
                    Me.Db1.Rows.Add(MyData.Rows(NN).Item("cid").ToString,
                                    MyData.Rows(NN).Item("cnombre").ToString,
                                    MyData.Rows(NN).Item("crif").ToString,
                                    My_Formati(__ciafavor, decTot, 1),
                                    My_Formati(__ciafavor1, decTot, 1),
                                    My_Formati(__ciafavor2, decTot, 1),
                                    My_Formati(dCambio, decTot, 1))
                Next
            End If
            ' The connection is closed on both the success and the error paths.
            CN_Close(CoN)
            SumarClientesCtasporPagar()
        Catch ex As Exception
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

End Class
