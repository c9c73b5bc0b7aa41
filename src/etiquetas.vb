' Keeps a grid of label items that can be filled from a tab-separated file, edited through a set
' of input fields and saved back in the same layout. Picking an entry in list1 loads its file into
' the grid. Typing a code and pressing Enter looks it up in the productos or servicios table,
' depending on lblquees, and fills the fields with its description, tax name and converted prices.
' A click or key on the grid stores the row index in slrow, and EditarItem reads that index, so
' slrow must be set before an edit. Loading, removing and editing rows all call sumar1 afterwards,
' and the label settings are written one value per line to a separate file.
Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes each grid row as one line with its cell values in column order, each followed by a
    ''' tab, so every line ends with a tab; EtiquetasOpen reads this layout back. File number 1 is
    ''' also used by the other file methods here, so it must not already be open when this runs. On
    ''' error the message is shown and the file is closed.
    ''' </summary>
    Private Sub LEtiquetasGuarda(ByVal Whoruta As String)
        Dim sline As String
        Dim N As Integer
        ' The column index is a Byte, so this loop only holds for grids of up to 256 columns.
        Dim nn As Byte
        Try
            FileOpen(1, Whoruta, OpenMode.Output)
            For N = 0 To Db1.Rows.Count - 1
                sline = ""
                For nn = 0 To Db1.ColumnCount - 1
                    ' Concatenating a cell whose value is Nothing with & adds an empty string, so
                    ' an empty cell still keeps its position between the tabs.
                    sline &= Db1.Item(nn, N).Value & vbTab
                Next nn
                PrintLine(1, sline)
            Next N
        Catch ex As Exception
            MsgBox(ex.Message)
            FileClose(1)
            Exit Sub
        Finally
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the grid with one row per line of the file and returns True. On any error it shows
    ''' the message, closes the file and returns False, and any rows added before the failure stay
    ''' in the grid. The grid is cleared before the file is opened, so a missing file still leaves
    ''' it empty.
    ''' </summary>
    Private Function EtiquetasOpen(ByVal Whoruta As String) As Boolean
        Dim sline As String
        Dim sparte() As String
        Dim n As Integer
        Dim slimit As Integer
        Dim nildato() As String
        Try
            Db1.Rows.Clear()
            FileOpen(1, Whoruta, OpenMode.Input)
            Do While Not EOF(1) ' Repite el bucle hasta
                sline = ""
                ' Six tabs are appended so that every line, even one with no tab at all, reaches
                ' index 6; the fields missing from a short line are empty.
                sline = LineInput(1) & StrDup(6, vbTab)
                sparte = Split(sline, vbTab)
                ' Column 6 holds the tax name, and an empty one is filled with DevTaxNameSTR(0) or
                ' DevTaxNameSTR(1) depending on IsContribuyente.
                If sparte(6) = "" Then
                    If Not IsContribuyente Then
                        sparte(6) = DevTaxNameSTR(0)
                    Else
                        sparte(6) = DevTaxNameSTR(1)
                    End If
                End If
                ' Only as many values as the grid has columns are passed on: Mono's grid
                ' refuses the extra ones that the padding adds.
                n = Math.Min(UBound(sparte), Db1.ColumnCount - 1)
                ' Example: a saved line of 12 fields, each followed by a tab, becomes 18 tabs
                ' after padding, so Split gives 19 parts with UBound 18. With the twelve columns
                ' that EditarItem reads, n is Min(18, 11) = 11, so parts 0 to 11 are copied.
                ReDim nildato(n)
                For slimit = 0 To n Step 1
                    nildato(slimit) = sparte(slimit)
                Next
                Db1.Rows.Add(nildato)
            Loop
            FileClose(1)
            ' The totals are refreshed only after the whole file has been read.
            sumar1()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stores the current row in slrow for EditarItem and enables tleditone. An empty grid is
    ''' skipped because there is then no current row to read.
    ''' </summary>
    Private Sub db1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db1.Click
        If Db1.Rows.Count < 1 Then Exit Sub
        slrow = Db1.CurrentRow.Index
        tleditone.Enabled = True
    End Sub
    ''' <summary>
    ''' Does the same as a click, so moving through the grid with the keyboard also updates slrow.
    ''' </summary>
    Private Sub db1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Db1.KeyUp
        If Db1.Rows.Count = 0 Then Exit Sub
        slrow = Db1.CurrentRow.Index
        tleditone.Enabled = True
    End Sub

    Private Sub db1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles Db1.RowsRemoved
        ' When the last row is removed the totals are recalculated, but the edit item keeps its
        ' state.
        sumar1()
        If Db1.Rows.Count = 0 Then Exit Sub
        ' While rows remain, slrow may now point at a different row or past the end, so editing
        ' stays disabled until a row is selected again.
        tleditone.Enabled = False
    End Sub

    Private Sub db1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Db1.DoubleClick
        EditarItem()
    End Sub

    ''' <summary>
    ''' Copies the cells of the row at slrow into the same fields that BuscaEnProductos fills, then
    ''' removes the row and refreshes the totals. After this the item lives only in the fields and
    ''' is no longer in the grid.
    ''' </summary>
    Public Sub EditarItem()
        If Db1.RowCount = 0 Then Exit Sub
        txtcode.Text = Db1.Item(0, slrow).Value
        txtdescribe.Text = Db1.Item(1, slrow).Value
        txtprecio.Text = Db1.Item(2, slrow).Value
        txtcant.Text = Db1.Item(3, slrow).Value
        txtref.Text = Db1.Item(4, slrow).Value
        ' date1.Value needs a date, so a cell that is not a date is first replaced with
        ' Main.LblFecaja.Text. This covers, for example, an empty field from a short file line.
        If Not IsDate(Db1.Item(5, slrow).Value) Then Db1.Item(5, slrow).Value = Main.LblFecaja.Text
        date1.Value = Db1.Item(5, slrow).Value
        cmbiva.Text = Db1.Item(6, slrow).Value
        LblPrecio2.Text = Db1.Item(7, slrow).Value
        LblPrecio3.Text = Db1.Item(8, slrow).Value
        LblPrecio4.Text = Db1.Item(9, slrow).Value
        LblPrecio5.Text = Db1.Item(10, slrow).Value
        lblpersonlize.Text = Db1.Item(11, slrow).Value
        ' Removing the row also raises RowsRemoved, which calls sumar1 again and may disable
        ' tleditone.
        Db1.Rows.RemoveAt(slrow)
        sumar1()
        tleditone.Enabled = False
    End Sub

    ''' <summary>
    ''' Delete passes the selected list entry to deletefila, but only while the grid has rows.
    ''' </summary>
    Private Sub list1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles list1.KeyUp
        If Db1.RowCount = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            deletefila(list1.SelectedItem)
        End If
    End Sub

    Private Sub list1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles list1.SelectedIndexChanged
        lblreserva.Text = list1.SelectedItem
        ' Each entry in list1 names a file under RutaMain, EmpFolder and Servicios/cde, and that
        ' file's contents replace the grid.
        EtiquetasOpen(RutaMain.ToString & EmpFolder & "Servicios/cde/" & list1.SelectedItem)
    End Sub


    Private Sub Tleditone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tleditone.Click
        EditarItem()
    End Sub

    ''' <summary>
    ''' Enter runs the lookup. When the code is found, focus jumps to quantity because description
    ''' and prices are already filled; otherwise it goes to txtdescribe so the item can be typed by
    ''' hand.
    ''' </summary>
    Private Sub Txtcode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcode.KeyPress
        If e.KeyChar = Chr(13) Then
            If BuscaEnProductos(txtcode.Text) Then
                txtcant.Focus()
            Else
                txtdescribe.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' When lblquees shows "Servicios" the lookup is handed to BuscaEnServicios. Otherwise it reads
    ''' the productos row whose pcode equals bfind, fills the fields and returns True. If no row
    ''' matches it clears the fields with lclear and returns False. If the connection or the query
    ''' fails it returns False without touching the fields. Once the query has run, the connection
    ''' is closed on both the success path and the error path.
    ''' </summary>
    Friend Function BuscaEnProductos(ByVal bfind As String) As Boolean
        If lblquees.Text = "Servicios" Then
            Return BuscaEnServicios(bfind)
        Else
            Dim makefind As Boolean
            If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
                Return False
            End If
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim prempa As String = "preferencia,pempaque,"
            ' For the Repuestos and ARepuestos versions the preferencia and pempaque columns are
            ' left out of the query, so every later read of those columns tests the same
            ' condition.
            If MyOwnCode = CodigoVersion.Repuestos Or MyOwnCode = CodigoVersion.ARepuestos Then
                prempa = ""
            End If
            MyCommand.CommandText = "select pcode," & prempa & "pdescribe, pventa1,pventa2,pventa3,pventa4,pventa5, piva, pmoneydif,ptasac,pmaxp2,pmaxp3 FROM productos where pcode=@bfind;"
            MyCommand.Parameters.Clear()
            ' The code is bound as a parameter, so quotes inside it do not change the SQL text.
            MyCommand.Parameters.AddWithValue("@bfind", bfind)
            Dim myvp1 As Double
            Dim myvp2 As Double
            Dim myvp3 As Double
            Dim myvp4 As Double
            Dim myvp5 As Double
            Dim slexis As String
            Dim sliva As String
            Dim slempaq As String
            Dim vadola As Double
            Dim mon1 As Double
            Try
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                Dim cuanro As Integer

                makefind = False
                cuanro = MyData.Rows.Count
                If cuanro > 0 Then
                    txtcode.Text = MyData.Rows(0)("pcode").ToString
                    txtdescribe.Text = MyData.Rows(0)("pdescribe").ToString

                    If MyOwnCode = CodigoVersion.Repuestos Or MyOwnCode = CodigoVersion.ARepuestos Then
                        txtref.Text = ""
                    Else
                        txtref.Text = MyData.Rows(0)("preferencia").ToString
                    End If

                    Dim monexi As Integer = Val(MyData.Rows(0)("pmoneydif").ToString)
                    ' mon1 starts as the exchange value of the product's currency from pmoneydif.
                    ' A positive ptasac replaces it when SiTasaCambioxprod is set.
                    mon1 = DevMonedaValorcambioInternaDBL(DevMonedaSTR(monexi))
                    Dim tacambio As Double = Reemplazardecimales(MyData.Rows(0)("ptasac").ToString)
                    If SiTasaCambioxprod And tacambio > 0 Then
                        mon1 = tacambio
                    End If
                    myvp1 = Reemplazardecimales(MyData.Rows(0)("pventa1").ToString)
                    myvp2 = Reemplazardecimales(MyData.Rows(0)("pventa2").ToString)
                    myvp3 = Reemplazardecimales(MyData.Rows(0)("pventa3").ToString)
                    myvp4 = Reemplazardecimales(MyData.Rows(0)("pventa4").ToString)
                    myvp5 = Reemplazardecimales(MyData.Rows(0)("pventa5").ToString)
                    ' Each price is first converted with mon1 by PriceInDifMoneyUPS. It is
                    ' converted a second time with the value of lblmoneda's currency only when
                    ' that currency differs from Mone.
                    myvp1 = PriceInDifMoneyUPS(myvp1, mon1)
                    myvp2 = PriceInDifMoneyUPS(myvp2, mon1)
                    myvp3 = PriceInDifMoneyUPS(myvp3, mon1)
                    myvp4 = PriceInDifMoneyUPS(myvp4, mon1)
                    myvp5 = PriceInDifMoneyUPS(myvp5, mon1)
                    If lblmoneda.Text <> Mone.ToString Then
                        vadola = DevMonedaValorcambioInternaDBL(lblmoneda.Text)
                        ' When the form's currency is the product's own currency and a product
                        ' rate applies, that rate is used for both conversions.
                        If SiTasaCambioxprod And tacambio > 0 And lblmoneda.Text = DevMonedaSTR(monexi) Then
                            vadola = tacambio
                        End If
                        myvp1 = PriceInDifMoneyDownS(myvp1, vadola)
                        myvp2 = PriceInDifMoneyDownS(myvp2, vadola)
                        myvp3 = PriceInDifMoneyDownS(myvp3, vadola)
                        myvp4 = PriceInDifMoneyDownS(myvp4, vadola)
                        myvp5 = PriceInDifMoneyDownS(myvp5, vadola)
                    End If

                    If MyOwnCode = CodigoVersion.Repuestos Or MyOwnCode = CodigoVersion.ARepuestos Then
                        slempaq = ""
                    Else
                        slempaq = ";" & MyData.Rows(0)("pempaque").ToString
                    End If
                    ' lblpersonlize receives pmaxp2;pmaxp3 followed by ;pempaque, except in the
                    ' Repuestos versions, giving for example "5;10;12" or just "5;10".
                    slexis = MyData.Rows(0)("pmaxp2").ToString & ";" & MyData.Rows(0)("pmaxp3").ToString & slempaq

                    txtprecio.Text = My_Formati(myvp1, decTot, 1)
                    LblPrecio2.Text = My_Formati(myvp2, decTot, 1)
                    LblPrecio3.Text = My_Formati(myvp3, decTot, 1)
                    LblPrecio4.Text = My_Formati(myvp4, decTot, 1)
                    LblPrecio5.Text = My_Formati(myvp5, decTot, 1)
                    sliva = MyData.Rows(0)("piva").ToString
                    ' Val turns piva into the index passed to DevTaxNameSTR, and a non-numeric
                    ' value gives index 0.
                    cmbiva.Text = DevTaxNameSTR(Val(sliva))
                    lblpersonlize.Text = slexis
                    makefind = True
                Else
                    lclear()
                    makefind = False
                End If
                CN_Close(CoN)
                Return makefind
            Catch ex As Exception
                CN_Close(CoN)
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Follows the same lookup, currency and connection steps as BuscaEnProductos, but against
    ''' servicios with a single price. The four extra price labels become 0, and the reference and
    ''' lblpersonlize are emptied.
    ''' </summary>
    Friend Function BuscaEnServicios(ByVal bfind As String) As Boolean
        Dim makefind As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return False
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select scode, sdescribe, sventa1, siva, smoneydif,stasac FROM servicios where scode=@bfind;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        Dim myvp1 As Double
        Dim sliva As String
        Dim monexi As Integer
        Dim tacambio As Double
        Dim mon1 As Double
        Dim vadola As Double
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim cuanro As Integer
            makefind = False
            cuanro = MyData.Rows.Count
            If cuanro > 0 Then
                txtcode.Text = MyData.Rows(0)("scode").ToString
                txtdescribe.Text = MyData.Rows(0)("sdescribe").ToString
                txtref.Text = ""
                monexi = Val(MyData.Rows(0)("smoneydif").ToString)
                mon1 = DevMonedaValorcambioInternaDBL(DevMonedaSTR(monexi))
                tacambio = Reemplazardecimales(MyData.Rows(0)("stasac").ToString)
                If SiTasaCambioxprod And tacambio > 0 Then
                    mon1 = tacambio
                End If
                myvp1 = Reemplazardecimales(MyData.Rows(0)("sventa1").ToString)
                myvp1 = PriceInDifMoneyUPS(myvp1, mon1)

                If lblmoneda.Text <> Mone.ToString Then
                    vadola = DevMonedaValorcambioInternaDBL(lblmoneda.Text)
                    If SiTasaCambioxprod And tacambio > 0 And lblmoneda.Text = DevMonedaSTR(monexi) Then
                        vadola = tacambio
                    End If
                    myvp1 = PriceInDifMoneyDownS(myvp1, vadola)
                End If

                txtprecio.Text = My_Formati(myvp1, decTot, 1)
                LblPrecio2.Text = 0
                LblPrecio3.Text = 0
                LblPrecio4.Text = 0
                LblPrecio5.Text = 0
                lblpersonlize.Text = ""
                sliva = MyData.Rows(0)("siva").ToString
                cmbiva.Text = DevTaxNameSTR(Val(sliva))
                makefind = True
            Else
                lclear()
                makefind = False
            End If
            CN_Close(CoN)
            Return makefind
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enter moves focus along a fixed chain: description to price, price to tax, quantity to
    ''' reference, reference to date, and date to Button1.
    ''' </summary>
    Private Sub Txtdescribe_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdescribe.KeyPress
        If e.KeyChar = Chr(13) Then
            txtprecio.Focus()
        End If
    End Sub

    Private Sub Txtprecio_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio.KeyPress
        ' A typed point or comma is first replaced by the character whose code Cambiadecimales
        ' returns. After that only digits, Backspace, Enter, comma and point get through, and any
        ' other key is cancelled by setting it to Chr(0).
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0"c To "9"c, Chr(8), Chr(Keys.Enter), CChar(","), CChar(".")
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then
            cmbiva.Focus()
        End If
    End Sub

    Private Sub Txtcant_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcant.KeyPress
        ' Quantity accepts whole numbers only: digits, Backspace and Enter.
        Select Case e.KeyChar
            Case "0"c To "9"c
            Case Chr(8), Chr(Keys.Enter)
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then
            txtref.Focus()
        End If
    End Sub

    Private Sub Txtref_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtref.KeyPress
        If e.KeyChar = Chr(13) Then
            date1.Focus()
        End If
    End Sub

    Private Sub date1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date1.KeyPress
        If e.KeyChar = Chr(13) Then
            Button1.Focus()
        End If
    End Sub

    Private Sub cmbpre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbpre.SelectedIndexChanged
        ' Only "Personalizada" enables GpPersonal for manual values. Any other choice disables it
        ' and passes the selected name to DefaulT_config.
        If cmbpre.Text = "Personalizada" Then
            GpPersonal.Enabled = True
        Else
            GpPersonal.Enabled = False
            DefaulT_config(cmbpre.Text)
        End If
    End Sub

    ''' <summary>
    ''' Writes the label settings to a file named CDB plus TUnombre plus ".dll" under RutaLocal,
    ''' EmpFolder and Servicios. Each control value goes on its own line with a "p" prefix, so
    ''' whatever reads the file must follow the same line order. Concatenating a CheckState writes
    ''' its number, 0, 1 or 2. The method returns True on success and False on failure, without
    ''' showing a message.
    ''' </summary>
    Private Function GuardaNiConf(ByVal TUnombre As String) As Boolean
        Try
            FileOpen(1, RutaLocal.ToString & EmpFolder & "Servicios\CDB" & TUnombre & ".dll", OpenMode.Output)
            PrintLine(1, "p" & cmbcombo.Text)
            PrintLine(1, "p" & ComboBox1.Text)
            PrintLine(1, "p" & cmbpre.Text)
            PrintLine(1, "p" & chkbarra.CheckState)
            PrintLine(1, "p" & chkfecha.CheckState)
            PrintLine(1, "p" & chkdatos.CheckState)
            PrintLine(1, "p" & chkl1.CheckState)
            PrintLine(1, "p" & chkl2.CheckState)
            PrintLine(1, "p" & chkl3.CheckState)
            PrintLine(1, "p" & txtli1.Text)
            PrintLine(1, "p" & txtli2.Text)
            PrintLine(1, "p" & txtli3.Text)
            PrintLine(1, "p" & txtprex.Text)
            PrintLine(1, "p" & txtw.Text)
            PrintLine(1, "p" & txth.Text)
            PrintLine(1, "p" & NuLinea1.Value)
            PrintLine(1, "p" & nu2.Value)
            PrintLine(1, "p" & nu3.Value)
            PrintLine(1, "p" & chkcut.CheckState)
            PrintLine(1, "p" & chkiva.CheckState)
            PrintLine(1, "p" & chkotrasmonedas.CheckState)
            PrintLine(1, "p" & cmbdateformar.Text)
            PrintLine(1, "p" & txtnameotrmone.Text)
            PrintLine(1, "p" & chktitulo.CheckState)
            PrintLine(1, "p" & txtmensoferta.Text)
            PrintLine(1, "p" & nuoferta.Value)
            PrintLine(1, "p" & lblimagenruta.Text)
            PrintLine(1, "p" & NuDatosEmpresa.Value)
            PrintLine(1, "p" & NuFecha.Value)
            PrintLine(1, "p" & chkcut.CheckState)
            PrintLine(1, "p" & chkcut.CheckState)
            PrintLine(1, "p" & chkcut.CheckState)
            PrintLine(1, "p" & chkcut.CheckState)
            PrintLine(1, "p" & chkcut.CheckState)
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

End Class
