' Lists the payments recorded for one order in the DbPagos grid, one row per record with a
' payment-method icon. On load the form builds the grid columns, fills them from the ispagos table
' for the order number and document type shown in its labels, sums them, and then picks the
' currency type from the sales menu. Rows are added by column position, so the column layout and
' the values passed to Rows.Add must stay in the same order. Icons are freed through LiberaIconos
' before any clearing of rows or columns.
Partial Public Class PagoCtrlNew
    Inherits System.Windows.Forms.Form

    Private Sub RegresarAVentasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegresarAVentasToolStripMenuItem.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds 27 columns by position. Each Columns.Add(n, header) call uses the string form of n as
    ''' the column name, so the columns are named "0" to "26". Column 0 is an image column that
    ''' holds the payment icon.
    ''' </summary>
    Function ConfiguraGridPagos() As Boolean
        Dim ImgID As New DataGridViewImageColumn
        ImgID.Name = "0"
        ImgID.HeaderText = ""
        ' Runs while the old columns still exist, because clearing the columns also drops the rows
        ' whose icon bitmaps need disposing.
        LiberaIconos()
        Me.DbPagos.Columns.Clear()
        Me.DbPagos.Columns.Add(ImgID)
        Me.DbPagos.Columns.Add(1, "Medio")
        Me.DbPagos.Columns.Add(2, "Moneda")
        Me.DbPagos.Columns.Add(3, "Monto ")
        Me.DbPagos.Columns.Add(4, "Monto " & Mone.ToString)
        Me.DbPagos.Columns.Add(5, "Referencia")
        Me.DbPagos.Columns.Add(6, "ID Medio")
        Me.DbPagos.Columns.Add(7, "Id Interno")
        Me.DbPagos.Columns.Add(8, "ID Pedido")
        Me.DbPagos.Columns.Add(9, "Categoría")
        Me.DbPagos.Columns.Add(10, "Tasa de Cambio " & Mone.ToString)
        Me.DbPagos.Columns.Add(11, "Fecha")
        Me.DbPagos.Columns.Add(12, "Hora")
        Me.DbPagos.Columns.Add(13, "ID Banco")
        Me.DbPagos.Columns.Add(14, "DebeHaber")
        Me.DbPagos.Columns.Add(15, "Status")
        Me.DbPagos.Columns.Add(16, "Ambito")
        Me.DbPagos.Columns.Add(17, "Fecha Operación")
        Me.DbPagos.Columns.Add(18, "ID Bank Recip")
        Me.DbPagos.Columns.Add(19, "Telef. from")
        Me.DbPagos.Columns.Add(20, "Detalle")
        Me.DbPagos.Columns.Add(21, "IGTF")
        Me.DbPagos.Columns.Add(22, "Libre")
        Me.DbPagos.Columns.Add(23, "Inborrable")
        Me.DbPagos.Columns.Add(24, "TipoDoc")
        Me.DbPagos.Columns.Add(25, "ID Complemnt")
        Me.DbPagos.Columns.Add(26, "ID MetaValor")
        ' Only columns 0 to 5 get a set width. Column 9 stays visible at the default width.
        Me.DbPagos.Columns(0).Width = 65
        Me.DbPagos.Columns(1).Width = 200
        Me.DbPagos.Columns(2).Width = 70
        Me.DbPagos.Columns(3).Width = 130
        Me.DbPagos.Columns(4).Width = 130
        Me.DbPagos.Columns(5).Width = 100
        Me.DbPagos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.DbPagos.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Columns 6 to 8 and 10 to 26 are hidden. Each row still carries these fields without
        ' showing them.
        Me.DbPagos.Columns(6).Visible = False
        Me.DbPagos.Columns(7).Visible = False
        Me.DbPagos.Columns(8).Visible = False
        Me.DbPagos.Columns(10).Visible = False 'tasa
        Me.DbPagos.Columns(11).Visible = False
        Me.DbPagos.Columns(12).Visible = False
        Me.DbPagos.Columns(13).Visible = False
        Me.DbPagos.Columns(14).Visible = False
        Me.DbPagos.Columns(15).Visible = False
        Me.DbPagos.Columns(16).Visible = False
        Me.DbPagos.Columns(17).Visible = False
        Me.DbPagos.Columns(18).Visible = False
        Me.DbPagos.Columns(19).Visible = False
        Me.DbPagos.Columns(20).Visible = False
        Me.DbPagos.Columns(21).Visible = False
        Me.DbPagos.Columns(22).Visible = False
        Me.DbPagos.Columns(23).Visible = False
        Me.DbPagos.Columns(24).Visible = False
        Me.DbPagos.Columns(25).Visible = False
        Me.DbPagos.Columns(26).Visible = False
        Me.DbPagos.Rows.Clear()
    End Function
    ''' <summary>
    ''' If the connection cannot be opened, the method returns before clearing, so the grid keeps
    ''' whatever rows it already had.
    ''' </summary>
    Private Sub CargarPagos(ByVal idpedido As Integer, ByVal stipoDocumento As Byte)
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Sub
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Selects only records with sstatuspayme=0 that match the given order and document type.
        ' Both numbers are placed straight into the SQL text.
        MyCommand.CommandText = "select * from ispagos WHERE sidped=" & idpedido & " and sstatuspayme=0 and stipodoc=" & stipoDocumento
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' Icons must be disposed before Rows.Clear discards the cells that reference them.
            LiberaIconos()
            Me.DbPagos.Rows.Clear()
            If MyData.Rows.Count > 0 Then
                For I As Integer = 0 To MyData.Rows.Count - 1

                    ' Val gives 0 for empty text. A value above 255 cannot fit in a Byte, so it
                    ' throws and falls to the outer Catch.
                    Dim IdMetaValor As Byte = Val(MyData.Rows(I).Item("sidvinccpay").ToString)
                    Dim Detalle As String = MyData.Rows(I).Item("sdeta").ToString
                    Dim Moneda As String = DevMonedaSTR(MyData.Rows(I).Item("smoneda").ToString)
                    ' These three direct String-to-Double conversions throw on empty text. The
                    ' outer Catch then stops the loop, and the rows added so far remain in the
                    ' grid.
                    Dim MontoA As Double = MyData.Rows(I).Item("smontoa").ToString
                    Dim MontoB As Double = MyData.Rows(I).Item("smontob").ToString
                    Dim TCambio As Double = MyData.Rows(I).Item("stcambio").ToString
                    Dim IdRela As Byte = Val(MyData.Rows(I).Item("sidrelation").ToString)
                    Dim IdComplemnt As Integer = Val(MyData.Rows(I).Item("sidcomplent").ToString)
                    Dim sref As String = MyData.Rows(I).Item("sref").ToString
                    Dim stipop As Byte = MyData.Rows(I).Item("stipopago").ToString
                    Dim Fecha As String = FechaFormatedCustomFromYMD(MyData.Rows(I).Item("sdatepayme").ToString)
                    Dim FechaHora As String = FechaFormatedCustomFromYMD(MyData.Rows(I).Item("stime_reg").ToString)
                    Dim FechaConfirm As String = FechaFormatedCustomFromYMD(MyData.Rows(I).Item("sdatepay").ToString)
                    Dim Sucessivo As Byte = Val(MyData.Rows(I).Item("scontar").ToString)
                    Dim DebeHaber As Boolean = MyData.Rows(I).Item("sdebehaber").ToString
                    Dim DevCategoria As String = ""
                    ' Values are passed in column order. The "Monto " column gets smontob, the
                    ' currency-named amount column gets smontoa, ID Medio gets sidvinccpay, IGTF
                    ' gets scontar, and the last column gets sidrelation. DevCategoria is empty,
                    ' so the amount cells hold only the formatted number.
                    Me.DbPagos.Rows.Add(Nothing, Detalle, Moneda,
                                DevCategoria & My_Formati(MontoB, decTot, 1),
                                DevCategoria & My_Formati(MontoA, decTot, 1),
                                 sref,
                                 IdMetaValor,
                                 Val(MyData.Rows(I).Item("sidpayme").ToString),
                                 Val(MyData.Rows(I).Item("sidped").ToString),
                                 Esther.DevCategoriaMedioPagoSTR(stipop),
                                 My_Formati(TCambio, decTot, 1),
                                 Fecha,
                                 FechaHora,
                                 Val(MyData.Rows(I).Item("sidbank").ToString),
                                 DebeHaber,
                                 CBool(MyData.Rows(I).Item("sstatuspayme").ToString),
                                 CBool(MyData.Rows(I).Item("sambito").ToString),
                                 FechaConfirm,
                                 Val(MyData.Rows(I).Item("sidbankget").ToString),
                                 MyData.Rows(I).Item("sphone").ToString,
                                 MyData.Rows(I).Item("sdetb").ToString,
                                                            Sucessivo,
                                 Val(MyData.Rows(I).Item("sfree").ToString),
                                 CBool(MyData.Rows(I).Item("sinborrable").ToString),
                                 Val(MyData.Rows(I).Item("stipodoc").ToString), IdComplemnt, IdRela)
                    ' A row height of 60 leaves room for the icon in column 0.
                    Me.DbPagos.Rows(Me.DbPagos.RowCount - 1).Height = 60
                    ' The icon file name comes from the metavalue. For example, IdMetaValor 3
                    ' gives Servicios\ppayp3.png under the company folder.
                    Dim Ico As String = RutaMain.ToString & EmpFolder & "Servicios\ppayp" & IdMetaValor & ".png"
                    Dim xIco As String = RutaLocal.ToString & "Others\xidefault.png"
                    Try
                        ' Falls back to the default icon when no icon exists for this metavalue.
                        ' If the default file is also missing, FromFile throws and the inner Catch
                        ' handles it.
                        If Not My.Computer.FileSystem.FileExists(Ico) Then Ico = xIco
                        ' The loaded image is copied, so the file is released right after loading.
                        Using Src As Image = Image.FromFile(Ico)
                            Me.DbPagos.Rows(Me.DbPagos.RowCount - 1).Cells(0).Value = New Bitmap(Src)
                        End Using
                    Catch ex As Exception
                        ' An icon failure leaves only this row's image empty, and loading
                        ' continues with the next record.
                        Me.DbPagos.Rows(Me.DbPagos.RowCount - 1).Cells(0).Value = Nothing
                    End Try
                Next
            End If
            ' The connection is closed on both the success path and the failure path.
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
            ' Reached on any failed conversion or query. Rows added before the failure are kept.
            MsgBox("No se pudieron cargar todos los pagos: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    ''' <summary>
    ''' Disposes every bitmap held in column 0 so that image memory is released before the rows are
    ''' cleared.
    ''' </summary>
    Private Sub LiberaIconos()
        ' Returns at once when the grid has no columns yet, as on the first call from
        ' ConfiguraGridPagos, so Cells(0) is never read from a grid without columns.
        If Me.DbPagos.Columns.Count = 0 Then Exit Sub
        For Each Fila As DataGridViewRow In Me.DbPagos.Rows
            Dim Img As Image = TryCast(Fila.Cells(0).Value, Image)
            If Img IsNot Nothing Then
                ' The cell is cleared before the dispose so the grid never holds a disposed image.
                Fila.Cells(0).Value = Nothing
                Img.Dispose()
            End If
        Next
    End Sub
    ''' <summary>
    ''' The order of calls matters: the columns must exist before CargarPagos adds rows, and
    ''' SumaPagos runs after the rows are loaded.
    ''' </summary>
    Private Sub PagoCtrlNew_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Me.Tbltop.BackColor = MyColorD3xD
        Me.LblTipo.BackColor = MyColorD3xD
        Me.lblpgo.BackColor = MyColorD3xD
        Me.lblpgo.Text = ""
        LocalTasaCambio = Me.LblTasaCambio.Text
        ConfiguraGridPagos()
        ' Val turns an empty or non-numeric order label into 0.
        CargarPagos(Val(Me.LblPedidoE.Text), DevTipoDocumentoSoloPagosByte(Me.LblTipoDoc.Text))
        SumaPagos()
        ' If both menu items are checked, the second check wins and LaTipoMone becomes 2. If
        ' neither is checked, LaTipoMone keeps its previous value.
        If ventas.EnMonedaAToolStripMenuItem.Checked Then
            LaTipoMone = 1
        End If
        If ventas.EnMonedaBToolStripMenuItem.Checked Then
            LaTipoMone = 2
        End If
        Me.lblmonedaNTE.Text = DevMonedaSTR(LaTipoMone)
        ' The entry date and the due date both start as the date shown in Main.LblFecaja.
        Me.lblfechae.Text = Main.LblFecaja.Text
        Me.lblfechavence.Text = Main.LblFecaja.Text
    End Sub
End Class
