' Builds a monthly management summary in the grid Lreports.dbh for the date passed in, by driving
' two other forms and copying the values they compute into their labels. It first lays out three
' columns. It then runs RventasNew's document report for that month and copies the operation count
' and its non-zero subtotals. Next it sets up Libros, has it compute its sales and purchase book
' totals, and appends those rows along with a derived tax-payable figure. Libros is closed and
' disposed after it is read, RventasNew only when its load returned True, and the error path
' closes both.
Imports MySql.Data.MySqlClient
Partial Public Class ReportsAll

    ''' <summary>
    ''' The result stays at the Boolean default of False when idate does not pass IsDate, and the
    ''' grid is left as it was.
    ''' </summary>
    Public Function Inf_PreparaGerenAdmin(idate As String) As Boolean
        If Not IsDate(idate) Then
            Exit Function
        End If
        Dim fecha As Date = CDate(idate)
        ' Columns and rows are reset before the three-column layout is defined, so a repeated call
        ' never appends to an earlier report.
        Lreports.BorrarAqui()
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Descripción")
        ' The value column's header carries the currency text from Mone, which is also appended to
        ' most row labels below.
        Lreports.dbh.Columns.Add(1, "Valor " & Mone.ToString)
        Lreports.dbh.Columns.Add(2, "Porcentaje")
        Lreports.dbh.Columns(0).Width = 300
        Lreports.dbh.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Rows.Clear()

        Try
            Dim inicio As String
            Dim fin As String
            Dim cerrada As Boolean

            ' inicio and fin are the same day-first string, so the report covers the single date
            ' passed in; day 5 of month 3 gives "05/03/" followed by the year.
            inicio = Format(fecha.Day, "00") & "/" & Format(fecha.Month, "00") & "/" & fecha.Year
            fin = Format(fecha.Day, "00") & "/" & Format(fecha.Month, "00") & "/" & fecha.Year

            RventasNew.Text = "Reporte de Ventas del mes " & Format(fecha.Month, "00") & "-" & fecha.Year
            RventasNew.CmbMoving.Enabled = False
            ' The period is fixed to "MES" with the combo disabled, and both date pickers get the
            ' parsed date; CargarRepDocs also receives the same period, criterion and dates as
            ' explicit arguments.
            RventasNew.InicioReporte()
            RventasNew.CmbMoving.Text = "MES"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.Date1.Value = CDate(inicio)
            RventasNew.Date2.Value = CDate(fin)
            ' The Boolean from CargarRepDocs decides whether the OPERACIONES section is written at
            ' all.
            cerrada = RventasNew.CargarRepDocs("Todos", "", inicio, fin, RventasNew.CmbMoving.Text,
                                               RventasNew.lblCriterio.Text,
                                               True, False, Mone.ToString, 0)
            If cerrada Then
                Lreports.dbh.Rows.Add("OPERACIONES", "", "")
                ' The operation count is the number of rows RventasNew.Db1 holds after the load.
                Lreports.dbh.Rows.Add("Total de Operaciones", RventasNew.Db1.RowCount)
                ' Each of the 24 title/value label pairs becomes a row only when Val of the value
                ' exceeds zero. Val reads leading numeric characters, so "1250.50" gives 1250.5
                ' and is kept, while "0", an empty string or text starting with letters gives 0
                ' and is skipped.
                If Val(RventasNew.LblCampo1.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit1.Text, RventasNew.LblCampo1.Text)
                If Val(RventasNew.LblCampo2.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit2.Text, RventasNew.LblCampo2.Text)
                If Val(RventasNew.LblCampo3.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit3.Text, RventasNew.LblCampo3.Text)
                If Val(RventasNew.LblCampo4.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit4.Text, RventasNew.LblCampo4.Text)
                If Val(RventasNew.LblCampo5.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit5.Text, RventasNew.LblCampo5.Text)
                If Val(RventasNew.LblCampo6.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit6.Text, RventasNew.LblCampo6.Text)
                If Val(RventasNew.LblCampo7.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit7.Text, RventasNew.LblCampo7.Text)
                If Val(RventasNew.LblCampo8.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit8.Text, RventasNew.LblCampo8.Text)
                If Val(RventasNew.LblCampo9.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit9.Text, RventasNew.LblCampo9.Text)
                If Val(RventasNew.LblCampo10.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit10.Text, RventasNew.LblCampo10.Text)
                If Val(RventasNew.LblCampo11.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit11.Text, RventasNew.LblCampo11.Text)
                If Val(RventasNew.LblCampo12.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit12.Text, RventasNew.LblCampo12.Text)
                If Val(RventasNew.LblCampo13.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit13.Text, RventasNew.LblCampo13.Text)
                If Val(RventasNew.LblCampo14.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit14.Text, RventasNew.LblCampo14.Text)
                If Val(RventasNew.LblCampo15.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit15.Text, RventasNew.LblCampo15.Text)
                If Val(RventasNew.LblCampo16.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit16.Text, RventasNew.LblCampo16.Text)
                If Val(RventasNew.LblCampo17.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit17.Text, RventasNew.LblCampo17.Text)
                If Val(RventasNew.LblCampo18.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit18.Text, RventasNew.LblCampo18.Text)
                If Val(RventasNew.LblCampo19.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit19.Text, RventasNew.LblCampo19.Text)
                If Val(RventasNew.LblCampo20.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit20.Text, RventasNew.LblCampo20.Text)
                If Val(RventasNew.LblCampo21.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit21.Text, RventasNew.LblCampo21.Text)
                If Val(RventasNew.LblCampo22.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit22.Text, RventasNew.LblCampo22.Text)
                If Val(RventasNew.LblCampo23.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit23.Text, RventasNew.LblCampo23.Text)
                If Val(RventasNew.LblCampo24.Text) > 0 Then Lreports.dbh.Rows.Add(RventasNew.LblTit24.Text, RventasNew.LblCampo24.Text)
                ' RventasNew is released only inside this branch, after all its labels have been
                ' read.
                RventasNew.Close()
                RventasNew.Dispose()
            End If
            ' Libros is set up the way its own controls would be: monthly period, both dates on
            ' idate, mode "Completo" and a Tag marking a remote report. The three calls that
            ' follow then run in that order to fill the lblp and elblp labels read below.
            Libros.cmbmoving.Text = "Mes"
            Libros.Tag = "Reporte remoto"
            Libros.date1.Value = CDate(idate)
            Libros.date2.Value = CDate(idate)
            Libros.cmbmodo.Text = "Completo"
            Libros.PreparoCriterio(Libros.cmbmoving.Text)
            Libros.Mostrardato(Libros.cmbmoving.Text)
            Libros.EjecutarOrdenes()
            Dim mesjunto As String = Val(Left(fecha.Month, 2))
            ' The period caption is written from Dev_Mes of the month and the year.
            Libros.lbldondeE.Text = Dev_Mes(fecha.Month) & "-" & fecha.Year
            Lreports.dbh.Rows.Add("", "")
            ' The sales section copies Libros' lblp label texts as they are; each label text names
            ' the rate from Iva1, Iva2 or Iva3 and the tax name from IVApais.
            Lreports.dbh.Rows.Add("VENTAS LEGALES SEGUN LIBRO", "")
            Lreports.dbh.Rows.Add("Total Exento " & Mone.ToString, Libros.lblp2.Text, "")
            Lreports.dbh.Rows.Add("Total Base Imp. " & Iva1 & " % " & Mone.ToString, Libros.lblp3.Text, "")

            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " " & Iva1 & " % " & Mone.ToString, Libros.lblp4.Text, "")
            Lreports.dbh.Rows.Add("Total Base Imp. " & Iva2 & " % " & Mone.ToString, Libros.lblp5.Text, "")
            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " " & Iva2 & " % " & Mone.ToString, Libros.lblp6.Text, "")
            Lreports.dbh.Rows.Add("Total Base Imp. " & Iva3 & " % " & Mone.ToString, Libros.lblp7.Text, "")
            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " " & Iva3 & " % " & Mone.ToString, Libros.lblp8.Text, "")

            Lreports.dbh.Rows.Add("Total Facturado mas " & IVApais.ToString & " " & Mone.ToString, Libros.lblp1.Text, "")
            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " Retenido por el Comprador " & Mone.ToString, Libros.lblp9.Text, "")
            Lreports.dbh.Rows.Add("Total Vendido mas " & IVApais.ToString & " a Clientes Jurídicos " & Mone.ToString, Libros.lblp13.Text, "")
            Lreports.dbh.Rows.Add("Total Vendido mas " & IVApais.ToString & " a Clientes Naturales " & Mone.ToString, Libros.lblp14.Text, "")

            ' Tax payable on sales is lblp4 + lblp6 + lblp8 − lblp9; for example 160 + 80 + 0 − 60
            ' gives 180. CDbl throws on text that is not numeric, which sends control to the catch
            ' block.
            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " por pagar VENTAS " & Mone.ToString, CDbl(Libros.lblp4.Text) + CDbl(Libros.lblp6.Text) + CDbl(Libros.lblp8.Text) - CDbl(Libros.lblp9.Text), "")
            ' The IGTF row also converts its label with CDbl, so it shares the same failure path.
            Lreports.dbh.Rows.Add("Total IGTF percibido 3% " & Mone.ToString, CDbl(Libros.lblp20.Text), "")

            Lreports.dbh.Rows.Add("", "")
            ' The purchases section mirrors the sales one using the elblp labels, ending with tax
            ' withheld from the seller.
            Lreports.dbh.Rows.Add("COMPRAS LEGALES SEGUN LIBROS", "")
            Lreports.dbh.Rows.Add("Total Compras mas " & IVApais.ToString & " " & Mone.ToString, Libros.elblp1.Text, "")
            Lreports.dbh.Rows.Add("Total Compras Exentas " & Mone.ToString, Libros.elblp2.Text, "")
            Lreports.dbh.Rows.Add("Total Compras con Base Imp. " & Iva1 & " % " & Mone.ToString, Libros.elblp3.Text, "")

            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " pagado al " & Iva1 & " % " & Mone.ToString, Libros.elblp4.Text, "")

            Lreports.dbh.Rows.Add("Total Compras con Base Imp. " & Iva2 & " % " & Mone.ToString, Libros.elblp5.Text, "")
            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " pagado al " & Iva2 & " % " & Mone.ToString, Libros.elblp6.Text, "")
            Lreports.dbh.Rows.Add("Total Compras con Base Imp. " & Iva3 & " % " & Mone.ToString, Libros.elblp7.Text, "")
            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " pagado al " & Iva3 & " % " & Mone.ToString, Libros.elblp8.Text, "")

            Lreports.dbh.Rows.Add("Total " & IVApais.ToString & " Retenido al Vendedor " & Mone.ToString, Libros.elblp9.Text, "")


            Libros.Close()
            Libros.Dispose()

            ' True is returned only after every section has been added.
            Return True

        Catch ex As Exception
            ' The grid is not cleared here, so rows already added stay in it when False is
            ' returned.
            Libros.Close()
            Libros.Dispose()
            RventasNew.Close()
            RventasNew.Dispose()

            Return False
        End Try

    End Function

End Class
