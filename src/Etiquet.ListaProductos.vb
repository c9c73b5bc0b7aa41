' Loads stocked products into the label grid Db1 and converts each price into the currency shown
' in lblmoneda. It also formats the label date, lets the user pick a background image and overlays
' that image half-transparent, and opens lookup forms or prints a sample label. TraerTodos and
' AddEjemplo each refill Db1 and then call sumar1, so totals always follow the grid. AddEjemplo
' then prints and empties Db1, so anything loaded before a sample print is lost. lblmoneda is
' shared state: tlmonec_Click sets it and TraerTodos reads it to choose the second conversion.
Imports zxing
Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    Private Sub TraerTodos()
        ' If the connection fails the method returns silently and the grid keeps whatever rows it
        ' already had.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Sub

        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Only rows with pden other than 1 and positive stock are listed, in alphabetical order by
        ' description.
        MyCommand.CommandText = "select pcode, preferencia, pdescribe, pventa1,pventa2,pventa3,pventa4,pventa5, piva, pmoneydif,ptasac,pempaque,pmaxp2,pmaxp3 FROM productos WHERE pden <> 1 and pexiste >0 order by pdescribe asc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            ' The grid is cleared before the loop, so an exception part-way leaves only the rows
            ' added so far, which are then totalled by sumar1.
            Db1.Rows.Clear()
            Dim j As Integer = 0
            For j = 0 To MyData.Rows.Count - 1
                ' Val turns an empty or non-numeric pmoneydif into currency index 0.
                Dim monede As Integer = Val(MyData.Rows(j).Item("pmoneydif").ToString)
                Dim cambio As Double = DevMonedaValorcambioInternaDBL(DevMonedaSTR(monede))
                Dim KTasac As Double = Reemplazardecimales(MyData.Rows(j).Item("ptasac").ToString)
                ' A product's own rate replaces the currency's internal rate only when the global
                ' flag is on and the stored rate is above zero; a zero or negative ptasac falls
                ' back to the currency rate.
                If SiTasaCambioxprod = True And KTasac > 0 Then
                    cambio = KTasac
                End If
                Dim precio As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa1").ToString)
                Dim createprecio As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa2").ToString)
                Dim createprecio3 As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa3").ToString)
                Dim createprecio4 As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa4").ToString)
                Dim createprecio5 As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa5").ToString)

                ' All five sale prices go up by the same rate, so they stay in proportion to one
                ' another.
                precio = PriceInDifMoneyUPS(precio, cambio)
                createprecio = PriceInDifMoneyUPS(createprecio, cambio)
                createprecio3 = PriceInDifMoneyUPS(createprecio3, cambio)
                createprecio4 = PriceInDifMoneyUPS(createprecio4, cambio)
                createprecio5 = PriceInDifMoneyUPS(createprecio5, cambio)

                ' A second, downward conversion happens only when the displayed currency differs
                ' from Mone. The product's own rate is reused only when the target currency is the
                ' product's own currency; otherwise the target currency's internal rate applies.
                If lblmoneda.Text <> Mone.ToString Then
                    Dim Kiendda As Double = DevMonedaValorcambioInternaDBL(lblmoneda.Text)
                    If SiTasaCambioxprod = True And KTasac > 0 And lblmoneda.Text = DevMonedaSTR(monede) Then
                        Kiendda = KTasac
                    End If
                    precio = PriceInDifMoneyDownS(precio, Kiendda)
                    createprecio = PriceInDifMoneyDownS(createprecio, Kiendda)
                    createprecio3 = PriceInDifMoneyDownS(createprecio3, Kiendda)
                    createprecio4 = PriceInDifMoneyDownS(createprecio4, Kiendda)
                    createprecio5 = PriceInDifMoneyDownS(createprecio5, Kiendda)
                End If
                ' The wholesale details are packed as pmaxp2;pmaxp3;pempaque, so values 10, 20 and
                ' 6 become "10;20;6".
                Dim DetaMayor As String = MyData.Rows(j).Item("pmaxp2").ToString & ";" & MyData.Rows(j).Item("pmaxp3").ToString & ";" & MyData.Rows(j).Item("pempaque").ToString
                ' Column order is code, description, price 1, quantity, reference, date, tax name,
                ' prices 2 to 5 and then the packed wholesale text. Each label starts with a
                ' quantity of 1.
                Db1.Rows.Add(MyData.Rows(j).Item("pcode").ToString, MyData.Rows(j).Item("pdescribe").ToString, My_Formati(precio, decTot, 1), 1, MyData.Rows(j).Item("preferencia").ToString, date1.Value, _
                             DevTaxNameSTR(Val(MyData.Rows(j).Item("piva").ToString)), My_Formati(createprecio, decTot, 1), My_Formati(createprecio3, decTot, 1), My_Formati(createprecio4, decTot, 1), My_Formati(createprecio5, decTot, 1), DetaMayor)
            Next
            ' The connection is closed before sumar1 on both the success path and the error path.
            CN_Close(CoN)
            sumar1()
        Catch ex As Exception
            CN_Close(CoN)
            sumar1()
            MsgBox("Error al cargar los productos: " & ex.Message, MsgBoxStyle.Exclamation, "Listado de Etiquetas")
        End Try
    End Sub
    ''' <summary>
    ''' Text that is not a date falls back to Main.LblFecaja. "mes/Año" gives MM/yyyy, "año" gives
    ''' the year alone, and any other choice gives dd/MM/yyyy. For example, day 5 and month 3 become
    ''' "05/03/" followed by the year.
    ''' </summary>
    Function GetLaFechaAqui(ByVal ndeta As String) As String
        Dim kguarda As Date
        If IsDate(ndeta) Then
            kguarda = ndeta
        Else
            kguarda = Main.LblFecaja.Text
        End If

        Dim Laxxfecha As String = ""
        If cmbdateformar.Text = "mes/Año" Then
            Laxxfecha = Format(kguarda.Month, "00") & "/" & kguarda.Year
        ElseIf cmbdateformar.Text = "año" Then
            Laxxfecha = kguarda.Year
        Else
            Laxxfecha = Format(kguarda.Day, "00") & "/" & Format(kguarda.Month, "00") & "/" & kguarda.Year
        End If
        Return "Fecha: " & Laxxfecha
    End Function

    Private Sub cmbImagenfondo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImagenfondo.SelectedIndexChanged
        ' This guard stops the handler when the combo's text is set from code, as
        ' escogerImagenfondo does, so the file dialog does not open again.
        If cmbImagenfondo.Focused = False Then Exit Sub

        If cmbImagenfondo.Text = "Ninguna" Then
            lblimagenruta.Text = ""
        ElseIf cmbImagenfondo.Text = "Seleccionar" Then
            escogerImagenfondo()
        End If
    End Sub
    ''' <summary>
    ''' A chosen path is kept only if the file exists. A missing file or an exception resets the
    ''' combo to "Ninguna" and clears the path. Cancelling the dialog leaves both controls
    ''' unchanged.
    ''' </summary>
    Private Sub escogerImagenfondo()
        Dim dlgverimagen As New OpenFileDialog()
        dlgverimagen.Title = "Seleccionar Imagen de fondo "
        dlgverimagen.Filter = "Imagenes (*.Jpg, Png, Gif, Bmp) |*.jpg; *.png; *.Gif; *.bmp"
        Try
            If dlgverimagen.ShowDialog() = DialogResult.OK Then
                lblimagenruta.Text = dlgverimagen.FileName
                If My.Computer.FileSystem.FileExists(lblimagenruta.Text) = True Then
                    cmbImagenfondo.Text = "Imagen actual"
                Else
                    cmbImagenfondo.Text = "Ninguna"
                    lblimagenruta.Text = ""
                End If
            End If
        Catch ex As Exception
            cmbImagenfondo.Text = "Ninguna"
            lblimagenruta.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' The pixels of watermark_bm are rewritten in place, so the caller's bitmap is altered. Every
    ''' pixel gets alpha 128 and keeps its colour.
    ''' </summary>
    Private Sub DrawWatermark(ByVal watermark_bm As Bitmap, ByVal result_bm As Bitmap, ByVal x As Integer, ByVal y As Integer)
        'Este codigo lo ocupo para hacer transparente un imagen en lso labels e imprimirlo a las etiquetas
        For r As Integer = 0 To watermark_bm.Height - 1
            For Kcou As Integer = 0 To watermark_bm.Width - 1
                Dim clr As Color = watermark_bm.GetPixel(Kcou, r)
                watermark_bm.SetPixel(Kcou, r, Color.FromArgb(128, clr.R, clr.G, clr.B))
            Next Kcou
        Next r

        ' The top-left pixel is read after the alpha change, and every pixel with that same colour
        ' becomes fully transparent, so the corner colour acts as the background key.
        watermark_bm.MakeTransparent(watermark_bm.GetPixel(0, 0))

        ' The overlay is drawn at x, y onto result_bm, and the Graphics object is disposed when
        ' the block ends.
        Using my_graphics As Graphics = Graphics.FromImage(result_bm)
            my_graphics.DrawImage(watermark_bm, x, y)
        End Using
    End Sub

    ''' <summary>
    ''' lblquees, set by the two menu items below, chooses between the service list and the product
    ''' search. Setting lblllamada to "Etiquetas" tells the opened form which screen called it.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If lblquees.Text = "Servicios" Then
            ListadoServicios.lblllamada.Text = "Etiquetas"
            ListadoServicios.Text = "Lista de Servicios"
            ListadoServicios.MdiParent = Main
            ListadoServicios.btnadd.Enabled = True
            ListadoServicios.Show()
        Else
            Busqueda.lblllamada.Text = "Etiquetas"
            Busqueda.TlAdd.Enabled = True
            Busqueda.MdiParent = Main
            Busqueda.TextBox1.Focus()
            Busqueda.Show()
        End If
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        lblquees.Text = "Productos"
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        lblquees.Text = "Servicios"
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' Column 3 is the quantity column filled by TraerTodos. Every row is reset to 1 and
        ' counted for the message.
        If Db1.Rows.Count = 0 Then Exit Sub
        Dim i As Integer
        Dim NumMas As Integer = 0
        For i = 0 To Db1.RowCount - 1
            Db1.Item(3, i).Value = 1
            NumMas = NumMas + 1
        Next

        MsgBox("Actualizadas las existencias de " & NumMas & " Etiquetas a la cantidad de 1", MsgBoxStyle.Information, "Listado de Etiquetas modificadas")
    End Sub
    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        If cmbcombo.Text = "" Then
            MsgBox("¡No ha seleccionado ninguna plantilla (Tamaño de Etiquetas)!", MsgBoxStyle.Exclamation, "Datos incompletos")
            Exit Sub
        End If
        ' A zero width or height stops the sample print before the grid is touched.
        If CDbl(txtw.Text) = 0 Or CDbl(txth.Text) = 0 Then
            MsgBox("¡No existe un tamaño de etiqueta valido para Imprimir!", MsgBoxStyle.Exclamation, "Tamaño de etiqueta incorrecto")
            Exit Sub
        End If
        AddEjemplo(False)
    End Sub
    ''' <summary>
    ''' The grid is replaced by one fixed sample row, totalled, printed with the chosen template,
    ''' and then emptied. ToolStripButton5 passes False and ToolStripButton6 passes True, and Imp_E
    ''' receives that value unchanged.
    ''' </summary>
    Public Sub AddEjemplo(ByVal Ndonde As Boolean)
        Db1.Rows.Clear()
        Db1.Rows.Add("12345678910", "Producto de Prueba para Etiqueta", "100,00", 1, "1.1.18", date1.Value, DevTaxNameSTR(1))
        sumar1()
        Imp_E(cmbcombo.Text, Ndonde)
        Db1.Rows.Clear()
    End Sub
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        If cmbcombo.Text = "" Then
            MsgBox("¡No ha seleccionado ninguna plantilla (Tamaño de Etiquetas)!", MsgBoxStyle.Exclamation, "Datos incompletos")
            Exit Sub
        End If
        If CDbl(txtw.Text) = 0 Or CDbl(txth.Text) = 0 Then
            MsgBox("¡No existe un tamaño de etiqueta valido para Imprimir!", MsgBoxStyle.Exclamation, "Tamaño de etiqueta incorrecto")
            Exit Sub
        End If
        AddEjemplo(True)
    End Sub

    ''' <summary>
    ''' lblmoneda holds the selected currency code that TraerTodos uses for conversion.
    ''' lblhidemoneda holds the display name, which is replaced by txtnameotrmone when the currency
    ''' is not Mone and a name has been entered.
    ''' </summary>
    Private Sub tlmonec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlmonec.Click
        lblmoneda.Text = tlmonec.Text
        lblhidemoneda.Text = lblmoneda.Text
        If lblhidemoneda.Text <> Mone.ToString And txtnameotrmone.Text <> "" Then
            lblhidemoneda.Text = txtnameotrmone.Text
        End If
        DeterminaElCambio()
    End Sub

End Class
