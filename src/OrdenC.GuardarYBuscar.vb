' Runs the purchase-order form's lookup, save, reopen, navigation and print actions. Lookups fetch
' one product or service by code from MySQL into the item entry fields, with the cost converted
' into the order's currency. Saving inserts or updates the `ordencyr` row and passes two
' caret-delimited header strings plus the `db1` grid to `GuardaOrdenCompraoRecepction`. Reopening
' parses an order's `.Ddo` text file back into the form. Both lookups share `MyCommand`,
' `MyAdapter`, `MyData` and `CoN`. `imaxlejos` caps forward navigation, and the toolbar and panel
' are enabled or disabled together whenever the form enters or leaves edit mode.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Text

Partial Public Class OrdenC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a row matches the code and the product is not composite (`pden` = 1).
    ''' A failed connection, an empty result or any exception returns False, and the connection is
    ''' closed on both the success and exception paths. Only the first returned row is used.
    ''' </summary>
    Friend Function BuscarPorProductosOC(ByVal bfind As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select pcode, pdescribe, pdepartamento, pcostoreal, pempaque, pmedida, pmedempaque, piva, pden,pmoneydif FROM productos where pcode=@bfind;"
        ' `MyCommand` is shared with other queries, so old parameters are cleared first; a
        ' leftover `@bfind` would otherwise be added twice.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            ' Fields are cleared after the query runs, so a code that is not found leaves the item
            ' entry area empty rather than showing the previous item.
            LimpiarCamposProd()
            Dim encontro As Boolean = False
            If MyData.Rows.Count > 0 Then
                lblsearch.Text = MyData.Rows(0).Item("pcode").ToString.ToUpper()
                txtconcepto.Text = MyData.Rows(0).Item("pdescribe").ToString.ToUpper()
                px2.Text = MyData.Rows(0).Item("pdepartamento").ToString.ToUpper()
                CmbUni.Items.Clear()
                CmbUni.Items.Add(MyData.Rows(0).Item("pmedida").ToString)
                CmbUni.Text = MyData.Rows(0).Item("pmedida").ToString
                lblqtyempaque.Text = Reemplazardecimales(MyData.Rows(0).Item("pempaque").ToString)
                pxiva.Text = DevTaxNameSTR(Val(MyData.Rows(0).Item("piva").ToString))
                Cmbempaque.Items.Clear()
                ' The label text is converted implicitly for the comparison, and non-numeric text
                ' throws, which the Catch turns into False. With `pempaque` 12, the package list
                ' offers both the base unit and the package unit; with 1 or less, it offers only
                ' the base unit and the count is forced to 0.
                If lblqtyempaque.Text > 1 Then
                    Cmbempaque.Items.Add(CmbUni.Text)
                    Cmbempaque.Items.Add(MyData.Rows(0).Item("pmedempaque").ToString)
                    Cmbempaque.Text = CmbUni.Text
                Else
                    Cmbempaque.Items.Add(CmbUni.Text)
                    Cmbempaque.Text = CmbUni.Text
                    lblqtyempaque.Text = 0
                End If
                Dim numeretecm As Double = 0
                ' `pmoneydif` holds the id of the currency the stored cost is expressed in; `Val`
                ' turns a missing value into 0.
                Dim itsa As Short = Val(MyData.Rows(0).Item("pmoneydif").ToString)
                ' A non-numeric cost leaves the base cost at 0 instead of failing the lookup.
                If IsNumeric(MyData.Rows(0).Item("pcostoreal").ToString) Then
                    numeretecm = Reemplazardecimales(MyData.Rows(0).Item("pcostoreal").ToString)
                End If
                Dim decimalext2 As Double = 0
                ' The cost first goes through `PriceInDifMoneyUPS` with the internal rate of the
                ' item's own currency. If the order currency is `Monex1` or `Monex2`, the result
                ' then goes through `PriceInDifMoneyDownS` with that currency's rate. Any other
                ' order currency keeps the first result.
                decimalext2 = PriceInDifMoneyUPS(numeretecm, DevMonedaValorcambioInternaDBL(DevMonedaSTR(itsa)))
                If cmbtipomenda.Text = Monex1.ToString Then
                    decimalext2 = PriceInDifMoneyDownS(decimalext2, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                ElseIf cmbtipomenda.Text = Monex2.ToString Then
                    decimalext2 = PriceInDifMoneyDownS(decimalext2, DevMonedaValorcambioInternaDBL(Monex2.ToString))
                End If
                txtcosto.Text = decimalext2
                txtcosto.Tag = txtcosto.Text
                txtsearch.Tag = txtsearch.Text
                encontro = True
                ' A composite product is rejected after its data were loaded: the fields are
                ' cleared again and False is returned even though a row existed.
                If Val(MyData.Rows(0).Item("pden").ToString) = 1 Then
                    MsgBox("¡No puede incluir un producto Compuesto a una Orden de compra!", MsgBoxStyle.Exclamation, "Producto Inválido")
                    encontro = False
                    LimpiarCamposProd()
                End If
            End If
            CN_Close(CoN)
            Return encontro
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Follows the same flow as the product lookup but against `servicios`. Services have no
    ''' package column and no composite check, so a found row always returns True.
    ''' </summary>
    Friend Function BuscarPorServiciosOC(ByVal bfind As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select scode, sdescribe, sdepartamento, scostoreal, smedida, siva,smoneydif FROM servicios where scode=@bfind;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@bfind", bfind)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            LimpiarCamposProd()
            Dim encontro As Boolean = False
            If MyData.Rows.Count > 0 Then
                lblsearch.Text = MyData.Rows(0).Item("scode").ToString.ToUpper()
                txtconcepto.Text = MyData.Rows(0).Item("sdescribe").ToString.ToUpper()
                px2.Text = MyData.Rows(0).Item("sdepartamento").ToString.ToUpper()
                CmbUni.Items.Clear()
                CmbUni.Items.Add(MyData.Rows(0).Item("smedida").ToString)
                CmbUni.Text = MyData.Rows(0).Item("smedida").ToString
                pxiva.Text = DevTaxNameSTR(Val(MyData.Rows(0).Item("siva").ToString))
                ' The package count is fixed at 0 before the test below, so only the else branch
                ' runs and the package list holds just the service's unit.
                lblqtyempaque.Text = 0
                Cmbempaque.Items.Clear()
                If lblqtyempaque.Text > 1 Then
                    Cmbempaque.Items.Add(CmbUni.Text)
                    Cmbempaque.Text = CmbUni.Text
                Else
                    Cmbempaque.Items.Add(CmbUni.Text)
                    Cmbempaque.Text = CmbUni.Text
                    lblqtyempaque.Text = 0
                End If
                Dim numeretecm As Double = 0
                Dim itsa As Short = Val(MyData.Rows(0).Item("smoneydif").ToString)
                If IsNumeric(MyData.Rows(0).Item("scostoreal").ToString) Then
                    numeretecm = Reemplazardecimales(MyData.Rows(0).Item("scostoreal").ToString)
                End If
                Dim decimalext2 As Double = 0
                decimalext2 = PriceInDifMoneyUPS(numeretecm, DevMonedaValorcambioInternaDBL(DevMonedaSTR(itsa)))
                If cmbtipomenda.Text = Monex1.ToString Then
                    decimalext2 = PriceInDifMoneyDownS(decimalext2, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                ElseIf cmbtipomenda.Text = Monex2.ToString Then
                    decimalext2 = PriceInDifMoneyDownS(decimalext2, DevMonedaValorcambioInternaDBL(Monex2.ToString))
                End If
                txtcosto.Text = decimalext2
                txtcosto.Tag = txtcosto.Text
                txtsearch.Tag = txtsearch.Text
                encontro = True
            End If

            CN_Close(CoN)
            Return encontro
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Resets the item entry fields after `ListarCosas` refreshes the list. The unit and package
    ''' dropdown item lists are left as they are.
    ''' </summary>
    Public Sub LimpiarCamposProd()
        lblsearch.Text = ""
        px2.Text = ""
        pxiva.Text = ""
        txtconcepto.Text = ""
        ListarCosas()
        lblqtyempaque.Text = 0
        txtcosto.Text = ""
        CmbUni.Text = ""
    End Sub
    Private Sub cmbuni_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CmbUni.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Enter) Then
            pxiva.Focus()
        End If
    End Sub


    ''' <summary>
    ''' The `Focused` check lets only a user click react; code that sets `CheckState`, as
    ''' `Tledit_Click` does, does not reach `cambiarcositas`.
    ''' </summary>
    Private Sub chkexiste_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkexiste.CheckedChanged
        If Not chkexiste.Focused Then Return
        cambiarcositas()
    End Sub
    ''' <summary>
    ''' A checked box makes the description read-only and an unchecked one makes it editable;
    ''' `ListarCosas` is called in both cases.
    ''' </summary>
    Public Sub cambiarcositas()
        If chkexiste.CheckState = CheckState.Checked Then
            txtconcepto.ReadOnly = True
        Else
            txtconcepto.ReadOnly = False
        End If
        ListarCosas()
    End Sub

    Private Sub Tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        ' A current number above the navigation limit raises it before the form is reset to an
        ' unsaved order.
        If Val(lblordennro.Text) > imaxlejos Then imaxlejos = Val(lblordennro.Text)
        ' Number 0 marks the form as holding an unsaved order, which `Tledit_Click` and the print
        ' button refuse to act on.
        lblordennro.Text = 0
        Txtordensita.Text = 0
        Lockpanel(True)
        lockFunciones(True)
        LimpiarTodo()

        tlsave.Enabled = False
        tlcancel.Enabled = False
        tledit.Enabled = True
        tlnew.Enabled = True
        tlquitartodo.Enabled = False
        tldevol1.Enabled = False
        TlEditProd.Enabled = False

        EsMuyNuevo = 0
    End Sub
    ''' <summary>
    ''' Has no declared return type, so it returns whatever `GuardaOrdenCompraoRecepction` returns;
    ''' `Tlsave_Click` tests that value with `If`. The order date is always replaced with
    ''' `Main.LblFecaja`.
    ''' </summary>
    Public Function GuardaOrdenCompraAqui()

        lbldate.Text = Main.LblFecaja.Text

        ' Number 0 means a new order: the next number comes from `AumentarNumbers("n"c)` and a new
        ' record is created with status 1. Otherwise the existing row is updated.
        If Val(lblordennro.Text) = 0 Then
            lblordennro.Text = AumentarNumbers("n"c)
            CrearOrdenesOCandMore(0, Val(lblordennro.Text), lbldate.Text, Val(txtidprov.Text), txtrifprov.Text, txtprov.Text, DevMonedaID(cmbtipomenda.Text), 1, 0)
        Else
            ' Values are concatenated into the SQL text, so single quotes are stripped and
            ' backslashes doubled for MySQL string literals. The provider name is cut to 70
            ' characters after the quote removal but before the backslash doubling. The update
            ' also resets `ostatus` to 1 and `oidea` to 0 for that `otipo` 0 row.
            CrearVarios("update ordencyr Set odate='" & FechaFormatedYMD(lbldate.Text) & "',oidprov=" & Val(txtidprov.Text) & ",orifprov='" & Replace(Replace(txtrifprov.Text, "'", ""), "\", "\\") & "',onombreprov='" & Replace(Microsoft.VisualBasic.Strings.Left(Replace(txtprov.Text, "'", ""), 70), "\", "\\") & "',omoneda=" & DevMonedaID(cmbtipomenda.Text) & ",ostatus=1,oidea=0 where otipo=0 and oidlist=" & Val(lblordennro.Text) & ";", 0)
        End If
        ' Field order matches the `*` line parsed in `AbrirOrdensitas`: number, date, provider id,
        ' tax id, name, address, mail, phone, currency id and status 1. Positions 10 and 11 are
        ' left empty.
        Dim constr1 As String = Val(lblordennro.Text) & "^" & lbldate.Text & "^" & txtidprov.Text & "^" & txtrifprov.Text & "^" & txtprov.Text & "^" & txtdir.Text & "^" & txtmail.Text & "^" & txttelef.Text & "^" & DevMonedaID(cmbtipomenda.Text) & "^" & 1 & "^" & "^"

        ' Field order matches the `~` line parsed in `AbrirOrdensitas`. `CDbl` throws on
        ' non-numeric text, which `Tlsave_Click` prevents by writing 0 first.
        Dim constr2 As String = CDbl(txtivaret.Text) & "^" & CDbl(txtislr.Text) & "^" & cmbmedio.Text & "^" & txtref.Text & "^" & txtdetails.Text & "^" & cmbdefine.Text & "^" & Val(nudays.Value) & "^" & txtobservaciones.Text & "^"
        RedefinirItems()
        Return GuardaOrdenCompraoRecepction(0, db1, Val(lblordennro.Text), constr1, constr2, "", "")
    End Function
    ''' <summary>
    ''' Checks run in order (provider id, provider name, at least one grid row), and each failure
    ''' focuses the field to correct. After a successful save, the order is reloaded through
    ''' `MostrarOrdensitas` and the form returns to browse mode.
    ''' </summary>
    Private Sub Tlsave_Click(sender As Object, e As EventArgs) Handles tlsave.Click
        If Val(txtidprov.Text) = 0 Then
            MsgBox("No puede almacenar una Orden sin definir un proveedor existente", MsgBoxStyle.Exclamation, "El proveedor no existe")
            txtprov.Focus()
            Return
        End If
        If txtprov.Text = "" Then
            MsgBox("No puede almacenar una Orden sin datos del proveedor", MsgBoxStyle.Exclamation, "Datos incompletos")
            txtrifprov.Focus()
            Return
        End If
        If db1.Rows.Count = 0 Then
            MsgBox("No puede almacenar una Orden sin los datos de compra", MsgBoxStyle.Exclamation, "Datos incompletos")
            Cmbtipoproducto.Focus()
            Return
        End If
        If Not IsNumeric(txtivaret.Text) Then txtivaret.Text = 0
        If Not IsNumeric(txtislr.Text) Then txtislr.Text = 0


        If GuardaOrdenCompraAqui() Then
            lbldate.Text = Main.LblFecaja.Text

            Txtordensita.Text = lblordennro.Text
            If Val(lblordennro.Text) > imaxlejos Then imaxlejos = Val(lblordennro.Text)
            MostrarOrdensitas(Val(lblordennro.Text))
            Lockpanel(True)
            lockFunciones(True)

            tlsave.Enabled = False
            tlcancel.Enabled = False
            tledit.Enabled = True
            tlnew.Enabled = True
            tlquitartodo.Enabled = False
            tldevol1.Enabled = False
            TlEditProd.Enabled = False
            EsMuyNuevo = 0
        End If
    End Sub
    ''' <summary>
    ''' Passing 0 shows the highest known number, `imaxlejos`. If no `.Ddo` file exists for the
    ''' number, the number box changes but the rest of the form is left untouched. The folder is
    ''' created when absent.
    ''' </summary>
    Public Sub MostrarOrdensitas(ByVal inumerped As Integer)
        If inumerped = 0 Then
            Txtordensita.Text = imaxlejos
        Else
            Txtordensita.Text = inumerped
        End If

        Dim RutaOrdensita As String = RutaMain.ToString & EmpFolder & "OrBuy\"
        If Not My.Computer.FileSystem.DirectoryExists(RutaOrdensita) Then
            My.Computer.FileSystem.CreateDirectory(RutaOrdensita)
        End If
        Dim RutaOrdensitafile As String = RutaOrdensita & Txtordensita.Text & ".Ddo"
        If Not My.Computer.FileSystem.FileExists(RutaOrdensitafile) Then
            Return
        End If

        AbrirOrdensitas(Val(Txtordensita.Text))
    End Sub
    ''' <summary>
    ''' Returns False without touching the form when the file is missing. Otherwise it clears the
    ''' form and grid and rebuilds them line by line; the first character selects the record type,
    ''' and lines starting with any other character are ignored. Callers pass a number, so 15
    ''' becomes the path ending in `15.Ddo`.
    ''' </summary>
    Friend Function AbrirOrdensitas(ByVal enfile As String) As Boolean
        Dim RutaOrdensita As String = RutaMain.ToString & EmpFolder & "OrBuy\"
        If Not My.Computer.FileSystem.DirectoryExists(RutaOrdensita) Then
            My.Computer.FileSystem.CreateDirectory(RutaOrdensita)
        End If
        Dim RutaOrdensitafile As String = RutaOrdensita & enfile & ".Ddo"
        If Not My.Computer.FileSystem.FileExists(RutaOrdensitafile) Then
            Return False
        End If
        Try
            LimpiarTodo()
            db1.Rows.Clear()
            Dim messextra As String = ""
            Dim linea As New StringBuilder
            ' Uses the fixed file number 1, so no other handle with that number may be open while
            ' this runs. The Catch closes it on failure.
            FileOpen(1, RutaOrdensitafile, OpenMode.Input)
            Do While Not EOF(1)
                Dim d(20) As String
                linea.Length = 0

                linea.Append(LineInput(1))
                If Microsoft.VisualBasic.Strings.Left(linea.ToString, 1) = "*" Then

                    ' The leading `*` is dropped, and two carets are appended so positions 10 and
                    ' 11 exist even when they were stored empty. `Split` replaces the 21-element
                    ' array with one sized by the line's content.
                    d = Split(Microsoft.VisualBasic.Strings.Mid(linea.ToString & "^^", 2), "^")
                    lblordennro.Text = Val(d(0))
                    lbldate.Text = d(1)
                    txtidprov.Text = d(2)
                    txtrifprov.Text = d(3)
                    txtprov.Text = d(4)
                    txtdir.Text = d(5)
                    txtmail.Text = d(6)
                    txttelef.Text = d(7)
                    ' A currency id above 100 is replaced with 0 before it is turned into a name.
                    If Val(d(8)) > 100 Then
                        d(8) = 0
                    End If
                    cmbtipomenda.Text = DevMonedaSTR(CInt(Val(d(8))))

                    Label23.Text = LoStatusOrdenCompraSTR(CInt(Val(d(9))))

                    ' Statuses 2 and 3 append the document number and date from positions 10 and
                    ' 11 to the window title.
                    If Val(d(9)) = 2 Or Val(d(9)) = 3 Then
                        messextra = " " & Label23.Text & " en Documento # " & d(10) & " de fecha " & d(11)
                    End If

                    DeterminaElCambio()
                ElseIf Microsoft.VisualBasic.Strings.Left(linea.ToString, 1) = "~" Then
                    d = Split(Microsoft.VisualBasic.Strings.Mid(linea.ToString & "^", 2), "^")
                    txtivaret.Text = My_Formati(d(0), decTot, 1)
                    txtislr.Text = My_Formati(d(1), decTot, 1)

                    cmbmedio.Text = d(2)
                    txtref.Text = d(3)
                    txtdetails.Text = d(4)
                    cmbdefine.Text = d(5)
                    nudays.Value = Val(d(6))
                    txtobservaciones.Text = d(7)

                    mostrardetallito()
                ElseIf Microsoft.VisualBasic.Strings.Left(linea.ToString, 1) = "{" Then
                    ' Item lines are tab-separated with 14 fields. Eight tabs are appended, but
                    ' positions 9 and 10 go through `CDbl`, so an empty value there throws, and
                    ' the whole open then returns False with the form partly filled. The quantity
                    ' uses decimals chosen from the unit in position 7.
                    d = Split(Microsoft.VisualBasic.Strings.Mid(linea.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, 2), vbTab)

                    db1.Rows.Add(My_Formati(d(0), DevFormatoUnidadINT(d(7)), 1), d(1), d(2), d(3), d(4), My_Formati(d(5), decTot, 1), My_Formati(d(6), decTot, 1), d(7), d(8), CDbl(d(9)), CDbl(d(10)), d(11), Val(d(12)), Val(d(13)))

                End If

            Loop
            FileClose(1)

            tledit.Enabled = True
            tlquitartodo.Enabled = True
            Text = "Orden de Compra Número # " & Txtordensita.Text & messextra

            ' Totals are recalculated from the rebuilt grid rather than read from the file.
            SumaOrden()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' True enables the navigation buttons, number box and search, which is browse mode; False
    ''' disables them while an order is being edited.
    ''' </summary>
    Public Sub Lockpanel(ByVal fc As Boolean)
        t1.Enabled = fc
        t2.Enabled = fc
        t3.Enabled = fc
        t4.Enabled = fc
        Txtordensita.Enabled = fc
        tlfind.Enabled = fc
    End Sub
    ''' <summary>
    ''' Editing requires a saved order (nonzero number), `EsMuyNuevo` not equal to 1, a Yes answer,
    ''' and `HrespA` being True after the `Seguro` call. The check box is set in code, so `ReadOnly`
    ''' is applied directly because the Focused guard skips the handler.
    ''' </summary>
    Private Sub Tledit_Click(sender As Object, e As EventArgs) Handles tledit.Click
        If EsMuyNuevo = 1 Then Return
        If Val(lblordennro.Text) = 0 Then Return
        Dim MB As Short = MsgBox("¿Desea Modificar la información de esta Orden de Compra?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar Orden de Compra")

        If MB = MsgBoxResult.No Then Return
        Seguro(117, "Editando Orden de Compra #" & lblordennro.Text)
        If Not HrespA Then Return
        Text = "Editando Orden de Compra #" & lblordennro.Text
        lockFunciones(False)
        Lockpanel(False)
        tlsave.Enabled = True
        tlcancel.Enabled = True
        tledit.Enabled = False
        tlnew.Enabled = False

        chkexiste.CheckState = CheckState.Checked
        txtconcepto.ReadOnly = True
        SumaOrden()
        txtrifprov.Focus()
    End Sub
    ''' <summary>
    ''' The four navigation buttons pass 0 for first (`t1`), 1 for previous (`t2`), 2 for next
    ''' (`t3`) and 3 for last (`t4`) to `SearchOrderByNumber`.
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As Object, e As EventArgs) Handles t1.Click
        SearchOrderByNumber(0)
    End Sub
    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles t4.Click
        SearchOrderByNumber(3)
    End Sub
    Private Sub ToolStripButton10_Click(sender As Object, e As EventArgs) Handles t2.Click
        SearchOrderByNumber(1)
    End Sub
    Private Sub T3_Click(sender As Object, e As EventArgs) Handles t3.Click
        SearchOrderByNumber(2)
    End Sub

    Private Sub Tlfind_Click(sender As Object, e As EventArgs) Handles tlfind.Click
        ListOc.Preparic(0)
        ListOc.Tag = "12"
        ListOc.ShowDialog()
    End Sub

    ''' <summary>
    ''' Computes the target number and opens it. Previous stops when the box is below 1 and never
    ''' goes under 1: from 1 it computes 0, which becomes 1. Next is capped at `imaxlejos`: with box
    ''' 5 and limit 5 it stays at 5. Last reloads `imaxlejos` from the sequence first. `Return
    ''' Nothing` yields 0, and the callers ignore it.
    ''' </summary>
    Private Function SearchOrderByNumber(ByVal elo As Short) As Integer
        Dim inumer As Integer
        If elo = 0 Then
            inumer = 1
        ElseIf elo = 1 Then
            If Val(Txtordensita.Text) < 1 Then Return Nothing
            inumer = Val(Txtordensita.Text) - 1
            If inumer < 1 Then inumer = 1
        ElseIf elo = 2 Then
            inumer = Val(Txtordensita.Text) + 1
            If inumer >= imaxlejos Then inumer = imaxlejos
        ElseIf elo = 3 Then
            imaxlejos = Val(LoadSecuencial_Numbers("n"c))
            inumer = imaxlejos
        End If
        Txtordensita.Text = Val(inumer)

        ' With no orders, last gives 0, so nothing is opened.
        If Txtordensita.Text = 0 Then
            Return Nothing
        End If

        ' A missing or unreadable order resets the form to an empty, unsaved one in the default
        ' currency `Mone`, and the title reports the number that was not found.
        If AbrirOrdensitas(Val(Txtordensita.Text)) = False Then

            lblordennro.Text = 0
            Text = "No se encuentra la Orden de Compra # " & inumer
            LimpiarTodo()
            cmbtipomenda.Text = Mone.ToString
            DeterminaElCambio()
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Works only in edit mode (save enabled). It removes the row at `slrow`; any error, such as an
    ''' index outside the grid, is swallowed and totals are left as they were.
    ''' </summary>
    Private Sub Tldevol1_Click(sender As Object, e As EventArgs) Handles tldevol1.Click
        If Not tlsave.Enabled Then Return
        If db1.Rows.Count = 0 Then Return
        Try
            db1.Rows.RemoveAt(slrow)
            SumaOrden()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Works only in edit mode; it empties the grid and recomputes totals.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As Object, e As EventArgs) Handles tlquitartodo.Click
        If Not tlsave.Enabled Then Return
        If db1.Rows.Count = 0 Then Return
        db1.Rows.Clear()
        SumaOrden()
    End Sub
    ''' <summary>
    ''' Printing needs at least one row and a saved number. The two payment lines depend on
    ''' `cmbdefine`: Contado gives medium plus reference and details, Crédito gives "N Días" and an
    ''' empty line, and any other value leaves both empty. Every total label passed to `CDbl` must
    ''' hold numeric text.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        If db1.Rows.Count = 0 Then Return
        If Val(lblordennro.Text) = 0 Then
            MsgBox("¡Debe guardar la Orden de Compra antes de Imprimir!", MsgBoxStyle.Exclamation, "Orden sin número")
            Return
        End If
        Dim elrec As New Facturacion
        Dim forma1 As String = cmbmedio.Text
        Dim forma2 As String = txtref.Text
        If cmbdefine.Text = "Contado" Then
            forma1 = cmbmedio.Text & " " & txtref.Text
            forma2 = txtdetails.Text
        ElseIf cmbdefine.Text = "Crédito" Then
            forma1 = nudays.Value & " Días"
            forma2 = ""
        Else
            forma1 = ""
            forma2 = ""
        End If

        elrec.OrdendeCompra(lblordennro.Text, TipoOrdenCompra.ToString, "", db1, CDbl(LBLSUBtotal.Text), CDbl(lbltotalventa.Text), 0, 0, 0, 0, False, txtprov.Text.ToUpper, txtrifprov.Text, txtdir.Text, txttelef.Text, lbldate.Text, lbldate.Text, txtmail.Text, cmbdefine.Text, forma1, forma2, CDbl(lbltotalventa.Text), lbltotalarticulos.Text, 0, CDbl(lblb1.Text), CDbl(lblb2.Text), CDbl(lblb3.Text), CDbl(lblb4.Text), CDbl(lblex.Text), CDbl(lbli1.Text), CDbl(lbli2.Text), CDbl(lbli3.Text), cmbtipomenda.Text, DevMonedaValorcambioInternaDBL(Mone.ToString), CDbl(lblivaretbs.Text), CDbl(lblislrbs.Text), txtobservaciones.Text, False)
    End Sub


End Class
