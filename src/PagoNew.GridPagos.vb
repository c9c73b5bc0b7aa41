' Sets up the payments grid and refills it from the stored payment rows of one order and document
' type. ConfiguraGridPagos builds 27 columns in a fixed order, and CargarPagosMaked adds each
' row's values by position, so the two must keep the same column order. PrepareAgrupa sets lagrupa
' from a global flag and the combo text. Loading frees the icons held by the old rows before
' clearing them, then adds one row per stored payment with an icon read from disk and, when the
' balance label has text, ends with the balance-in-favour step.
Imports System.Data.SqlClient

Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closes this form. FormClosing takes the IGTF back off the sales form and disposes this
    ''' form only when the close is allowed, so a refused close leaves both as they are.
    ''' </summary>
    Private Sub RegresarAVentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegresarAVentasToolStripMenuItem.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' lagrupa is reset first, so it is True only when AgruParCnctosSi is True and the combo shows
    ''' exactly "Factura Resumida"; any other text or a False flag leaves it False.
    ''' </summary>
    Public Sub PrepareAgrupa()
        Me.lagrupa = False
        If AgruParCnctosSi = True Then
            If Me.CmbAgrupada.Text = "Factura Resumida" Then Me.lagrupa = True
        End If
    End Sub
    ''' <summary>
    ''' Column 0 is an image column, and columns 1 to 26 receive the values of CargarPagosMaked's
    ''' Rows.Add in the same order. The headers of columns 4 and 10 carry the currency taken from
    ''' Mone.
    ''' </summary>
    Function ConfiguraGridPagos() As Boolean

        Dim ColMedioPic As New DataGridViewImageColumn With {
            .Name = "0",
            .HeaderText = ""
        }
        ' Clearing first lets the grid be rebuilt on each call without duplicate columns.
        DbPagos.Columns.Clear()
        DbPagos.Columns.Add(ColMedioPic)
        DbPagos.Columns.Add(1, "Medio")
        DbPagos.Columns.Add(2, "Moneda")
        DbPagos.Columns.Add(3, "Monto ")
        DbPagos.Columns.Add(4, "Monto " & Mone.ToString)
        DbPagos.Columns.Add(5, "Referencia")
        DbPagos.Columns.Add(6, "ID Medio")
        DbPagos.Columns.Add(7, "Id Interno")
        DbPagos.Columns.Add(8, "ID Pedido")
        DbPagos.Columns.Add(9, "Categoría")
        DbPagos.Columns.Add(10, "Tasa de Cambio " & Mone.ToString)
        DbPagos.Columns.Add(11, "Fecha")
        DbPagos.Columns.Add(12, "Hora")
        DbPagos.Columns.Add(13, "ID Banco")
        DbPagos.Columns.Add(14, "DebeHaber")
        DbPagos.Columns.Add(15, "Status")
        DbPagos.Columns.Add(16, "Ambito")
        DbPagos.Columns.Add(17, "Fecha Operación")
        DbPagos.Columns.Add(18, "ID Bank Recip")
        DbPagos.Columns.Add(19, "Telef. from")
        DbPagos.Columns.Add(20, "Detalle")
        DbPagos.Columns.Add(21, "IGTF")
        DbPagos.Columns.Add(22, "Libre")
        DbPagos.Columns.Add(23, "Inborrable")
        DbPagos.Columns.Add(24, "TipoDoc")
        DbPagos.Columns.Add(25, "ID Complemnt")
        DbPagos.Columns.Add(26, "ID MetaValor")
        DbPagos.Columns(0).Width = 65
        DbPagos.Columns(1).Width = 200
        DbPagos.Columns(2).Width = 70
        DbPagos.Columns(3).Width = 130
        DbPagos.Columns(4).Width = 130
        DbPagos.Columns(5).Width = 100
        DbPagos.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbPagos.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Only columns 0 to 5 and 9 stay visible; the hidden ones keep ids, flags and dates for
        ' the code that reads the grid.
        DbPagos.Columns(6).Visible = False
        DbPagos.Columns(7).Visible = False
        DbPagos.Columns(8).Visible = False
        DbPagos.Columns(10).Visible = False
        DbPagos.Columns(11).Visible = False
        DbPagos.Columns(12).Visible = False
        DbPagos.Columns(13).Visible = False
        DbPagos.Columns(14).Visible = False
        DbPagos.Columns(15).Visible = False
        DbPagos.Columns(16).Visible = False
        DbPagos.Columns(17).Visible = False
        DbPagos.Columns(18).Visible = False
        DbPagos.Columns(19).Visible = False
        DbPagos.Columns(20).Visible = False
        DbPagos.Columns(21).Visible = False
        DbPagos.Columns(22).Visible = False
        DbPagos.Columns(23).Visible = False
        DbPagos.Columns(24).Visible = False
        DbPagos.Columns(25).Visible = False
        DbPagos.Columns(26).Visible = False
        DbPagos.Rows.Clear()
    End Function
    ''' <summary>
    ''' Loads the payments whose sidped and stipodoc match the arguments and whose sstatuspayme is
    ''' 0. If the connection cannot be opened it returns without touching the grid.
    ''' </summary>
    Private Sub CargarPagosMaked(idpedido As Integer, stipoDocumento As Byte)

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Sub

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from ispagos WHERE sidped=" & idpedido & " and stipodoc=" & stipoDocumento & " and sstatuspayme=0"
        MyAdapter.SelectCommand = MyCommand


        Try
            MyAdapter.Fill(MyData)
            ' Image.FromFile keeps the file locked until the image is disposed, and Rows.Clear
            ' does not dispose cell values, so each old icon is detached and disposed first.
            For Each oldRow As DataGridViewRow In DbPagos.Rows
                Dim oldImg As Image = TryCast(oldRow.Cells(0).Value, Image)
                oldRow.Cells(0).Value = Nothing
                If oldImg IsNot Nothing Then oldImg.Dispose()
            Next
            DbPagos.Rows.Clear()

            Dim i As Integer
            If MyData.Rows.Count > 0 Then
                For i = 0 To MyData.Rows.Count - 1

                    ' Val turns non-numeric text into 0, but a value above 255 makes CByte throw,
                    ' which the outer Catch reports, leaving only the rows added so far.
                    Dim idrelationPAY As Byte = CByte(Val(MyData.Rows(i).Item("sidvinccpay").ToString))
                    Dim detaMedio As String = MyData.Rows(i).Item("sdeta").ToString
                    Dim strMoneda As String = DevMonedaSTR(CInt(MyData.Rows(i).Item("smoneda").ToString))
                    Dim monextOriginal As Double = MyData.Rows(i).Item("smontoa").ToString
                    Dim montoBSF As Double = MyData.Rows(i).Item("smontob").ToString

                    Dim cambio As Double = CDbl(MyData.Rows(i).Item("stcambio").ToString)
                    Dim idRelationCat As Byte = CByte(Val(MyData.Rows(i).Item("sidrelation").ToString))
                    Dim icomplento As Integer = CInt(Val(MyData.Rows(i).Item("sidcomplent").ToString))

                    Dim refPAY As String = MyData.Rows(i).Item("sref").ToString
                    Dim strTypePay As Byte = MyData.Rows(i).Item("stipopago").ToString


                    Dim fechaPAY As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("sdatepayme").ToString)
                    Dim fecha_system As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("stime_reg").ToString)
                    Dim fechaOPERATION As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("sdatepay").ToString)

                    Dim contador As Byte = CByte(Val(MyData.Rows(i).Item("scontar").ToString))

                    ' A True sdebehaber puts "-" before both shown amounts, so a stored 150 is
                    ' shown as "-" followed by 150 in My_Formati's format; column 14 keeps the
                    ' Boolean itself.
                    Dim DebeHaber As Boolean = MyData.Rows(i).Item("sdebehaber").ToString
                    Dim dbh As String = ""
                    If DebeHaber = True Then dbh = "-"
                    ' Values go to columns 0 to 26 in order: column 3 gets smontob, column 4
                    ' smontoa, column 6 sidvinccpay, column 21 scontar and column 26 sidrelation.
                    ' Column 0 starts empty and gets its icon below.
                    DbPagos.Rows.Add(Nothing, detaMedio, strMoneda, dbh & My_Formati(montoBSF, decTot, 1), dbh & My_Formati(monextOriginal, decTot, 1), refPAY, idrelationPAY, CDbl(Val(MyData.Rows(i).Item("sidpayme").ToString)), Val(MyData.Rows(i).Item("sidped").ToString), DevCategoriaMedioPagoSTR(strTypePay), My_Formati(cambio, decTot, 1), fechaPAY, fecha_system, Val(MyData.Rows(i).Item("sidbank").ToString), DebeHaber, CBool(MyData.Rows(i).Item("sstatuspayme").ToString), CBool(MyData.Rows(i).Item("sambito").ToString), fechaOPERATION, Val(MyData.Rows(i).Item("sidbankget").ToString), MyData.Rows(i).Item("sphone").ToString, MyData.Rows(i).Item("sdetb").ToString, contador, Val(MyData.Rows(i).Item("sfree").ToString), CBool(MyData.Rows(i).Item("sinborrable").ToString), Val(MyData.Rows(i).Item("stipodoc").ToString), icomplento, idRelationCat)
                    ' The tall row makes room for the icon in column 0.
                    DbPagos.Rows(DbPagos.RowCount - 1).Height() = 60

                    ' The icon is chosen by sidvinccpay, so id 3 looks for "ppayp3.png" in the
                    ' company's Servicios folder and falls back to the local default when that
                    ' file is missing.
                    Dim strfile As String = RutaMain.ToString & EmpFolder & "Servicios\ppayp" & idrelationPAY & ".png"
                    Dim strfiledef As String = RutaLocal.ToString & "Others\xidefault.png"

                    ' If even the chosen file cannot be loaded, the row keeps an empty icon cell
                    ' instead of stopping the whole load.
                    Try
                        If My.Computer.FileSystem.FileExists(strfile) = False Then
                            strfile = strfiledef
                        End If
                        DbPagos.Rows(DbPagos.RowCount - 1).Cells(0).Value = Image.FromFile(strfile)
                    Catch ex As Exception
                        DbPagos.Rows(DbPagos.RowCount - 1).Cells(0).Value = Nothing
                    End Try
                Next
            End If

            CN_Close(CoN)

            ' The balance-in-favour step runs only when its label has text, after all payment rows
            ' are in the grid.
            If LblLineaSaldoaFavor.Text = "" Then Exit Sub
            CargarLineadeSaldoaFavor_PagoFalso()
        Catch ex As Exception

            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub
End Class
