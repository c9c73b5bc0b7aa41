' Builds the printer command string for one product label and prepares the label form's option
' lists. PrepareCodeA reads the current grid row of db1 (at index linea) and works out net price,
' tax and total. It then writes the label from the top down: an optional company line, a barcode,
' up to three chosen text lines and a date. The vertical cursor advances after each field. Each
' call also moves a copy counter that decides when linea advances, so repeated calls give each row
' as many labels as its quantity column asks for. The Load handler fills the combo boxes with the
' exact texts PrepareCodeA and the format handler compare against, and the key and focus handlers
' keep those boxes limited to their listed items.
Imports System
Imports System.IO
Imports System.Text

Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Imaging

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    'NEW etiqueta estante
    'DIMESION DE ETIQUETA

    '******************************************************************************************************************************************
    Friend Function PrepareCodeA() As String

        ' Horizontal and vertical origins used in every ^FO field position; only posyit changes as
        ' fields are stacked down the label.
        Dim posxit As Int32 = 0
        Dim posyit As Int32 = 0

        ' fcmm scales every size on the label. The horizontal origin is derived from the label
        ' width: Vwidth 50 gives (103.935 - 22.727) * 2.16 = 175.4, which becomes 175 once stored
        ' in an Int32.
        Dim fcmm As Double = 2.16
        'porcentaje sobre 58 mas 18 90% de acercamiento
        posxit = (103.935 - (Vwidth / 2.2#)) * fcmm
        '*******************************************************************************************************************************************
        Dim mmMoneda As String = Me.txtprex.Text & " " & Me.lblhidemoneda.Text
        ' Tax rate for the row, matched by comparing column 6 with the tax names at indexes 1 to
        ' 3; any other name gives a rate of 0.
        Dim milDato As Double
        If Me.db1.Item(6, linea).Value = DevTaxNameSTR(1) Then : milDato = Iva1 'tasa 1
        ElseIf Me.db1.Item(6, linea).Value = DevTaxNameSTR(2) Then : milDato = Iva2 'tasa 2
        ElseIf Me.db1.Item(6, linea).Value = DevTaxNameSTR(3) Then : milDato = Iva3 'tasa 3
        Else : milDato = 0 'sin tasa
        End If
        '*******************************************************************************************************************************************
        Dim milNeta As Double, milTaxes As Double, milT As Double, ImpresoTotal As String, Iontax As String, milTot As String
        Dim strFilePrice As String = ""
        ' With tax included, the price text carries the tax breakdown and a separate total line is
        ' prepared; without it, only the net price is printed and milTot stays empty.
        If Me.chkiva.CheckState = 1 Then
            ' A row whose tax name equals index 0 carries no tax, so net and total are both the
            ' grid price.
            If Me.db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                Iontax = "PRODUCTO (E) "
                milNeta = db1.Item(2, linea).Value 'unitario
                milTaxes = 0
                milT = milNeta
                ImpresoTotal = Me.txtprex.Text & " " & Iontax
            Else
                'PRODUCTO (A)(B)(C)(o X)
                If yesIva = True Then
                    ' The grid price already includes tax, so it is divided by 1 plus the rate.
                    ' Rate 16 formats as "16.00", becomes "1.16.00", and Val stops at the second
                    ' dot to give 1.16. Removing commas keeps this working where the decimal
                    ' separator is a comma: "16,00" becomes "1.1600". A price of 116 gives net
                    ' 100, tax 16 and total 116.
                    milNeta = My_Formati((db1.Item(2, linea).Value / Val("1." & Replace(Format(milDato, "00.00"), ",", ""))), decTot) 'unitario
                    milTaxes = My_Formati((milNeta * Format(milDato, "00.00")) / 100, decTot) 'unitario
                    milT = My_Formati(db1.Item(2, linea).Value, decTot) 'unitario
                Else
                    ' Here the grid price is net, so tax is added on top: a price of 100 at 16
                    ' gives tax 16 and total 116.
                    milNeta = My_Formati(db1.Item(2, linea).Value, decTot) 'unitario
                    milTaxes = My_Formati((milNeta * Format(milDato, "00.00")) / 100, decTot) 'unitario
                    milT = My_Formati(milNeta + milTaxes, decTot) 'unitario
                End If
                ' Tax text such as " <tax name> 16% <currency>16". It is appended after the net
                ' price in ImpresoTotal.
                Iontax = " " & IVApais.ToString & " " & milDato & "% " & Me.lblhidemoneda.Text & milTaxes 'iva del producto
                ImpresoTotal = Me.txtprex.Text & " " & Me.lblhidemoneda.Text & My_Formati((milNeta), decTot, 1) & " " & Iontax
            End If
            ' Total line: the prefix text, the currency, and the total with thousands separators
            ' and two decimals.
            milTot = mmMoneda & " " & Format(milT, "#,##0.00") & strFilePrice
        Else
            ' Iontax and milTot are left empty, so the price lines below never print a second
            ' total line.
            milNeta = My_Formati(db1.Item(2, linea).Value, decTot) 'unitario
            ImpresoTotal = Me.txtprex.Text & " " & Me.lblhidemoneda.Text & " " & My_Formati(milNeta, decTot, 1) & strFilePrice
            Iontax = ""
            milTot = ""
        End If
        '********************************************************************************************************
        Dim mystring As New StringBuilder
        mystring.Length = 0
        ' ^XA opens the label and ^XZ near the end closes it; every field between them is a ^FO
        ' origin, a font or barcode command, then ^FD data ending in ^FS.
        mystring.Append("^XA")

        'this field is for the heigh of each element you print
        Dim vey As Int32 = Vheigh * fcmm

        ' Company name and tax id take a small fixed font, and the cursor then moves down by 6 *
        ' 2.16, stored as 13.
        If Me.chkdatos.CheckState = 1 Then
            mystring.Append("^FO" & posxit & "," & posyit & "^ADN,9,6^FD" & NombreEmpresa.ToString & " " & RifEmpresa.ToString & "^FS")
            posyit = posyit + (6 * fcmm)
        End If
        ' Worked values: Vwidth 50 gives fcd = 5 * 2.16 = 10.8, stored as 11, so sizecodeW = 11 *
        ' 8 * 2.16 = 190.08.
        Dim fcd As Int32 = (((Vwidth / 10) * fcmm)) 'DIAMETER
        Me.sizecodeW = fcd * 8 * fcmm
        ' The barcode takes half the label height minus 20. For example, Vheigh 30 gives 15 * 2.16
        ' - 20 = 12.4.
        Me.sizecodeH = ((Vheigh / 2) * fcmm) - 20 'ES DE ACUERDO A LOS DEMAS ELEMENTOS QUE POSEA LA ETIQUETA *****
        fcd = fcd / 2
        Dim vnt As StringBuilder
        Dim vntx As FontStyle
        Dim ChangeCodeVal As Int16
        'cada campo que se este imprimiendo sera una altura maxima...
        'barcode 133,399
        If Me.chkbarra.CheckState = 1 Then
            ' The barcode type is chosen from ComboBox1's text. Every branch moves the cursor down
            ' by the barcode height plus 20.
            If ComboBox1.Text = "Code39" Then
                Dim a = New Clinicas.Code39
                mystring.Append("^FO" & posxit & "," & posyit & "^BC3," & sizecodeH & ",Y,N,N^FD" & db1.Item(0, linea).Value & "^FS")
                posyit = posyit + (sizecodeH + 20)
            ElseIf ComboBox1.Text = "Ean13" Then
                ' A code that is not numeric or is shorter than 13 characters is printed with the
                ' same ^BCN field as the default branch.
                If IsNumeric(db1.Item(0, linea).Value) = False Or CStr(db1.Item(0, linea).Value).Length < 13 Then
                    Dim a = New Clinicas.Code128_CharacterSetB
                    mystring.Append("^FO" & posxit & "," & posyit & "^BCN," & sizecodeH & ",Y,N,N^FD" & db1.Item(0, linea).Value & "^FS")
                    posyit = posyit + (sizecodeH + 20)
                Else
                    Dim a = New Clinicas.EAN13
                    ' A numeric code of 13 or more characters only moves the cursor; this branch
                    ' appends no field.
                    posyit = posyit + (sizecodeH + 20)
                End If
            Else
                ' Any unlisted text is written back as "Code128", so the combo shows the type that
                ' is actually printed.
                ComboBox1.Text = "Code128"
                Dim a = New Clinicas.Code128_CharacterSetB
                Dim sizecode As Int32 = sizecodeH * fcmm
                ' In ^BCN the N sets normal orientation and Y prints the human-readable line; the
                ' data is the product code from column 0.
                mystring.Append("^FO" & posxit & "," & posyit & "^BCN," & sizecodeH & ",Y,N,N^FD" & db1.Item(0, linea).Value & "^FS")
                posyit = posyit + (sizecodeH + 20)
            End If
        End If
        vnt = New StringBuilder
        ' Each of the three text lines picks its content by the exact combo text: code from column
        ' 0, description from column 1, reference from column 4, or the computed price.
        If Me.chkl1.CheckState = 1 Then
            Dim moneypriceone As String = "" : Dim strFilePrice1 As String = ""
            If txtli1.Text = ("Codigo") Then
                vnt.Length = 0
                vnt.Append(db1.Item(0, linea).Value)
                vntx = 1
            ElseIf txtli1.Text = ("Descripción") Then
                vnt.Length = 0
                ' Descriptions and references are cut to 30 characters so the line stays on one
                ' row.
                vnt.Append(Strings.Left((db1.Item(1, linea).Value), 30))
                vntx = 0
            ElseIf txtli1.Text = ("Referencia") Then
                vnt.Length = 0
                vnt.Append("Ref: " & Strings.Left((db1.Item(4, linea).Value), 30))
                vntx = 0
            ElseIf txtli1.Text = ("Precio") Then
                vnt.Length = 0
                ' The price line prints ImpresoTotal and keeps milTot so the total can follow on
                ' its own line.
                vnt.Append(ImpresoTotal)
                vntx = 1
                moneypriceone = Iontax
                strFilePrice1 = milTot
                ' ChangeCodeVal records which line holds the price, so only that line appends the
                ' total below itself. It is never reset, so a later line only acts on its own
                ' number.
                ChangeCodeVal = 1
            End If
            'aqui es una fuente por campo
            Dim fcx As Int32 = Convert.ToDouble(Me.nu1.Value) * fcmm
            ' Font width is half the height. nu1 = 10 gives height 21.6, stored as 22, and width
            ' 11; the cursor then moves down by that height.
            Dim fcx1 As Int32 = fcx * 0.5
            mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & vnt.ToString & "^FS")
            posyit = posyit + (fcx)
            ' The total line is printed only when milTot is non-empty, which happens only when tax
            ' is included.
            If ChangeCodeVal = 1 Then
                If strFilePrice1.Length > 0 Then
                    mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & strFilePrice1 & "^FS")
                    posyit = posyit + (fcx)
                End If
            End If
        End If
        ' vnt is shared by all three lines and is cleared only inside a matching branch, so a
        ' combo text that matches none reprints whatever the previous line left in it.
        If Me.chkl2.CheckState = 1 Then
            Dim moneypricetwo As String = "" : Dim strFilePrice2 As String = ""
            If txtli2.Text = ("Codigo") Then
                vnt.Length = 0
                vnt.Append(db1.Item(0, linea).Value)
                vntx = 1
            ElseIf txtli2.Text = ("Descripción") Then
                vnt.Length = 0
                vnt.Append(Strings.Left((db1.Item(1, linea).Value), 30))
                vntx = 0
            ElseIf txtli2.Text = ("Referencia") Then
                vnt.Length = 0
                vnt.Append("Ref: " & Strings.Left((db1.Item(4, linea).Value), 30))
                vntx = 0
            ElseIf txtli2.Text = ("Precio") Then
                vnt.Length = 0
                vnt.Append(ImpresoTotal)
                vntx = 1
                moneypricetwo = Iontax
                strFilePrice2 = milTot
                ChangeCodeVal = 2
            End If
            'aqui es una fuente por campo
            Dim fcx As Int32 = Convert.ToDouble(Me.nu2.Value) * fcmm
            Dim fcx1 As Int32 = fcx * 0.5
            mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & vnt.ToString & "^FS")
            posyit = posyit + (fcx)
            If ChangeCodeVal = 2 Then
                If strFilePrice2.Length > 0 Then
                    mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & strFilePrice2.ToString & "^FS")
                    ' After the total on the second line, the cursor moves down by twice the font
                    ' height rather than once.
                    posyit = posyit + (fcx) * 2
                End If
            End If
        End If
        ' Third line uses the same content rules, sized by nu3.
        If Me.chkl3.CheckState = 1 Then
            Dim moneypricethree As String = "" : Dim strFilePrice3 As String = ""
            If txtli3.Text = ("Codigo") Then
                vnt.Length = 0
                vnt.Append(db1.Item(0, linea).Value)
                vntx = 1
            ElseIf txtli3.Text = ("Descripción") Then
                vnt.Length = 0
                vnt.Append(Strings.Left((db1.Item(1, linea).Value), 30))
                vntx = 0
            ElseIf txtli3.Text = ("Referencia") Then
                vnt.Length = 0
                vnt.Append("Ref: " & Strings.Left((db1.Item(4, linea).Value), 30))
                vntx = 0
            ElseIf txtli3.Text = ("Precio") Then
                vnt.Length = 0
                vnt.Append(ImpresoTotal)
                vntx = 1
                moneypricethree = Iontax
                strFilePrice3 = milTot
                ChangeCodeVal = 3
            End If
            'aqui es una fuente por campo
            Dim fcx As Int32 = Convert.ToDouble(Me.nu3.Value) * fcmm
            Dim fcx1 As Int32 = fcx * 0.5
            mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & vnt.ToString & "^FS")
            posyit = posyit + (fcx)
            If ChangeCodeVal = 3 Then
                If strFilePrice3.Length > 0 Then
                    mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & strFilePrice3.ToString & "^FS")
                    posyit = posyit + (fcx)
                End If
            End If
        End If
        'aqui es mas pequeño
        If Me.chkfecha.CheckState = 1 Then
            Dim getFcdate As String = ""
            ' The date comes from the first 10 characters of column 5; if that is empty, the text
            ' shown on the main form is used instead. Either way it is formatted through
            ' GetLaFechaAqui.
            If Not CStr(db1.Item(5, linea).Value) = "" Then
                getFcdate = Strings.Left(CStr(db1.Item(5, linea).Value), 10)
            Else
                getFcdate = Main.LblFecaja.Text
            End If
            vnt.Length = 0
            vnt.Append(GetLaFechaAqui(getFcdate))
            ' The date uses a fixed 10 by 5 font and does not move the cursor, since it is the
            ' last field.
            Dim fcx As Int32 = 10
            Dim fcx1 As Int32 = fcx * 0.5
            mystring.Append("^FO" & posxit & "," & posyit & "^ADN," & fcx & "," & fcx1 & "^FD" & vnt.ToString & "^FS")
        End If
        ' PorActual counts labels already made for this row; column 3 is the quantity. With
        ' quantity 3, calls run with PorActual 0, 1 and 2, and on the third call linea moves to
        ' the next row and the counter resets to 0.
        If Me.PorActual = Val(db1.Item(3, linea).Value) - 1 Then 'porcion activa vs cant cantidad
            linea += 1 'incrementa la fila
            Me.PorActual = Nothing
        Else
            Me.PorActual += 1
        End If
        mystring.Append("^XZ")
        posyit = CInt(posxit = 10)
        ' The returned string is one complete label, and the shared state in linea and PorActual
        ' already points at the next label to print.
        Return mystring.ToString
    End Function
    Private Sub etiquet_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Local_Cierra()
    End Sub

    Private Sub etiquet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Both currency labels show the main currency. The second one, Label2's "Precio" caption,
        ' is built from lblhidemoneda further below.
        lblmoneda.Text = Mone.ToString
        lblhidemoneda.Text = Mone.ToString

        tlmonea.Text = Mone.ToString
        tlmoneb.Text = Monex1.ToString
        ' The secondary currency label is hidden when that currency is empty or its internal
        ' exchange rate is 0.
        If Monex1.ToString = "" Or DevMonedaValorcambioInternaDBL(Monex1.ToString) = 0 Then : tlmoneb.Visible = False : End If

        '*********************************************
        Dev_Tax_ListAdd(cmbiva) 'ivas
        ' Taxpayers default to the tax name at index 1, and others to index 0.
        If IsContribuyente = True Then
            cmbiva.Text = DevTaxNameSTR(1)
        Else
            cmbiva.Text = DevTaxNameSTR(0) 'de acuerdo la configuracion
        End If
        '********************************************
        cmbcombo.Items.Clear()
        ' These format names are also passed to AplicaRConf when chosen, and the three "Termica
        ' Personalizada" texts are compared by exact value in cmbcombo_SelectedIndexChanged.
        cmbcombo.Items.Add("Carta I 30 Etiq. Hoja (5 x 2.5 cm)")
        cmbcombo.Items.Add("Carta II 50 Etiq. Hoja (3.7 x 2.5 cm)")
        cmbcombo.Items.Add("Carta III 18 Etiq. Hoja (6,7 x 4.2 cm)")
        cmbcombo.Items.Add("Carta IV 4 Etiq. Hoja (10,6 x 13 Cm)")
        cmbcombo.Items.Add("Carta V 2 Etiq. Hoja (21 x 13 Cm)")
        cmbcombo.Items.Add("Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (5,5 cm x 3 cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (5,5 cm x 1,5 cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (3,18 cm x 2,54 cm)")
        cmbcombo.Items.Add("Termica 1 Rollo (2,5 cm x 1,5 cm)")
        cmbcombo.Items.Add("Termica Personalizada")
        cmbcombo.Items.Add("Termica Personalizada Doble (2 x Linea)")
        cmbcombo.Items.Add("Termica Personalizada Triple (3 x Linea)")
        cmbcombo.Items.Add("Ticket por Rollo (57 mm)")
        cmbcombo.Items.Add("Ticket por Rollo (80 mm)")

        '*********************************************
        ComboBox1.Items.Clear()
        ' These texts must match the comparisons in PrepareCodeA's barcode branch; anything else
        ' is treated as Code128.
        ComboBox1.Items.Add("Code128")
        ComboBox1.Items.Add("Code39")
        ComboBox1.Items.Add("Ean13")
        '*********************************************
        cmbpre.Items.Clear()
        cmbpre.Items.Add("Personalizada")
        cmbpre.Items.Add("Estilo 1")
        cmbpre.Items.Add("Estilo 2")
        '*********************************************
        txtli1.Items.Add("Codigo")
        ' The four entries in each line combo are the exact strings PrepareCodeA tests, including
        ' the accent in "Descripción".
        txtli1.Items.Add("Descripción")
        txtli1.Items.Add("Referencia")
        txtli1.Items.Add("Precio")
        '*********************************************
        txtli2.Items.Add("Codigo")
        txtli2.Items.Add("Descripción")
        txtli2.Items.Add("Referencia")
        txtli2.Items.Add("Precio")
        '*********************************************
        txtli3.Items.Add("Codigo")
        txtli3.Items.Add("Descripción")
        txtli3.Items.Add("Referencia")
        txtli3.Items.Add("Precio")
        '*********************************************
        cmbImagenfondo.Items.Clear()
        cmbImagenfondo.Items.Add("Ninguna")
        cmbImagenfondo.Items.Add("Seleccionar")
        cmbImagenfondo.Items.Add("Imagen actual")
        ' No background image is selected by default, and the image path label starts empty.
        cmbImagenfondo.Text = "Ninguna"
        lblimagenruta.Text = ""
        '*********************************************
        Me.Label2.Text = "Precio " & Me.lblhidemoneda.Text
        Me.chkiva.Text = "Incluir Impuesto (" & IVApais.ToString & ")"
        '*********************************************
        lbldress.Text = ""
        Local_inicia()
        '*******************************************************
        Label34.Text = IVApais.ToString
        '*********************************************
        '*********************************************
        mostrarFiles(RutaMain.ToString & EmpFolder & "Servicios\cde\")
        ' The saved template named in lblplantilla is applied only after every list above has been
        ' filled.
        AplicaRConf(lblplantilla.Text)

        '*******************************************************
        EtiquetasOpen(RutaLocal.ToString & "Reserva.prc")
        ' The reserve file is loaded from the local folder, and its name is shown in lblreserva.
        lblreserva.Text = "Reserva.prc"
        '*******************************************************
        Me.Location = New System.Drawing.Point(4, 7)
    End Sub

    ''' <summary>
    ''' Lists the names, without path, of the .prc files directly inside the given folder, creating
    ''' the folder first if it is missing.
    ''' </summary>
    Sub mostrarFiles(dataChet As String)
        list1.Items.Clear()
        ' Any error while creating or reading the folder is swallowed, leaving list1 empty or
        ' partly filled.
        Try
            If My.Computer.FileSystem.DirectoryExists(dataChet) = False Then
                My.Computer.FileSystem.CreateDirectory(dataChet)
            End If
            For Each teMP In My.Computer.FileSystem.GetFiles(dataChet, FileIO.SearchOption.SearchTopLevelOnly, "*.prc")
                Dim o As New IO.FileInfo(teMP)
                list1.Items.Add(o.Name)
            Next
        Catch ex As Exception
        End Try
    End Sub


    Private Sub txtli1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtli1.GotFocus
        ' The system clipboard is emptied when the box gains focus, so a paste inserts nothing and
        ' the text stays one of the listed items.
        My.Computer.Clipboard.Clear()
    End Sub

    Private Sub txtli1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtli1.KeyPress
        ' Every key except Enter is replaced by a null character, so typing cannot change the
        ' selection text that PrepareCodeA compares.
        Select Case e.KeyChar

            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
    End Sub
    '******************************************************************************************************************************************

    Private Sub txtli2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtli2.GotFocus
        My.Computer.Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Same focus and key filtering as txtli1, applied to the second line combo; the same handlers
    ''' follow for the third line, style, barcode and format combos.
    ''' </summary>
    Private Sub txtli2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtli2.KeyPress
        Select Case e.KeyChar

            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
    End Sub

    Private Sub txtli3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtli3.GotFocus
        My.Computer.Clipboard.Clear()
    End Sub

    Private Sub txtli3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtli3.KeyPress
        Select Case e.KeyChar

            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
    End Sub
    '*****************************

    Private Sub cmbpre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbpre.GotFocus
        My.Computer.Clipboard.Clear()
    End Sub

    Private Sub cmbpre_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbpre.KeyPress
        Select Case e.KeyChar

            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
    End Sub


    Private Sub comboBOX1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.GotFocus
        My.Computer.Clipboard.Clear()
    End Sub

    Private Sub combobox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBox1.KeyPress
        Select Case e.KeyChar

            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
    End Sub
    '*********************************
    Private Sub cmbcombo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcombo.GotFocus
        My.Computer.Clipboard.Clear()
    End Sub

    Private Sub cmbcombo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbcombo.KeyPress
        Select Case e.KeyChar

            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
    End Sub

    Private Sub cmbcombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcombo.SelectedIndexChanged
        ' Changes made from code while the combo is not focused, such as when a saved
        ' configuration is applied, are ignored here.
        If Me.cmbcombo.Focused = False Then Exit Sub
        If Me.cmbcombo.Text = "" Then Exit Sub
        AplicaRConf(cmbcombo.Text)
        Me.Label13.Text = ComboBox1.Text
        ' Width and height can be edited only for the three custom thermal formats; every other
        ' format uses fixed sizes.
        If Me.cmbcombo.Text = "Termica Personalizada" Or Me.cmbcombo.Text = "Termica Personalizada Doble (2 x Linea)" Or Me.cmbcombo.Text = "Termica Personalizada Triple (3 x Linea)" Then
            txtw.Enabled = True : txth.Enabled = True
        Else : txtw.Enabled = False : txth.Enabled = False
        End If
        ' adjustetiquet runs after the format, the barcode label and the size boxes have been
        ' updated.
        adjustetiquet() 'mas que nada de ahora en adelante no renderisar mas nada y pasar los valores directo
        '*****************************
    End Sub
End Class
