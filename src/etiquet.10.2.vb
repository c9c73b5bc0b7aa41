' Loads label items from a tab-separated file into the db1 grid and lets the user move a row back
' into the entry fields for editing. It looks up a product or service code in the database to fill
' those fields, converting the price between currencies. It also saves label layout settings as a
' file with one setting per line and restores them later. The grid handlers keep slrow and the
' tleditone enabled state in step, and EditarItem depends on slrow having been set by a click or
' key-up. The label file and the settings file both use VB file number 1, and sumar1 recalculates
' after each load, edit and row removal.
Imports System.Text

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears the grid before reading, so a failure partway through leaves only the rows read so
    ''' far. It returns True only if every line was read without an exception. The seven columns
    ''' map, in order, to code, description, price, quantity, reference, date and tax name, the same
    ''' order EditarItem uses.
    ''' </summary>
    Private Function EtiquetasOpen(ByVal Whoruta As String) As Boolean
        Dim Rl As New StringBuilder
        Try
            db1.Rows.Clear()
            FileOpen(1, Whoruta, OpenMode.Input)
            Do While Not EOF(1)
                Dim Rec(5) As String
                Rl.Length = 0
                ' Six extra tabs make every line split into at least seven parts, so Rec(6)
                ' always exists; fields missing from a short line are empty.
                Rl.Append(LineInput(1) & StrDup(6, vbTab))
                Rec = Split(Rl.ToString, vbTab)
                ' A line with no tax column gets a default tax name: index 0 when IsContribuyente
                ' is False, index 1 otherwise.
                If Rec(6) = "" Then
                    If IsContribuyente = False Then
                        Rec(6) = DevTaxNameSTR(0)
                    Else
                        Rec(6) = DevTaxNameSTR(1)
                    End If
                End If
                db1.Rows.Add(Rec(0), Rec(1), Rec(2), Rec(3), Rec(4), Rec(5), Rec(6))
            Loop
            FileClose(1)
            REM Actualizar numero
            sumar1()
            EtiquetasOpen = True
        Catch ex As Exception
            FileClose(1)
            EtiquetasOpen = False
        Finally
            FileClose(1)
        End Try
    End Function
    ''' <summary>
    ''' The guard is needed because an empty grid has no CurrentRow to read an index from. Storing
    ''' the index in slrow is what lets EditarItem and the edit button act on this row.
    ''' </summary>
    Private Sub db1_Click(sender As Object, e As EventArgs) Handles db1.Click
        If db1.Rows.Count < 1 Then Exit Sub
        Me.slrow = db1.CurrentRow.Index
        tleditone.Enabled = True
    End Sub

    ''' <summary>
    ''' Does the same work as the click handler, so that moving through the grid with the keyboard
    ''' also selects the row for editing.
    ''' </summary>
    Private Sub db1_KeyUp(sender As Object, e As KeyEventArgs) Handles db1.KeyUp
        If db1.Rows.Count = 0 Then Exit Sub
        Me.slrow = db1.CurrentRow.Index
        tleditone.Enabled = True
    End Sub

    Private Sub db1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles db1.RowsRemoved
        ' When the last row goes, the total is recalculated, but this exits before tleditone is
        ' disabled.
        sumar1()
        If db1.Rows.Count = 0 Then Exit Sub
        tleditone.Enabled = False
    End Sub

    Private Sub db1_DoubleClick(sender As Object, e As EventArgs) Handles db1.DoubleClick
        EditarItem()
    End Sub
    ''' <summary>
    ''' The row's values go into the entry fields, and then the row is removed instead of being
    ''' updated in place. While it is being edited, the grid does not contain it. This relies on
    ''' slrow still pointing at a valid row.
    ''' </summary>
    Public Sub EditarItem()
        If db1.RowCount = 0 Then Exit Sub
        txtcode.Text = db1(0, slrow).Value
        txtdescribe.Text = db1(1, slrow).Value
        txtprecio.Text = db1(2, slrow).Value
        txtcant.Text = db1(3, slrow).Value
        txtref.Text = db1(4, slrow).Value
        ' A cell that does not hold a valid date is first overwritten with Main.LblFecaja's text,
        ' because date1.Value needs a date. The fallback is therefore also stored back into the
        ' grid cell.
        If Not IsDate(db1(5, slrow).Value) Then db1(5, slrow).Value = Main.LblFecaja.Text
        date1.Value = db1(5, slrow).Value
        cmbiva.Text = db1(6, slrow).Value
        ' Removing the row raises db1_RowsRemoved, which already calls sumar1, so the totals are
        ' computed twice in this path.
        db1.Rows.RemoveAt(slrow)
        sumar1()
        tleditone.Enabled = False
    End Sub

    Private Sub ListBox1_KeyUp(sender As Object, e As KeyEventArgs) Handles list1.KeyUp
        ' The guard checks the grid's row count, not the list, so Delete does nothing while the
        ' grid is empty, even if a file is selected in the list.
        If db1.RowCount = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            deletefila(list1.SelectedItem)
        End If
    End Sub



    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles list1.SelectedIndexChanged
        lblreserva.Text = list1.SelectedItem
        ' The selected list entry is used as a file name under the Servicios/cde folder, so
        ' picking an entry immediately replaces the grid contents with that file's items.
        EtiquetasOpen(RutaMain.ToString & EmpFolder & "Servicios/cde/" & list1.SelectedItem)
    End Sub


    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Opens the services list when the form works with services, and the general search window
        ' otherwise. Either window gets lblllamada set to "Etiquetas" and is shown inside Main.
        If lblquees.Text = "Servicios" Then
            ListadoServicios.lblllamada.Text = "Etiquetas"
            ListadoServicios.Text = "Lista de Servicios"
            ListadoServicios.MdiParent = Main
            ListadoServicios.btnadd.Enabled = True
            ListadoServicios.Show()
        Else
            Busqueda.lblllamada.Text = "Etiquetas"
            Busqueda.btnadd.Enabled = True
            Busqueda.MdiParent = Main
            Busqueda.TextBox1.Focus()
            Busqueda.Show()
        End If
    End Sub
    Private Sub txtcode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcode.KeyPress
        If e.KeyChar = Chr(13) Then
            ' When the code is found, description and price are already filled, so focus skips to
            ' quantity. When it is not found, focus goes to description for manual entry.
            If BuscaEnProductos(txtcode.Text) = True Then
                txtcant.Focus()
            Else
                txtdescribe.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Looks up one service by exact code with a parameterized query and fills the entry fields.
    ''' The price is first raised into the internal currency. The exchange rate comes from the
    ''' service's currency, or from its own stasac rate when SiTasaCambioxprod is on and that rate
    ''' is positive. If the form's currency in lblmoneda differs from Mone, the price is then
    ''' lowered into the form's currency.
    ''' </summary>
    Friend Function BuscaEnServicios(ByVal bfind As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select scode, sdescribe, sventa1, siva, smoneydif,stasac FROM servicios where scode=@bfind;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim jaja As Boolean = False
            If MyData.Rows.Count > 0 Then
                txtcode.Text = MyData.Rows(0).Item("scode").ToString
                txtdescribe.Text = MyData.Rows(0).Item("sdescribe").ToString
                txtref.Text = ""
                Dim iMoned As Integer = Val(MyData.Rows(0).Item("smoneydif").ToString)
                Dim ValtpCambiorem As Double = DevMonedaValorcambioInternaDBL(DevMonedaSTR(iMoned))
                Dim TSc As Double = CDbl(Reemplazardecimales(MyData.Rows(0).Item("stasac").ToString))
                If SiTasaCambioxprod And TSc > 0 Then ValtpCambiorem = TSc
                REM aajusto a moneda intena
                Dim Preciointerno As Double = CDbl(Reemplazardecimales(MyData.Rows(0).Item("sventa1").ToString))
                Preciointerno = PriceInDifMoneyUPS(Preciointerno, ValtpCambiorem)
                REM verificar si la moneda usada en el formulario de la traduccion es igual aq moneda del sistema aqui debe ir
                If lblmoneda.Text <> Mone.ToString Then
                    Dim ValCambioPadre As Double = DevMonedaValorcambioInternaDBL(lblmoneda.Text)
                    ' The per-item rate replaces the form currency's rate only when the form
                    ' currency is the item's own currency. For example, with a stasac of 40 and
                    ' matching currencies, 40 is used for both conversion steps.
                    If SiTasaCambioxprod And TSc > 0 And lblmoneda.Text = DevMonedaSTR(iMoned) Then ValCambioPadre = TSc
                    Preciointerno = PriceInDifMoneyDownS(Preciointerno, ValCambioPadre)
                End If
                txtprecio.Text = My_Formati(Preciointerno, decTot, 1)
                cmbiva.Text = DevTaxNameSTR(Val(MyData.Rows(0).Item("siva").ToString))
                jaja = True
            Else
                ' On no match the fields are cleared and False is returned, which sends the user
                ' to manual entry from txtcode_KeyPress.
                lclear()
                jaja = False
            End If
            ' The connection is closed on both the found and not-found paths before returning, and
            ' also in the exception path.
            CN_Close(CoN)
            Return jaja
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Sends the lookup to BuscaEnServicios when the form is in "Servicios" mode. Otherwise it does
    ''' the same currency conversion against the productos table. Unlike services, a product also
    ''' fills txtref from preferencia.
    ''' </summary>
    Friend Function BuscaEnProductos(ByVal bfind As String) As Boolean
        If lblquees.Text = "Servicios" Then
            Return BuscaEnServicios(bfind)
        Else
            If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select pcode, preferencia, pdescribe, pventa1, piva, pmoneydif, ptasac FROM productos where pcode=@bfind;"
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@bfind", bfind)
            Try
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                Dim jaja As Boolean = False
                If MyData.Rows.Count > 0 Then
                    txtcode.Text = MyData.Rows(0).Item("pcode").ToString
                    txtdescribe.Text = MyData.Rows(0).Item("pdescribe").ToString
                    txtref.Text = MyData.Rows(0).Item("preferencia").ToString
                    Dim iMonned As Integer = Val(MyData.Rows(0).Item("pmoneydif").ToString)
                    Dim Valctp As Double = DevMonedaValorcambioInternaDBL(DevMonedaSTR(iMonned))
                    Dim TasaCambioPro As Double = CDbl(Reemplazardecimales(MyData.Rows(0).Item("ptasac").ToString))
                    If SiTasaCambioxprod And TasaCambioPro > 0 Then Valctp = TasaCambioPro
                    REM aajusto a moneda intena
                    Dim Preciointerno As Double = CDbl(Reemplazardecimales(MyData.Rows(0).Item("pventa1").ToString))
                    Preciointerno = PriceInDifMoneyUPS(Preciointerno, Valctp)
                    REM verificar si la moneda usada en el formulario de la traduccion es igual aq moneda del sistema aqui debe ir
                    If lblmoneda.Text <> Mone.ToString Then
                        Dim ValCambioPadre As Double = DevMonedaValorcambioInternaDBL(lblmoneda.Text)
                        If SiTasaCambioxprod And TasaCambioPro > 0 And lblmoneda.Text = DevMonedaSTR(iMonned) Then ValCambioPadre = TasaCambioPro
                        Preciointerno = PriceInDifMoneyDownS(Preciointerno, ValCambioPadre)
                    End If
                    txtprecio.Text = My_Formati(Preciointerno, decTot, 1)
                    cmbiva.Text = DevTaxNameSTR(Val(MyData.Rows(0).Item("piva").ToString))
                    jaja = True
                Else
                    lclear()
                    jaja = False
                End If
                CN_Close(CoN)
                Return jaja
            Catch ex As Exception
                CN_Close(CoN)
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Enter moves focus through the fields in this order: description, price, tax, and separately
    ''' quantity, reference, date, then Button1.
    ''' </summary>
    Private Sub txtdescribe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdescribe.KeyPress
        If e.KeyChar = Chr(13) Then txtprecio.Focus()
    End Sub

    Private Sub txtprecio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio.KeyPress
        ' A period or comma is first replaced by the character whose code Cambiadecimales returns,
        ' so both keys pass through the same separator handling.
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case Chr(48) To Chr(57), Chr(8), Chr(13), ",", "."
            Case Else
                ' Chr(0) keeps any key other than digits, backspace, Enter or a separator out of
                ' the price box.
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then cmbiva.Focus()
    End Sub

    Private Sub txtcant_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcant.KeyPress
        Select Case e.KeyChar
            ' Quantity accepts only digits, backspace and Enter, so decimals and signs cannot be
            ' typed.
            Case Chr(48) To Chr(57), Chr(8), Chr(13)
            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then txtref.Focus()
    End Sub

    Private Sub txtref_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtref.KeyPress
        If e.KeyChar = Chr(13) Then date1.Focus()
    End Sub

    Private Sub date1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date1.KeyPress
        If e.KeyChar = Chr(13) Then Button1.Focus()
    End Sub

    Private Sub cmbpre_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbpre.SelectedIndexChanged
        ' Only "Personalizada" unlocks the custom layout group. Any other preset locks that group
        ' and applies its values through DefaulT_config.
        If cmbpre.Text = "Personalizada" Then
            gppersonal.Enabled = True
        Else
            gppersonal.Enabled = False
            DefaulT_config(cmbpre.Text)
        End If
    End Sub

    ''' <summary>
    ''' Each setting is written as one line with a leading "p", which AplicaRConf strips with
    ''' Mid(..., 2). The line order is the file format: AplicaRConf reads each setting back by its
    ''' position, so adding or moving a line shifts every later index. The file is named CDB, then
    ''' the template name, then ".dll", under RutaLocal.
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

            PrintLine(1, "p" & nu1.Value) 'num de filas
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


            PrintLine(1, "p" & chkcut.CheckState)
            PrintLine(1, "p" & chkcut.CheckState)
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

    ''' <summary>
    ''' Reads the settings file for a template into Uwu by line position and applies each value to
    ''' its control, with a fallback for bad or missing values. A missing file applies the defaults
    ''' and returns False. A file longer than 36 lines overruns Uwu, which sends control to the
    ''' Catch path.
    ''' </summary>
    Private Function AplicaRConf(ByVal TUnombre As String) As Boolean
        Dim j As Short
        Dim Uwu(35) As String
        Dim whoruta As String = RutaLocal.ToString & EmpFolder & "Servicios\CDB" & TUnombre & ".dll"
        If Not My.Computer.FileSystem.FileExists(whoruta) Then
            lblplantilla.Text = ""
            txtprex.Text = "PMVP"
            txtnameotrmone.Text = Monex1.ToString
            DefaulT_config("")
            adjustetiquet()
            Return False
        End If

        Try
            FileOpen(1, whoruta, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
            Do While Not EOF(1)
                ' Mid(..., 2) drops the "p" prefix that GuardaNiConf adds to every line. Position
                ' 0, the first line written, is read but never applied.
                Uwu(j) = Mid(LineInput(1), 2)
                j += 1
            Loop
            FileClose(1)
            ComboBox1.Text = Uwu(1)
            cmbpre.Text = Uwu(2)

            chkbarra.CheckState = Val(Uwu(3))
            chkfecha.CheckState = Val(Uwu(4))
            chkdatos.CheckState = Val(Uwu(5))

            chkl1.CheckState = Val(Uwu(6))
            chkl2.CheckState = Val(Uwu(7))
            chkl3.CheckState = Val(Uwu(8))

            txtli1.Text = Uwu(9)
            txtli2.Text = Uwu(10)
            txtli3.Text = Uwu(11)
            txtprex.Text = Uwu(12)
            ' If the price prefix matches the third text line, it is reset to "P.M.V.P".
            If txtprex.Text = txtli3.Text Then txtprex.Text = "P.M.V.P"

            If IsNumeric(Uwu(13)) Then txtw.Text = Uwu(13)
            If IsNumeric(Uwu(14)) Then txth.Text = Uwu(14)
            ' A non-numeric row, column or offer count falls back to 6.
            If IsNumeric(Uwu(15)) Then
                nu1.Value = Uwu(15) 'num de filas
            Else
                nu1.Value = 6
            End If
            If IsNumeric(Uwu(16)) Then
                nu2.Value = Uwu(16)
            Else
                nu2.Value = 6
            End If
            If IsNumeric(Uwu(17)) Then
                nu3.Value = Uwu(17)
            Else
                nu3.Value = 6
            End If
            ' A CheckState above 1, which would be Indeterminate, is clamped to 1 (Checked).
            If Val(Uwu(18)) > 1 Then Uwu(18) = 1
            chkcut.CheckState = Val(Uwu(18))

            If Val(Uwu(19)) > 1 Then Uwu(19) = 1
            chkiva.CheckState = Val(Uwu(19))

            If Val(Uwu(20)) > 1 Or Val(Uwu(20)) < 0 Then Uwu(20) = 0
            chkotrasmonedas.CheckState = Val(Uwu(20))

            ' An empty or "0" date format becomes "dia/mes/año".
            If Uwu(21) = "" Or Uwu(21) = "0" Then Uwu(21) = "dia/mes/año"

            chkotrasmonedas.CheckState = Val(Uwu(20))
            cmbdateformar.Text = Uwu(21)
            txtnameotrmone.Text = Uwu(22)
            ' A currency name of "0" or "1" is replaced by Monex1.
            If txtnameotrmone.Text = "0" Or txtnameotrmone.Text = "1" Then txtnameotrmone.Text = Monex1.ToString

            lblplantilla.Text = TUnombre

            If Val(Uwu(23)) > 1 Or Val(Uwu(23)) < 0 Then Uwu(23) = 0
            chktitulo.CheckState = Val(Uwu(23))

            txtmensoferta.Text = Uwu(24)

            ' An offer value below 2 is replaced by 10, so nuoferta never receives 0 or 1 from the
            ' file.
            If Val(Uwu(25)) < 2 Then Uwu(25) = 10
            nuoferta.Value = Val(Uwu(25))

            lblimagenruta.Text = Uwu(26)
            ' The background image path is kept only if the file still exists. Otherwise it is
            ' cleared and the selector shows "Ninguna".
            If lblimagenruta.Text <> "" Then
                If My.Computer.FileSystem.FileExists(lblimagenruta.Text) Then
                    cmbImagenfondo.Text = "Imagen actual"
                Else
                    lblimagenruta.Text = ""
                    cmbImagenfondo.Text = "Ninguna"
                End If
            End If
            adjustetiquet()
            Return True
        Catch ex As Exception
            FileClose(1)
            lblplantilla.Text = ""
            txtprex.Text = "PMVP"
            txtnameotrmone.Text = Monex1.ToString
            ' Defaults are applied with whatever preset name was read before the failure. If the
            ' file ended before that line, Uwu(2) is Nothing.
            DefaulT_config(Uwu(2))
            adjustetiquet()
            Return False
        End Try
    End Function

End Class
