' Lays out a payment receipt on a ticket printer through two PrintPage handlers. One handler uses
' proportional Arial, measures each line height, and aligns captions and values in columns. The
' other uses fixed-pitch Consolas with a constant 15-unit line step and wraps text by character
' count. Both handlers take captions from a new ReciboDatos and values from Me.TemporalObject,
' advance the shared vertical cursor Cory after each row, then reset Cory to 20 and end the job
' after one page. ReciboPos stores the payment detail in VarIstrD, prints to the named printer
' through ReciboPosV, and returns 1 on success or 0 on failure.
Imports System.Media
Imports System.Windows.Forms.ListView
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports ZXing
Imports System.Web.Script.Serialization
Imports TFHKA
Partial Public Class Facturacion
    ''' <summary>
    ''' Draws the receipt for one page, measuring each row with the Arial font it was drawn in. The
    ''' receipt values in Me.TemporalObject must be filled before printing starts, because this
    ''' handler only reads them.
    ''' </summary>
    Private Sub RecibosTicketBest(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim Font As New Font("Arial", 12, FontStyle.Bold)
        Dim FontNombre As String = "Arial"
        Dim FontSize2 As New Font(FontNombre, 8, FontStyle.Bold)
        Dim formato As New StringFormat()
        Dim centrado As New StringFormat(StringFormatFlags.NoClip)
        Dim derecha As New StringFormat(StringFormatFlags.NoClip)
        centrado.Alignment = StringAlignment.Center
        derecha.Alignment = StringAlignment.Near
        formato.Alignment = StringAlignment.Far
        ' Sets the top margin from the option at index 17, in steps of 20 units, so an option
        ' value of 3 starts the header at Y=60.
        Cory = Plt_Opciones(17) * 20
        Me.CorX = 0
        Dim Xt As Integer = 40
        Dim Ancho As Integer = 280
        ' TipoTicket 0 selects the wide layout (280 units, Xt 40). Any other value selects the
        ' narrow one (190, 30). Both numbers go to the header routine, and Ancho also drives the
        ' column splits below.
        If TipoTicket = 0 Then
            Ancho = 280
            Xt = 40
        Else
            Ancho = 190
            Xt = 30
        End If

        ' The header routine draws at the current cursor and returns the Y just below what it
        ' drew, so every later row stacks under it.
        Me.Cory = TituloReportesTicket_Best(ev, Cory, CorX, Xt, Ancho, 1)
        Dim Recibotmp As New ReciboDatos
        ' A rectangle the full ticket width, combined with the centred format, centres the receipt
        ' number on the ticket.
        Dim rec As New Rectangle(CorX, Cory, Ancho, Font.GetHeight(ev.Graphics))
        ' Val then Format pads to six digits, so NreciboX "42" prints as 000042 and a non-numeric
        ' value prints as 000000.
        ev.Graphics.DrawString(Recibotmp.reciboNro & Format(Val(NreciboX), "000000"), Font, Brushes.Black, rec, centrado)
        ' Advancing two line heights leaves one blank line under the receipt number.
        Me.Cory += Font.GetHeight(ev.Graphics) * 2
        Dim A = 0
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ' Name, ID and concept are stacked: a regular caption at x=0, then the bold value on the
        ' next line indented 20 units. The line advance always uses the font just drawn.
        ev.Graphics.DrawString(Recibotmp.nombre, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.nombre, Font, Brushes.Black, A + 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Recibotmp.rifCedula, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.rifCedula, Font, Brushes.Black, A + 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 5
        Font = New System.Drawing.Font(FontNombre, 12, FontStyle.Regular)
        ev.Graphics.DrawString(Recibotmp.concepto, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        Font = New System.Drawing.Font(FontNombre, 12, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.concepto, Font, Brushes.Black, A + 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) * 2
        ' Splits the ticket into a caption column and a value column at half its width. Captions
        ' use formato (Far) and so end at x=A, and values start at A+20. For example, Ancho 280
        ' gives A=140 with values at 160, and Ancho 190 gives 95 and 115.
        A = Ancho / 2

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ' With a point and Far alignment, DrawString right-aligns the text so that it ends at that
        ' X rather than starting there.
        ev.Graphics.DrawString(Recibotmp.fechaEmite, Font, Brushes.Black, A, Me.Cory, formato)
        Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.fechaEmite, Font, Brushes.Black, A + 20, Me.Cory)
        ' The row advance uses the height of the 11-point value font, which is taller than the
        ' 10-point caption, plus a 5-unit gap.
        Me.Cory += Font.GetHeight(ev.Graphics) + 5

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.horaEmite, Font, Brushes.Black, A, Me.Cory, formato)
        Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.horaEmite, Font, Brushes.Black, A + 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 5

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ' Scope and document number go back to the stacked layout, because their values can be
        ' long; the values start at a fixed X of 20.
        ev.Graphics.DrawString(Recibotmp.ambitoDocumento, Font, Brushes.Black, Me.CorX, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.ambitoDocumentos, Font, Brushes.Black, 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 5

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.numeroDocumento, Font, Brushes.Black, Me.CorX, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.numeroDocumento, Font, Brushes.Black, 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 5

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.monedaDoc, Font, Brushes.Black, A, Me.Cory, formato)
        Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.monedaDoc, Font, Brushes.Black, A + 20, Me.Cory)

        Me.Cory += Font.GetHeight(ev.Graphics) + 5

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.tasaCambioMoneda, Font, Brushes.Black, A, Me.Cory, formato)
        Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.tasaCambioMoneda, Font, Brushes.Black, A + 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 5
        ' Each optional amount row is drawn only when its value is non-empty, so a missing field
        ' leaves no blank gap.
        If Me.TemporalObject.fechaInicio <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.fechaInicio, Font, Brushes.Black, A, Me.Cory, formato)
            Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
            ev.Graphics.DrawString(Me.TemporalObject.fechaInicio, Font, Brushes.Black, A + 20, Me.Cory)
            Me.Cory += Font.GetHeight(ev.Graphics) + 5
        End If
        If Me.TemporalObject.totalDeudaInicial <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalDeudaInicial, Font, Brushes.Black, A, Me.Cory, formato)
            Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
            ev.Graphics.DrawString(Me.TemporalObject.totalDeudaInicial, Font, Brushes.Black, A + 20, Me.Cory)
            Me.Cory += Font.GetHeight(ev.Graphics) + 5
        End If
        If Me.TemporalObject.totalPagosPrevios <> "" Then
            ' Previous payments and total debt use 8/10-point fonts instead of 10/11, and the
            ' advance follows the 10-point value font.
            Font = New System.Drawing.Font(FontNombre, 8, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalPagosPrevios, Font, Brushes.Black, A, Me.Cory, formato)
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
            ev.Graphics.DrawString(Me.TemporalObject.totalPagosPrevios, Font, Brushes.Black, A + 20, Me.Cory)
            Me.Cory += Font.GetHeight(ev.Graphics) + 5
        End If
        If Me.TemporalObject.totalRecibo <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalRecibo, Font, Brushes.Black, A, Me.Cory, formato)
            Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Regular)
            ev.Graphics.DrawString(Me.TemporalObject.totalRecibo, Font, Brushes.Black, A + 20, Me.Cory)
            Me.Cory += Font.GetHeight(ev.Graphics) + 5
        End If
        If Me.TemporalObject.totalDeuda <> "" Then
            Font = New System.Drawing.Font(FontNombre, 8, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalDeuda, Font, Brushes.Black, A, Me.Cory, formato)
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
            ev.Graphics.DrawString(Me.TemporalObject.totalDeuda, Font, Brushes.Black, A + 20, Me.Cory)
            Me.Cory += Font.GetHeight(ev.Graphics) + 5
        End If
        If Me.TemporalObject.listadoPagosCodif <> "" Then
            Font = New System.Drawing.Font(FontNombre, 11, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.titulodeMediosPagosCobros, Font, Brushes.Black, Me.CorX, Me.Cory)
            Me.Cory += Font.GetHeight(ev.Graphics) + 5
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ' listadoPagosCodif holds payment entries separated by " -!>", and each entry holds
            ' fields separated by "|".
            Dim A1 As String() = Split(Me.TemporalObject.listadoPagosCodif, " -!>")
            Dim j As Int32
            For j = 0 To UBound(A1)
                Dim A2() As String = Split(A1(j), "|")
                Dim B As Int32 = Me.CorX
                ' Each field gets a cell one third of the ticket wide. The Integer conversion
                ' rounds it, so 280/3 gives 93 and 190/3 gives 63.
                Dim B1 As Integer = Ancho / 3
                Dim B2 = 0
                Dim i As Int32
                ' Fields fill three centred cells left to right. After the third cell (B2=2) the X
                ' returns to 0 and Cory drops one line, so an entry with 5 fields takes one row of
                ' 3 and one row of 2.
                For i = 0 To UBound(A2)
                    Dim recmoe As New Rectangle(B, Me.Cory, B1, Font.GetHeight(ev.Graphics))
                    ev.Graphics.DrawString(A2(i), Font, Brushes.Black, recmoe, centrado)
                    B = B + B1
                    If B2 = 2 Then
                        B2 = 0
                        B = 0
                        Me.Cory += Font.GetHeight(ev.Graphics)
                    Else
                        B2 += 1
                    End If
                Next i
                ' Only the first entry stays bold, so it reads as a heading row; later entries use
                ' regular weight. The switch happens after that entry is drawn.
                If j = 0 Then Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
                ' Each entry ends with a line height plus 5. When the field count is a multiple of
                ' three, this comes on top of the wrap advance above, which leaves an extra blank
                ' line.
                Me.Cory += Font.GetHeight(ev.Graphics) + 5
            Next j
        End If
        A = 0
        ' A rule across the full ticket width separates the detail from the grand total.
        ev.Graphics.DrawLine(Pens.Black, CorX, Me.Cory, Ancho, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) + 10
        Font = New System.Drawing.Font(FontNombre, 14, FontStyle.Regular)
        ' The total caption and value are drawn at 14 points without checking for empty, so they
        ' appear even when the conditional total row above was skipped.
        ev.Graphics.DrawString(Recibotmp.totalRecibo, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        Font = New System.Drawing.Font(FontNombre, 14, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.totalRecibo, Font, Brushes.Black, A + 20, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics) * 2
        ' The footer uses a 6-point gray font: a rule, the company name and tax ID from ModMain,
        ' then a fixed promotional line.
        Font = New System.Drawing.Font(FontNombre, 6, FontStyle.Regular)
        ev.Graphics.DrawLine(Pens.Black, CorX, Me.Cory, Ancho, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(ModMain.NombreEmpresa.ToString + " - " + ModMain.RifEmpresa.ToString, Font, Brushes.Gray, Me.CorX, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas   Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.com 1.1.18", Font, Brushes.Gray, Me.CorX, Me.Cory)
        Me.Cory += Font.GetHeight(ev.Graphics)
        ' Resetting Cory to 20 means the next use of the shared cursor starts from a known value.
        ' HasMorePages False ends the job after this page, so content past the page bottom is not
        ' carried over.
        Me.Cory = 20
        ev.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Fixed-pitch variant of the same receipt. It steps every line by the constant FontHeight of
    ''' 15 instead of measuring, and joins each caption and its value on one line with a space.
    ''' </summary>
    Private Sub RecibosTicketSF(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim FontNombre As String = "Consolas"
        Dim Font As New Font(FontNombre, 10, FontStyle.Bold)
        Dim FontHeight As Integer = 15
        Cory = Plt_Opciones(17) * 20
        Dim An_Rec1 As Integer = 40
        ' An_Rec1 is a character count per line: 40 for the wide ticket and 30 for the narrow one.
        ' The header routine takes it, and the payment-line wrapping below uses it.
        If TipoTicket = 0 Then
            An_Rec1 = 40
        Else
            An_Rec1 = 30
        End If
        Dim A1(12) As String
        A1 = Split(VarIstrD.ToString, vbTab)
        ' The header starts at Y=20 and X=0, and TituloReportesTicket returns the Y below it.
        Me.Cory = 20
        Me.CorX = 0
        Me.Cory = TituloReportesTicket(ev, Cory, CorX, An_Rec1, FontHeight)
        Dim Recibotmp As New ReciboDatos
        ' The receipt number is left-aligned here and padded to six digits as in the Arial layout,
        ' for example 7 becomes 000007.
        ev.Graphics.DrawString(Recibotmp.reciboNro & Format(Val(NreciboX), "000000"), Font, Brushes.Black, Me.CorX, Me.Cory)
        Me.Cory += FontHeight
        Dim A = 0
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Recibotmp.nombre, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.nombre, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Recibotmp.rifCedula, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.rifCedula, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Recibotmp.concepto, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.concepto, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight + 5
        A = 0

        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ' Captions and values share a line from here on, so each pair costs one line step plus a
        ' 5-unit gap.
        ev.Graphics.DrawString(Recibotmp.fechaEmite & " " & Me.TemporalObject.fechaEmite, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += FontHeight + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.horaEmite & " " & Me.TemporalObject.horaEmite, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.ambitoDocumento, Font, Brushes.Black, Me.CorX, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.ambitoDocumentos, Font, Brushes.Black, 20, Me.Cory)
        Me.Cory += FontHeight + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.numeroDocumento, Font, Brushes.Black, Me.CorX, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Me.TemporalObject.numeroDocumento, Font, Brushes.Black, 20, Me.Cory)
        Me.Cory += FontHeight + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.monedaDoc & " " & Me.TemporalObject.monedaDoc, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight + 5
        Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
        ev.Graphics.DrawString(Recibotmp.tasaCambioMoneda & " " & Me.TemporalObject.tasaCambioMoneda, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight + 5
        If Me.TemporalObject.fechaInicio <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.fechaInicio & " " & Me.TemporalObject.fechaInicio, Font, Brushes.Black, A + 10, Me.Cory)
            Me.Cory += FontHeight + 5
        End If
        If Me.TemporalObject.totalDeudaInicial <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalDeudaInicial & " " & Me.TemporalObject.totalDeudaInicial, Font, Brushes.Black, A + 10, Me.Cory)
            Me.Cory += FontHeight + 5
        End If
        If Me.TemporalObject.totalPagosPrevios <> "" Then
            ' These two rows drop to 8 points, but the line step stays 15 because it does not
            ' follow the font.
            Font = New System.Drawing.Font(FontNombre, 8, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalPagosPrevios & " " & Me.TemporalObject.totalPagosPrevios, Font, Brushes.Black, A + 10, Me.Cory)
            Me.Cory += FontHeight + 5
        End If
        If Me.TemporalObject.totalRecibo <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalRecibo & " " & Me.TemporalObject.totalRecibo, Font, Brushes.Black, A + 10, Me.Cory)
            Me.Cory += FontHeight + 5
        End If
        If Me.TemporalObject.totalDeuda <> "" Then
            Font = New System.Drawing.Font(FontNombre, 8, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.totalDeuda & " " & Me.TemporalObject.totalDeuda, Font, Brushes.Black, A + 10, Me.Cory)
            Me.Cory += FontHeight + 5
        End If
        If Me.TemporalObject.listadoPagosCodif <> "" Then
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ev.Graphics.DrawString(Recibotmp.titulodeMediosPagosCobros, Font, Brushes.Black, Me.CorX, Me.Cory)
            Me.Cory += FontHeight + 5
            Font = New System.Drawing.Font(FontNombre, 10, FontStyle.Bold)
            ' The payment list uses the same encoding as in the Arial layout: entries separated by
            ' " -!>" and fields separated by "|".
            Dim A2() As String = Split(Me.TemporalObject.listadoPagosCodif, " -!>")
            Dim j As Int32
            For j = 0 To UBound(A2)
                Dim A3() As String = Split(A2(j), "|")
                Dim B As Int32 = Me.CorX
                Dim B2 = 0
                Dim Cuenta As Int32
                Dim Imprime As Int32
                Dim i As Int32
                Dim linea As String = ""
                ' Every field is followed by "-", so the fields A|B|C become "A-B-C-" with a
                ' trailing dash.
                For i = 0 To UBound(A3)
                    linea = linea & A3(i) & "-"
                Next i
                If linea <> "" Then
                    ' The first An_Rec1 characters are printed at once; the loop below prints the
                    ' rest in chunks of the same width.
                    ev.Graphics.DrawString(Microsoft.VisualBasic.Left(linea, An_Rec1), Font, Brushes.Black, 0, Me.Cory)
                    Me.Cory += FontHeight
                    ' Mid is 1-based, so the remainder starts at An_Rec1+1. Cuenta counts
                    ' characters, and a chunk prints when Cuenta reaches An_Rec1-1 or at the last
                    ' character. For example, with An_Rec1=30 and 75 characters, i=60 prints
                    ' characters 31-60 and i=75 prints 61-75.
                    If linea.Length > An_Rec1 Then
                        Dim Inicio As Int32 = An_Rec1 + 1
                        Cuenta = 0
                        For i = An_Rec1 + 1 To linea.Length
                            If Cuenta = An_Rec1 - 1 Or i = linea.Length Then
                                Imprime = 1
                                Cuenta = 0
                            Else
                                Cuenta += 1
                            End If
                            If Imprime = 1 Then
                                ev.Graphics.DrawString(Mid(linea, Inicio, An_Rec1), Font, Brushes.Black, 0, Me.Cory)
                                Me.Cory += FontHeight
                                Inicio += An_Rec1
                                Imprime = 0
                            End If
                        Next i
                    End If
                End If
                ' An extra step after each entry leaves a blank line between payment entries.
                Me.Cory += FontHeight
            Next j
        End If
        A = 0
        ' The grand total is drawn at 14 points, but each line still advances only 15 units.
        Me.Cory += FontHeight + 10
        Font = New System.Drawing.Font(FontNombre, 14, FontStyle.Regular)
        ev.Graphics.DrawString(Recibotmp.totalRecibo, Font, Brushes.Black, A, Me.Cory)
        Me.Cory += FontHeight
        Font = New System.Drawing.Font(FontNombre, 14, FontStyle.Bold)
        ev.Graphics.DrawString(Me.TemporalObject.totalRecibo, Font, Brushes.Black, A + 10, Me.Cory)
        Me.Cory += FontHeight * 2

        ' This footer has only the company name and tax ID, with no rules and no second line.
        Font = New System.Drawing.Font(FontNombre, 6, FontStyle.Regular)
        Me.Cory += FontHeight
        ev.Graphics.DrawString(ModMain.NombreEmpresa.ToString + " - " + ModMain.RifEmpresa.ToString, Font, Brushes.Gray, Me.CorX, Me.Cory)
        ' Cory goes back to 20 and the job ends after this single page.
        Me.Cory = 20
        ev.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Prints a receipt on the given printer and returns 1 on success or 0 after showing an error.
    ''' DETPAGO is kept in VarIstrD because a PrintPage handler receives only sender and event
    ''' arguments.
    ''' </summary>
    Function ReciboPos(ByVal ImpresoraAsignada As String, ByVal DETPAGO As String) As Int32
        ' Setting Length to 0 empties the shared builder before appending, so detail from a
        ' previous receipt does not stay in front of this one.
        VarIstrD.Length = 0
        VarIstrD.Append(DETPAGO)
        Try
            Dim pd As New PrintDocument()
            AddHandler pd.PrintPage, AddressOf ReciboPosV
            ' The printer name is set only when ValPrinter accepts it; otherwise the document
            ' keeps the system default printer.
            If ValPrinter(ImpresoraAsignada) Then
                pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
            End If
            ' StandardPrintController prints without showing the page-progress dialog.
            pd.PrintController = New StandardPrintController()
            ' Print runs the PrintPage handler for each page before returning, so an error from
            ' the printer or from the handler reaches the Catch below.
            pd.Print()
            ReciboPos = 1
        Catch ex As Exception
            ' The full exception text is shown in a critical message box, and the 0 return tells
            ' the caller that nothing was printed.
            MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
            ReciboPos = 0
        End Try
    End Function
End Class
