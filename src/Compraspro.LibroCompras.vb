' Records a purchase document in the lbcompras table and reports supplier payments, all driven by
' values read directly from this form's controls. AplicaLibroCompras can first delete existing
' rows for the document in lblcompran. It then inserts one row: positive amounts for an invoice
' (ntipodoc 0) or negated amounts for a credit note (ntipodoc 1). The column set depends on
' whether LoDevAmbitoINT returns 1 for cmbambito. Only after a successful insert, and when
' IsAgenteRetIva is set, it writes a tab-separated line through Save_RETENCIÓN_line.
' AgregarPagoyRegistrar passes the id returned by Reportar_Pagos_Proveedores on to
' PosteriorPayProtocolMain, and the remaining handlers only recolour focused inputs or set
' tooltips.
Imports TfhkaNet.IF
Imports merchant
Imports Clinicas.My.Resources
Imports MySql.Data.MySqlClient
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Verification
Imports System.Drawing
Imports RestSharp
Imports System.Drawing.Printing
Imports iTextSharp.text.pdf 'paquete para generar Pdf
Imports iTextSharp.text 'paquete para generar Pdf

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every amount is parsed with CDbl from label or textbox text, so any control holding
    ''' non-numeric text raises an exception partway through. If that happens after the optional
    ''' delete, the old rows are already gone.
    ''' </summary>
    Sub AplicaLibroCompras(borrarAntes As Boolean, ntipodoc As Short)

        ' The delete runs before ntipodoc is checked. A call with borrarAntes True and a type
        ' other than 0 or 1 therefore removes the existing rows and inserts nothing.
        If borrarAntes Then
            CrearVarios("delete from lbcompras where lbref='" & MySqlHelper.EscapeString(lblcompran.Text) & "';", 1)
        End If

        ' lb1 gates the retention step at the end, so it must only become True when an insert
        ' succeeded.
        Dim lb1 = False

        Dim hagolibro As Boolean = False
        If ntipodoc = 0 Or ntipodoc = 1 Then
            hagolibro = True
        End If

        If hagolibro = False Then Exit Sub

        If ntipodoc = 0 Then


            If LoDevAmbitoINT(cmbambito.Text) = 1 Then
                ' In this branch the first tax bracket comes from TextBox4 and TextBox5, and
                ' brackets two to four are written as zero. lbtotalImport is the sum of
                ' lblbaseimporta.Tag and txtivadeimp. The RIF is upper-cased and cut to 22
                ' characters and the name to 150, and lbtipo 0 with an empty lbnafec marks a plain
                ' invoice.
                If CrearVarios("INSERT INTO lbcompras(lbref,lbfecha,lbfechaa,lbrif,lbnombre,lbnfac,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbtotalImport,lbexento,lbbase1,lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbbaseimport,lbivaimport,lbreten,lgasto,lbimport1,lbimport2) VALUES('" & MySqlHelper.EscapeString(lblcompran.Text) & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtrifprov.Text.ToUpper, 22)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 150)) & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "',0,0,''," & PrepararMontosDBLparaDB(CDbl(Label81.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lblbaseimporta.Tag) + CDbl(txtivadeimp.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbltotalgravemnes.Tag)) & "," & PrepararMontosDBLparaDB(CDbl(TextBox4.Text)) & "," & PrepararMontosDBLparaDB(CDbl(TextBox5.Text)) & "," & PrepararMontosDBLparaDB(0) & "," & PrepararMontosDBLparaDB(0) & "," & PrepararMontosDBLparaDB(0) & "," & PrepararMontosDBLparaDB(0) & "," & PrepararMontosDBLparaDB(0) & "," & PrepararMontosDBLparaDB(0) & "," & PrepararMontosDBLparaDB(Iva1) & "," & PrepararMontosDBLparaDB(Iva2) & "," & PrepararMontosDBLparaDB(Iva3) & "," & PrepararMontosDBLparaDB(Iva4) & "," & PrepararMontosDBLparaDB(CDbl(lblbaseimporta.Tag)) & "," & PrepararMontosDBLparaDB(CDbl(lblivaimporta.Text)) & ",0,0," & PrepararMontosDBLparaDB(CDbl(lbl5.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lblfinaligtf.Text)) & ");", 0) Then
                    lb1 = True
                End If
            Else
                ' Outside ambit 1 the four base/tax pairs come from lbl1..lbl4 and lbli1..lbli4,
                ' and the import columns are left out of the column list entirely.
                If CrearVarios("INSERT INTO lbcompras(lbref,lbfecha,lbfechaa,lbrif,lbnombre,lbnfac,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbexento,lbbase1,lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbreten,lgasto,lbimport1,lbimport2) VALUES('" & MySqlHelper.EscapeString(lblcompran.Text) & "','" & FechaFormatedYMD(txtdateemite.Value) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtrifprov.Text.ToUpper, 22)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 150)) & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "',0,0,''," & PrepararMontosDBLparaDB(CDbl(lbltotalcompra.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lblex.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbl4.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli4.Text)) & "," & PrepararMontosDBLparaDB(Iva1) & "," & PrepararMontosDBLparaDB(Iva2) & "," & PrepararMontosDBLparaDB(Iva3) & "," & PrepararMontosDBLparaDB(Iva4) & ",0,0," & PrepararMontosDBLparaDB(CDbl(lbl5.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lblfinaligtf.Text)) & ");", 0) Then lb1 = True
            End If

        ElseIf ntipodoc = 1 Then

            ' lbl99 records this branch's insert result separately, so the follow-up lookup on the
            ' original invoice only runs when the credit note row exists.
            Dim lbl99 As Boolean = False

            If LoDevAmbitoINT(cmbambito.Text) = 1 Then

                ' A credit note stores an empty lbnfac, puts the document number in lbnnc and the
                ' affected invoice from txtna in lbnafec, with lbtipo 1. Amounts are negated by
                ' prefixing the literal "-". For example, if PrepararMontosDBLparaDB yields 150.00
                ' for the total, the SQL value becomes -150.00. The Iva1..Iva4 rates are written
                ' without the sign.
                If CrearVarios("INSERT INTO lbcompras(lbref,lbfecha,lbfechaa,lbrif,lbnombre,lbnfac,lbnnc,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbtotalImport,lbexento,lbbase1,lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbbaseimport,lbivaimport,lbreten,lgasto,lbimport1,lbimport2) VALUES('" & MySqlHelper.EscapeString(lblcompran.Text) & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtrifprov.Text.ToUpper, 22)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 150)) & "','" & "" & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "',1,0,'" & MySqlHelper.EscapeString(txtna.Text) & "'," & "-" & PrepararMontosDBLparaDB(CDbl(Label81.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lblbaseimporta.Tag) + CDbl(txtivadeimp.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbltotalgravemnes.Tag)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(TextBox4.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(TextBox5.Text)) & "," & "-" & PrepararMontosDBLparaDB(0) & "," & "-" & PrepararMontosDBLparaDB(0) & "," & "-" & PrepararMontosDBLparaDB(0) & "," & "-" & PrepararMontosDBLparaDB(0) & ",-0,-0," & PrepararMontosDBLparaDB(Iva1) & "," & PrepararMontosDBLparaDB(Iva2) & "," & PrepararMontosDBLparaDB(Iva3) & "," & PrepararMontosDBLparaDB(Iva4) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lblbaseimporta.Tag)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(txtivadeimp.Text)) & ",-0,0,-" & PrepararMontosDBLparaDB(CDbl(lbl5.Text)) & ",-" & PrepararMontosDBLparaDB(CDbl(lblfinaligtf.Text)) & ");", 0) Then
                    lbl99 = True
                End If

            Else

                If CrearVarios("INSERT INTO lbcompras(lbref,lbfecha,lbfechaa,lbrif,lbnombre,lbnfac,lbnnc,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbexento,lbbase1,lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbreten,lgasto,lbimport1,lbimport2) VALUES('" & MySqlHelper.EscapeString(lblcompran.Text) & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtrifprov.Text.ToUpper, 22)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 150)) & "','" & "" & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "',1,0,'" & MySqlHelper.EscapeString(txtna.Text) & "'," & "-" & PrepararMontosDBLparaDB(CDbl(lbltotalcompra.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lblex.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbl1.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbli1.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbl2.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbli2.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbl3.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbli3.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbl4.Text)) & "," & "-" & PrepararMontosDBLparaDB(CDbl(lbli4.Text)) & "," & PrepararMontosDBLparaDB(Iva1) & "," & PrepararMontosDBLparaDB(Iva2) & "," & PrepararMontosDBLparaDB(Iva3) & "," & PrepararMontosDBLparaDB(Iva4) & ",0,0,-" & PrepararMontosDBLparaDB(CDbl(lbl5.Text)) & ",-" & PrepararMontosDBLparaDB(CDbl(lblfinaligtf.Text)) & ");", 0) Then lbl99 = True

            End If

            If lbl99 = True Then
                ' CInt on txtidprov throws if the supplier id field is not numeric. lb1 is set
                ' regardless of what the lookup returns.
                Dim fac01 As Short = BuscarFacturaCompraOriginal(txtna.Text, CInt(txtidprov.Text), CDbl(lbltotalcompra.Text), txtnumfac.Text)
                lb1 = True
            End If

        End If

        ' The retention line is written only when both the flag is set and a row was inserted
        ' above.
        If IsAgenteRetIva = True Then
            If lb1 = True Then
                ' The default text applies to credit notes. An invoice becomes "01 Factura", or
                ' "05 Forma Importación" when the ambit is 1.
                Dim esnc As String = "03 Nota de Crédito"

                If ntipodoc = 0 Then
                    esnc = "01 Factura"
                    If LoDevAmbitoINT(cmbambito.Text) = 1 Then
                        esnc = "05 Forma Importación"
                    End If
                End If

                If LoDevAmbitoINT(cmbambito.Text) = 1 Then

                    ' The first argument is the company RIF with hyphens removed and trimmed, e.g.
                    ' "J-123-4" becomes "J1234". The tab-separated fields run: date, "C", document
                    ' type, supplier RIF, document number, control, affected document, total,
                    ' base, bracket amounts, rate, tax, company RIF, 0, lbl5 and lblfinaligtf.
                    Save_RETENCIÓN_line(Trim(Replace(RifEmpresa.ToString, "-", "")), txtdateemite.Text & vbTab & "C" & vbTab & esnc _
                            & vbTab & txtrifprov.Text _
                            & vbTab & txtnumfac.Text & vbTab & txtcontrol.Text & vbTab & txtna.Text _
                            & vbTab & Format(CDbl(Label81.Text), "0.00") _
                            & vbTab & Format(CDbl(lbltotalgravemnes.Tag), "0.00") _
                            & vbTab & Format(CDbl(TextBox4.Text), "0.00") _
                            & vbTab & Iva1 & vbTab & Format(CDbl(TextBox5.Text), "0.00") & vbTab & RifEmpresa.ToString & vbTab & 0 & vbTab & lbl5.Text & vbTab & lblfinaligtf.Text)

                Else

                    ' Only the first bracket with a positive tax amount is written. For example,
                    ' with lbli1 = 0 and lbli2 = 16, the line uses lbl2 and Iva2 and ignores
                    ' brackets three and four. If all four are zero, no line is written at all.
                    If CDbl(lbli1.Text) > 0 Then

                        Save_RETENCIÓN_line(Trim(Replace(RifEmpresa.ToString, "-", "")), txtdateemite.Text & vbTab & "C" & vbTab & esnc _
                            & vbTab & txtrifprov.Text _
                            & vbTab & txtnumfac.Text & vbTab & txtcontrol.Text & vbTab & txtna.Text _
                            & vbTab & Format(CDbl(lbltotalcompra.Text), "0.00") _
                            & vbTab & Format(CDbl(lblex.Text), "0.00") _
                            & vbTab & Format(CDbl(lbl1.Text), "0.00") _
                            & vbTab & Iva1 & vbTab & Format(CDbl(lbli1.Text), "0.00") & vbTab & RifEmpresa.ToString & vbTab & 0 & vbTab & lbl5.Text & vbTab & lblfinaligtf.Text)

                    ElseIf CDbl(lbli2.Text) > 0 Then

                        Save_RETENCIÓN_line(Trim(Replace(RifEmpresa.ToString, "-", "")), txtdateemite.Text & vbTab & "C" & vbTab & esnc _
                            & vbTab & txtrifprov.Text _
                            & vbTab & txtnumfac.Text & vbTab & txtcontrol.Text & vbTab & txtna.Text _
                            & vbTab & Format(CDbl(lbltotalcompra.Text), "0.00") _
                            & vbTab & Format(CDbl(lblex.Text), "0.00") _
                            & vbTab & Format(CDbl(lbl2.Text), "0.00") _
                            & vbTab & Iva2 & vbTab & Format(CDbl(lbli2.Text), "0.00") & vbTab & RifEmpresa.ToString & vbTab & 0 & vbTab & lbl5.Text & vbTab & lblfinaligtf.Text)


                    ElseIf CDbl(lbli3.Text) > 0 Then

                        Save_RETENCIÓN_line(Trim(Replace(RifEmpresa.ToString, "-", "")), txtdateemite.Text & vbTab & "C" & vbTab & esnc _
                            & vbTab & txtrifprov.Text _
                            & vbTab & txtnumfac.Text & vbTab & txtcontrol.Text & vbTab & txtna.Text _
                            & vbTab & Format(CDbl(lbltotalcompra.Text), "0.00") _
                            & vbTab & Format(CDbl(lblex.Text), "0.00") _
                            & vbTab & Format(CDbl(lbl3.Text), "0.00") _
                            & vbTab & Iva3 & vbTab & Format(CDbl(lbli3.Text), "0.00") & vbTab & RifEmpresa.ToString & vbTab & 0 & vbTab & lbl5.Text & vbTab & lblfinaligtf.Text)


                    ElseIf CDbl(lbli4.Text) > 0 Then

                        Save_RETENCIÓN_line(Trim(Replace(RifEmpresa.ToString, "-", "")), txtdateemite.Text & vbTab & "C" & vbTab & esnc _
                            & vbTab & txtrifprov.Text _
                            & vbTab & txtnumfac.Text & vbTab & txtcontrol.Text & vbTab & txtna.Text _
                            & vbTab & Format(CDbl(lbltotalcompra.Text), "0.00") _
                            & vbTab & Format(CDbl(lblex.Text), "0.00") _
                            & vbTab & Format(CDbl(lbl4.Text), "0.00") _
                            & vbTab & Iva4 & vbTab & Format(CDbl(lbli4.Text), "0.00") & vbTab & RifEmpresa.ToString & vbTab & 0 & vbTab & lbl5.Text & vbTab & lblfinaligtf.Text)


                    End If

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' The registered amount is lblpagado. The sign and description passed on depend on whether the
    ''' document type resolves to 1.
    ''' </summary>
    Private Sub AgregarPagoyRegistrar()

        Dim enchufe As String = "+"
        Dim campoTEXT As String = ""

        ' Type 1 is described as a return with "+". Any other type is a payment with "-", and the
        ' supplier name is cut to 7 characters followed by "...".
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            campoTEXT = " Devolución NCD (" & lblfact1.Text & ") Proveedor: " & txtrifprov.Text & "-" & Microsoft.VisualBasic.Left(lblprov1.Text, 7) & "..."
            enchufe = "+"

        Else
            enchufe = "-"
            campoTEXT = " Pago Documento (" & lblfact1.Text & ") Proveedor: " & txtrifprov.Text & "-" & Microsoft.VisualBasic.Left(lblprov1.Text, 7) & "..."


        End If


        ' The returned id must be obtained before the next call, which links its entry to this
        ' payment record. The memo joins the purchase number, "***Compra***" and the paid amount.
        Dim idenxpagoprov As Integer = Reportar_Pagos_Proveedores(txtidprov.Text, Main.LblFecaja.Text, "Pagado en: " & lblpgonc.Text, CDbl(lblpagado.Text), lblfact1.Text, txtdateemite.Text, "Procesado", lblcompran.Text & "***Compra***" & CDbl(lblpagado.Text), "Documento Unico")

        ' Val turns a non-numeric supplier id or lblchequestyle into 0 instead of throwing, unlike
        ' the CInt used in AplicaLibroCompras.
        PosteriorPayProtocolMain(lblfulprot.Text, campoTEXT, enchufe, Val(txtidprov.Text), True, Val(lblchequestyle.Text), idenxpagoprov, True, 2, "PFP")


    End Sub

    ''' <summary>
    ''' Restoring the window colour only while enabled leaves a disabled box with its disabled
    ''' appearance.
    ''' </summary>
    Private Sub txtsearch_LostFocus(sender As Object, e As EventArgs) Handles txtsearch.LostFocus
        If txtsearch.Enabled Then
            txtsearch.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' Paired with the LostFocus handler above: green marks the active field and is cleared when
    ''' focus leaves.
    ''' </summary>
    Private Sub txtsearch_GotFocus(sender As Object, e As EventArgs) Handles txtsearch.GotFocus
        If txtsearch.Enabled Then
            txtsearch.BackColor = System.Drawing.Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Restores the default background when the combo loses focus, but only while it is enabled,
    ''' mirroring the GotFocus handler below.
    ''' </summary>
    Private Sub cmbunidas_LostFocus(sender As Object, e As EventArgs) Handles cmbunidas.LostFocus

        If cmbunidas.Enabled Then cmbunidas.BackColor = System.Drawing.SystemColors.Window

    End Sub

    Private Sub cmbunidas_GotFocus(sender As Object, e As EventArgs) Handles cmbunidas.GotFocus

        ' The system clipboard is emptied every time this combo gains focus, whether or not the
        ' combo is enabled.
        Clipboard.Clear()
        If cmbunidas.Enabled Then cmbunidas.BackColor = System.Drawing.Color.LightGreen

    End Sub

    Private Sub txtlote_GotFocus(sender As Object, e As EventArgs) Handles txtlote.GotFocus
        ' A read-only lot box gets neither highlight nor selection. When editable, all existing
        ' text is selected so typing replaces it.
        If txtlote.ReadOnly = False Then
            If txtlote.Text <> "" Then
                txtlote.SelectionStart = 0
                txtlote.SelectionLength = txtlote.Text.Length
            End If
            txtlote.BackColor = System.Drawing.Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Only an editable lot box had its colour changed on focus, so only then is it reset.
    ''' </summary>
    Private Sub txtlote_LostFocus(sender As Object, e As EventArgs) Handles txtlote.LostFocus
        If txtlote.ReadOnly = False Then
            txtlote.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    Private Sub PictureBox2_MouseHover(sender As Object, e As EventArgs) Handles PictureBox2.MouseHover

        ' The tooltip explains prorating indirect charges over the base amount. For example, 50 in
        ' charges over a base of 1000 gives a distribution factor of 0.05.
        Dim mensaje As String = "Monto Base o SubTotal antes de los impuestos sobre el cual se" & vbNewLine &
                  "realizarán los Cálculos de Flete y otros conceptos aplicables" & vbNewLine &
                  "que alteren el costo unitario de los productos." & vbNewLine & vbNewLine &
                  "Logica de Aplicación: Consiste en distribuir los cargos" & vbNewLine &
                  "indirectos sobre el costo del Producto." & vbNewLine & vbNewLine &
                  "Formula Aplicada: Cargo Indirecto / Monto Base=factor de " & vbNewLine &
                  "Distribución."

        ' tpl1 is shared by both picture boxes, so the title and icon are reassigned on every
        ' hover to match the box under the pointer.
        tpl1.SetToolTip(Me.PictureBox2, mensaje)
        tpl1.ToolTipTitle = "Monto de Prorrateo"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub PictureBox3_MouseHover(sender As Object, e As EventArgs) Handles PictureBox3.MouseHover

        ' Describes the application date that is written to lbfechaa in the purchase ledger.
        Dim mensaje As String = "Indica la fecha de aplicación del Documento en el libro de Compras"

        tpl1.SetToolTip(Me.PictureBox3, mensaje)
        tpl1.ToolTipTitle = "Fecha de Registro"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

End Class
