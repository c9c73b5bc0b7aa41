' Builds a payment-method breakdown of the sales listed in Db1, either into the Lreports grid or
' into a delimited text file, and handles a few menu actions of the form. For each document row,
' IncluirPagosFromIspagos reads the ispagos table by order number and document type. It returns
' the payments as one string: records end in ":x:" and their fields are separated by "|". The
' report and the export both split that string back into one line per payment. The query reuses
' the form-level CoN, MyCommand, MyAdapter and MyData objects, opening the connection on each call
' and closing it before returning.
Imports System.data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Math
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form


  ''' <summary>
  ''' Rebuilds Lreports' columns from scratch, so it can be called repeatedly. Db1 columns used: 0
  ''' date, 1 type, 2 order number, 3 document, 5 and 6 client details, 7 payment method, 8 amount.
  ''' Returns False if anything throws, which can leave the grid partly filled.
  ''' </summary>
  Friend Function Otr_ReporteMediosPagos() As Boolean
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.lblmor.Text = ""
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Tipo")
            Lreports.dbh.Columns.Add(2, "Documento")
            Lreports.dbh.Columns.Add(3, "Medio de Pago")
            Lreports.dbh.Columns.Add(4, "Monto - Medio ")
            Lreports.dbh.Columns.Add(5, "Cliente - Detalles de Pago")
            Lreports.dbh.Columns.Add(6, "Nro. Pedido")
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(0).Width = 80
            Lreports.dbh.Columns(1).Width = 50
            Lreports.dbh.Columns(2).Width = 50
            Lreports.dbh.Columns(3).Width = 100
            Lreports.dbh.Columns(5).Width = 250
            ' EF_fechas on the cash-date label decides month-first or day-first display of the
            ' date column.
            If EF_fechas(Main.LblFecaja.Text) = True Then
                Lreports.dbh.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
            Else
                Lreports.dbh.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
            End If
      Dim f As Integer
      Dim cantidamed As Integer
      Dim pagadas As Integer
      Dim monto As Double

    Try
      For f = 0 To Db1.Rows.Count - 1 Step 1
                ' The document row leaves column 4 empty; amounts appear only on the payment
                ' sub-rows added below it.
                Lreports.dbh.Rows.Add(Db1(0, f).Value, Db1(1, f).Value, Db1(3, f).Value, Db1(7, f).Value, "", Db1(5, f).Value & " " & Db1(6, f).Value, Db1(2, f).Value)
                ' pagadas counts rows with a document number, whether or not any payments are
                ' found for them, and is shown as "Documentos".
                If Db1(3, f).Value <> "" Then pagadas = pagadas + 1
                ColorearUnaLinea(Lreports.dbh, Lreports.dbh.RowCount - 1, Color.LightBlue)
                ' Val turns a non-numeric order number into 0, so such rows simply find no
                ' payments.
                Dim Produc = IncluirPagosFromIspagos(Val(Db1(2, f).Value), Val(DevTipoDocumentoSoloPagosByte(Db1(1, f).Value)))
                If Produc.ToString <> "" Then
                    ' Every record ends in ":x:", so Split leaves an empty last element;
                    ' "A|..:x:B|..:x:" gives three elements, UBound 2, and the loop below reads
                    ' only indexes 0 and 1.
                    Dim VectorArt = Split(Produc, ":x:")
                    Dim uBdart = UBound(VectorArt)
                    Dim i As Integer = 0
                    For i = 0 To uBdart - 1
                        ' Fields are 0 medium, 1 currency, 2 first amount, 3 second amount, 4
                        ' exchange rate, 5 reference, 6 payment type, 7 date, 8 debit/credit flag.
                        Dim cadc = Split(VectorArt(i) & "|", "|")
                        If cadc(0) <> "" Then

                            Dim monxmed As Double = 0
                            Dim montoPagoMedio As Double = 0
                            Dim tPagoDolares As Double = 0
                            ' Text that does not parse as a number leaves the amount at 0 instead
                            ' of throwing.
                            If IsNumeric(cadc(2)) Then monxmed = CDbl(cadc(2))
                            If IsNumeric(cadc(3)) Then montoPagoMedio = CDbl(cadc(3))
                            If IsNumeric(cadc(4)) Then tPagoDolares = CDbl(cadc(4))
                            'calcular
                            Lreports.dbh.Rows.Add("", "", "", cadc(0), My_Formati(monxmed, decTot, 1), cadc(1) & " " & My_Formati(montoPagoMedio, decTot, 1) & " T. Cambio: " & My_Formati(tPagoDolares, decTot, 1) & " Ref: " & cadc(5) & " " & cadc(7))

                            ' The total adds the first amount of each payment, and entries flagged
                            ' debit/credit arrive with a minus sign, so they reduce it.
                            monto = monto + monxmed
                            cantidamed = cantidamed + 1
                        End If

                    Next


                Else
                    ' No payment records: any method other than CONTADO is shown as a single
                    ' CREDITO line for the full document amount, which also counts in the total.
                    If Db1(7, f).Value <> "CONTADO" Then

                        ' Implicit conversion of column 8; a non-numeric value throws and makes
                        ' the whole report return False.
                        Dim montoc As Double = Db1(8, f).Value
                        Lreports.dbh.Rows.Add("", "", "", "CREDITO", My_Formati(montoc, decTot, 1), Mone.ToString)
                        monto = monto + montoc
                    Else
                        Lreports.dbh.Rows.Add("", "", "", "Información No disponible ... ")
                    End If



                End If

            Next
            ' The footer shows three counters: documents, payment lines, and the summed amount in
            ' the currency named by Lblmoneda.
            Lreports.BorrarAqui()
            Lreports.lbl1.Text = "Documentos"
            Lreports.lbl3.Text = "Pagos/Medios"
            Lreports.lbl5.Text = "Total " & Lblmoneda.Text & ""

            Lreports.lblp1.Text = pagadas
            Lreports.lblp3.Text = cantidamed
            Lreports.lblp5.Text = My_Formati(monto, decTot, 1)

            Return True
        Catch ex As Exception
      Return False
        End Try

    End Function


    ''' <summary>
    ''' Returns every payment of one order and document type as
    ''' "medium|currency|amountA|amountB|rate|ref|type|date|flag:x:" records. It returns an empty
    ''' string when the connection fails, no rows exist, or any field fails to convert.
    ''' </summary>
    Private Function IncluirPagosFromIspagos(ByVal idpedido As Integer, ByVal idtipodoc As Integer) As String

    ' A failed connection yields no payments rather than an error, so callers fall back to the
    ' CREDITO or "no disponible" lines.
    If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return ""
      'limpiar todas las variables de proceso
      MyData = New DataTable
    MyCommand.Connection = CoN
    'cuerpo del método

    MyData = New DataTable
    MyCommand.Connection = CoN

    MyCommand.CommandText = "select * from ispagos WHERE sidped=" & idpedido & " and stipodoc=" & idtipodoc

        MyAdapter.SelectCommand = MyCommand
        Try
      MyAdapter.Fill(MyData)
      'MyData tiene los datos 
      Dim Ipagos As String = ""
      If MyData.Rows.Count > 0 Then
                Dim f As Integer
                For f = 0 To MyData.Rows.Count - 1

                    'idpago, sidped, sdeta, sdfpago, smoneda, smontoa, smontob, stcambio, sref, susulat, sdfula, stipopago, sdatepay, sanulado, stipodoc, sdebehaber
                    Dim smedio As String = MyData.Rows(f).Item("sdeta").ToString
                    ' The numeric currency code is turned into its display text by DevMonedaSTR.
                    Dim smoneda As String = DevMonedaSTR(CInt(MyData.Rows(f).Item("smoneda").ToString))
                    Dim smon1 As Double = CDbl(MyData.Rows(f).Item("smontoa").ToString)
                    Dim smon2 As Double = CDbl(MyData.Rows(f).Item("smontob").ToString)
                    Dim tcambio As Double = CDbl(MyData.Rows(f).Item("stcambio").ToString)
                    Dim sreferencia As String = MyData.Rows(f).Item("sref").ToString
                    ' Implicit conversions to Byte and Boolean; a value that does not convert
                    ' throws, and the catch then discards all records gathered for this order.
                    Dim stipopago As Byte = MyData.Rows(f).Item("stipopago").ToString
                    Dim sdatepay As String = FechaFormatedCustomFromYMD(MyData.Rows(f).Item("sdatepay").ToString)
                    Dim sdebehaber As Boolean = MyData.Rows(f).Item("sdebehaber").ToString

                    Dim Si As String = ""
                    ' The debit/credit flag puts a minus sign on both amounts but not on the
                    ' exchange rate.
                    If sdebehaber Then Si = "-"
                    Ipagos = Ipagos & smedio & "|" & smoneda & "|" & Si & My_Formati(smon1, decTot, 1) & "|" & Si & My_Formati(smon2, decTot, 1) & "|" & My_Formati(tcambio, decTot, 1) & "|" & sreferencia & "|" & stipopago & "|" & sdatepay & "|" & sdebehaber & ":x:"

      Next

    End If
    ' The connection is closed on both the success and the error path, so each call leaves CoN
    ' closed.
    CN_Close(CoN)
    Return Ipagos
    Catch ex As Exception
    CN_Close(CoN)
    Return ""
   End Try
  End Function

  ''' <summary>
  ''' Exports the current listing with ";" as separator, no header block and no final line.
  ''' VerificarConten runs first, and an empty Db1 ends the action. Exceptions are swallowed without
  ''' a message.
  ''' </summary>
  Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        VerificarConten()

        If Db1.Rows.Count = 0 Then Exit Sub
        Dim sfd As New SaveFileDialog
        sfd.Title = "Exportar Reporte "
        ' Whichever extension is chosen, the separator stays ";".
        sfd.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try

            If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
                If ExportarReporteConMediosdePagos(Db1, lblOpcione.Text, sfd.FileName, "", ";", False) Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
        End Try
  End Sub

    ''' <summary>
    ''' Writes each visible grid row quoted, followed by one line per payment of that row. The file
    ''' is overwritten in UTF-8. Returns False on any exception, leaving whatever was already
    ''' written.
    ''' </summary>
    Private Function ExportarReporteConMediosdePagos(ByVal subji As Object, ByVal titulos As String, ByVal nfile As String, ByVal FinalLine As String, ByVal Separador As String, ByVal ConEncabezados As Boolean) As Boolean
        Dim DBJ As DataGridView = CType(subji, DataGridView)
        Try
            Using sw As StreamWriter = New StreamWriter(nfile, False, Encoding.UTF8)

                ' An empty separator falls back to ";".
                If Separador = "" Then Separador = ";"


                ' Company name, tax id and title are written only when headers are requested;
                ' WriteLine(vbNewLine) adds two line breaks, giving blank lines.
                If ConEncabezados Then

                    sw.WriteLine("""" & NombreEmpresa.ToString & """")
                    sw.WriteLine(RifEmpresa.ToString)
                    sw.WriteLine(vbNewLine)

                    'preparando encabezados 
                    sw.WriteLine("""" & titulos & """")
                    sw.WriteLine(vbNewLine)

                End If
                'preparando encabezados 
                Dim i As Integer = 0
                Dim c As Integer = 0
                Dim lineai As New System.Text.StringBuilder
                For c = 0 To DBJ.Columns.Count - 1
                    ' Only visible columns are written, each followed by the separator, so every
                    ' line ends with a trailing separator.
                    If DBJ.Columns(c).Visible Then lineai.Append(DBJ.Columns(c).HeaderText & Separador)
                Next
                sw.WriteLine(lineai)


                For i = 0 To DBJ.Rows.Count - 1

                    Dim cad As String = ""

                    For c = 0 To DBJ.Columns.Count - 1

                        If DBJ.Columns(c).Visible Then
                            Try
                                ' Quotes inside values are doubled to keep the quoted field
                                ' intact; if the conversion or Replace throws, as with an empty
                                ' cell, an empty field is written instead.
                                cad = cad & """" & CStr(DBJ(c, i).Value).Replace("""", """""") & """" & Separador

                            Catch ex As Exception
                                cad = cad & Separador
                            End Try
                        End If
                    Next

                    sw.WriteLine(cad)
                    ' Same lookup as the on-screen report, costing one database round trip per
                    ' grid row.
                    Dim Produc = IncluirPagosFromIspagos(Val(DBJ(2, i).Value), Val(DevTipoDocumentoSoloPagosByte(DBJ(1, i).Value)))
                    If Produc.ToString <> "" Then
                        Dim VectorArt = Split(Produc, ":x:")
                        Dim uBdart = UBound(VectorArt)
                        c = 0
                        ' c is free to reuse here because the column loop has finished; payments
                        ' are numbered from 1 as "Medio de Pago 1", "Medio de Pago 2", and so on.
                        For c = 0 To uBdart - 1
                            Dim cadc = Split(VectorArt(c) & "|", "|")
                            If cadc(0) <> "" Then

                                Dim monxmed As Double = 0
                                Dim montoPagoMedio As Double = 0
                                Dim tPagoDolares As Double = 0
                                If IsNumeric(cadc(2)) Then monxmed = CDbl(cadc(2))
                                If IsNumeric(cadc(3)) Then montoPagoMedio = CDbl(cadc(3))
                                If IsNumeric(cadc(4)) Then tPagoDolares = CDbl(cadc(4))


                                ' Two leading separators push payment details past the first two
                                ' columns; these fields are written unquoted.
                                Dim cadd As String = "" & Separador & Separador & "Medio de Pago " & c + 1 & Separador & cadc(0) & Separador & My_Formati(monxmed, decTot, 1) & Separador & cadc(1) & Separador & My_Formati(montoPagoMedio, decTot, 1) & Separador & " T. Cambio: " & My_Formati(tPagoDolares, decTot, 1) & Separador & "Ref: " & cadc(5) & Separador & "de Fecha: " & cadc(7)
                                sw.WriteLine(cadd)

                            End If
                        Next


                    Else
                        ' Resetting c keeps the single fallback line labelled "Medio de Pago 1".
                        c = 0
                        If Not DBJ(7, i).Value = "CONTADO" Then
                            Dim montoc As Double = DBJ(8, i).Value
                            Dim cadd As String = "" & Separador & Separador & "Medio de Pago " & c + 1 & Separador & "CREDITO" & Separador & My_Formati(montoc, decTot, 1) & Separador
                            sw.WriteLine(cadd)
                        Else
                            Dim cadd As String = "" & Separador & Separador & "Medio de Pago " & c + 1 & Separador & "Información No disponible ... " & Separador
                            sw.WriteLine(cadd)
                        End If
                    End If

                Next

                ' The closing line is written only when non-empty.
                If FinalLine <> "" Then

                    sw.WriteLine(FinalLine)

                End If

            End Using

            ' Leaving the Using block flushes and closes the file before True is returned.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

  ''' <summary>
  ''' Opens the random-winner dialog modally, telling it how many rows Db1 holds; nothing happens
  ''' when the listing is empty.
  ''' </summary>
  Private Sub SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem.Click
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub


        SorteoLocal.Text = "Escoger un Registro Ganador entre " & Db1.Rows.Count
        SorteoLocal.lbltotalfilas.Text = Db1.Rows.Count
        SorteoLocal.ShowDialog()
  End Sub
  ''' <summary>
  ''' Switches the filter to an amount threshold: clears and enables the criterion box, sets
  ''' ContenidofueCambiado, and puts the cursor there.
  ''' </summary>
  Private Sub PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem.Click

        lblCriterio.Text = "Monto Determinado"
        TxtCriterio.Text = ""
        TxtCriterio.Enabled = True
        ContenidofueCambiado = True
        TxtCriterio.Focus()

  End Sub


  Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        ' Delegates to the exit menu item's click handler, so both controls share one exit path.
        Me.SalirToolStripMenuItem.PerformClick()
    End Sub

End Class
''' <summary>
''' Property bag for a product row; costs and prices are Decimal while total outputs is Double.
''' </summary>
Public Class NProductoSeal
    Public Property NCodigo As String
    Public Property NDescripcion As String
    Public Property NTotalSalidas As Double
    Public Property NPreciocosto As Decimal
    Public Property NPrecioVenta As Decimal
    Public Property NDepartament As Integer
    Public Property NsubDepartament As Integer
    Public Property NmarcaoClasif As String
    Public Property Nmedida As String
    Public Property NtipoProducto As String
End Class
