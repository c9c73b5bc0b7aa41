' Prints a one-page coupon from a pipe-delimited record, and adds three helpers to Facturacion: a
' case-insensitive row search over VirtualGrid and two readers of per-model document options. It
' also defines two receipt classes. ReciboDatos holds fixed caption texts, and ReciboDatosInlude
' holds the matching values. The print handler and the option readers share form-level state
' (Cory, CorX, Plt_Opciones), so the values these calls see depend on what ran before them.
Imports System.Data.SqlClient
Imports Clinicas.ModMain
Imports System.Text
Imports ZXing
Imports ZXing.QrCode
Imports ZXing.Common
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO.Path
Imports System.Security.Cryptography


Partial Public Class Facturacion

    ''' <summary>
    ''' Splits VarIstrD on "|" and reads fields by position: 0 invoice number, 1 amount, 2 client, 3
    ''' identification, 4 address, 5 phone, 6 date, 7 fiscal printer serial. The string must hold at
    ''' least eight fields, or indexing throws. Every line is cut to aubic characters, and Cory
    ''' grows by the current font's height after each line, so changing a font size shifts
    ''' everything below it.
    ''' </summary>
    Private Sub CuponSorteoPRT(ByVal sender As System.Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)

        Dim fuenteNombre As String = "Arial"
        Dim fnt As New Font(fuenteNombre, 8, FontStyle.Bold)
        Dim mdl As New StringFormat
        Dim centrado As New StringFormat(StringFormatFlags.NoClip)
        Dim wid As New StringFormat(StringFormatFlags.NoClip)
        centrado.Alignment = StringAlignment.Center
        wid.Alignment = StringAlignment.Near
        mdl.Alignment = StringAlignment.Far

        ' Resets the shared cursor so each printed page starts at the same top-left spot, whatever
        ' an earlier print left in Cory.
        Cory = 20 : CorX = 0

        ' aubic is the character limit per line passed to Strings.Left; wi is the width of the
        ' rectangle used to centre the title.
        Dim aubic As Integer = 40
        Dim wi As Integer = 280

        Dim pagosMe As String() = Split(VarIstrD.ToString, "|")

        ' The header routine takes the current position and returns the new vertical position.
        ' Option 44 goes through Val, so text that is not numeric becomes 0 before the CByte
        ' conversion.
        Cory = TituloFacturaTicket_Best(ev, Cory, CorX, aubic, wi, CByte(Val(Plt_Opciones(44))))

        ' Each font is disposed before it is replaced, so only one font object is alive at a time.
        fnt.Dispose()
        fnt = New Font(fuenteNombre, 12, FontStyle.Bold)
        ev.Graphics.DrawString(Strings.Left("", aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)
        Dim rectf As New Rectangle(CorX, Cory, wi, fnt.GetHeight(ev.Graphics))
        ev.Graphics.DrawString("CUPON", fnt, Brushes.Black, rectf, centrado)
        Cory += fnt.GetHeight(ev.Graphics)


        fnt.Dispose()
        fnt = New Font(fuenteNombre, 10, FontStyle.Regular)
        ev.Graphics.DrawString(Strings.Left("CLIENTE: " & pagosMe(2), aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Strings.Left(IDpais.ToString & ": " & pagosMe(3), aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Strings.Left("Dirección: " & pagosMe(4), aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(Strings.Left("Teléfono: " & pagosMe(5), aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)

        ev.Graphics.DrawString(Strings.Left("FACTURA: " & pagosMe(0) & " de Fecha: " & pagosMe(6), aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)
        ' The serial line appears only when field 7 is not empty, and it is preceded by one blank
        ' line of the same height.
        If pagosMe(7) <> "" Then
            Cory += fnt.GetHeight(ev.Graphics)
            ev.Graphics.DrawString(Strings.Left("SERIAL IMPRESORA FISCAL: " & pagosMe(7), aubic), fnt, Brushes.Black, 0, Cory)
            Cory += fnt.GetHeight(ev.Graphics)
        End If
        fnt.Dispose()
        fnt = New Font(fuenteNombre, 11, FontStyle.Bold)
        ' Field 1 must parse as a number, or CDbl throws. It is shown with decTot decimals, after
        ' the MonedaSe text.
        ev.Graphics.DrawString(Strings.Left("Monto de la Compra: " & MonedaSe.ToString & " " & My_Formati(CDbl(pagosMe(1)), decTot, 1), aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)

        ev.Graphics.DrawString(Strings.Left("-", aubic), fnt, Brushes.Black, 0, Cory)
        Cory += fnt.GetHeight(ev.Graphics)
        fnt.Dispose()
        mdl.Dispose()
        centrado.Dispose()
        wid.Dispose()
        ' The coupon always fits on a single page, so printing stops after this call.
        ev.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Returns the 1-based position of the first row whose column ubicafield matches icomp,
    ''' ignoring case and surrounding spaces. For example, a match in row 0 gives 1. It returns 0
    ''' when the grid is empty or nothing matches, which is why 0 can mean "not found".
    ''' </summary>
    Private Function GetCoincidens(ByVal icomp As String, ByVal ubicafield As Integer) As Integer
        GetCoincidens = 0
        If VirtualGrid.Rows.Count = 0 Then Exit Function
        For i As Integer = 0 To VirtualGrid.RowCount - 1
            If Trim(UCase(icomp)) = Trim(UCase(VirtualGrid(ubicafield, i).Value)) Then
                GetCoincidens = i + 1
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Calls CargarConfDoc with "LE" plus the model, then reads option 20. If that option is 0 or
    ''' not numeric, Val yields 0 and the limit falls back to 10.
    ''' </summary>
    Friend Function ObtenerMaximodeItems(ByVal ModelodeImpresionDoc As String) As Integer
        Call CargarConfDoc("LE" + ModelodeImpresionDoc)
        ObtenerMaximodeItems = Val(Plt_Opciones(20))
        If ObtenerMaximodeItems = 0 Then ObtenerMaximodeItems = 10
    End Function
    ''' <summary>
    ''' Same loading step as above but reads option 10, with no default, so an empty or non-numeric
    ''' option returns 0.
    ''' </summary>
    Friend Function ObtenerSiUsaLotes(ByVal ModelodeImpresionDoc As String) As Integer
        Call CargarConfDoc("LE" + ModelodeImpresionDoc)
        ObtenerSiUsaLotes = Val(Plt_Opciones(10))
    End Function

    ''' <summary>
    ''' Always returns an empty string, whatever the state of the form.
    ''' </summary>
    Private Function DevolverLeyendaformlIbreVzla() As String
        Return ""
    End Function


End Class

''' <summary>
''' Each caption ends in a space so a value can be appended straight after it.
''' </summary>
Class ReciboDatos
    Public ReadOnly reciboNro As String = "Recibo Nro. "
    Public ReadOnly concepto As String = "Concepto "
    Public ReadOnly nombre As String = "Nombre "
    Public ReadOnly rifCedula As String = "Identificación "
    Public ReadOnly id As String = "Id "
    Public ReadOnly fechaEmite As String = "Fecha de Emisión "
    Public ReadOnly fechaInicio As String = "Fecha de Inicio "
    Public ReadOnly horaEmite As String = "Hora de Emisión "
    Public ReadOnly numeroDocumento As String = "Numero de Documento "
    Public ReadOnly estationNombre As String = "Estación "
    Public ReadOnly usuarioNombre As String = "Usuario "
    Public ReadOnly totalDeudaInicial As String = "Total Deuda Inicial "
    Public ReadOnly totalPagosPrevios As String = "Total Pagos anteriores "
    Public ReadOnly totalDeuda As String = "Total Deuda Aproximada "
    Public ReadOnly monedaDoc As String = "Moneda "
    Public ReadOnly tasaCambioMoneda As String = "Tasa de Cambio "
    Public ReadOnly totalRecibo As String = "Total Documento "
    Public ReadOnly titulodeMediosPagosCobros As String = "Medios de Pago / Cobros Vinculados "
    Public ReadOnly ambitoDocumento As String = "Documentos involucrados "
End Class

''' <summary>
''' Holds one receipt's values as strings, whose property names match the captions in ReciboDatos.
''' The names differ for ambitoDocumentos versus ambitoDocumento, and titulodeMediosPagosCobros has
''' no counterpart here.
''' </summary>
Class ReciboDatosInlude
    Public Property reciboNro As String
    Public Property concepto As String
    Public Property nombre As String
    Public Property rifCedula As String
    Public Property id As String
    Public Property fechaEmite As String
    Public Property fechaInicio As String
    Public Property horaEmite As String
    Public Property numeroDocumento As String
    Public Property estationNombre As String
    Public Property usuarioNombre As String
    Public Property totalDeudaInicial As String
    Public Property totalPagosPrevios As String
    Public Property totalDeuda As String
    Public Property tasaCambioMoneda As String
    Public Property monedaDoc As String
    Public Property totalRecibo As String
    Public Property ambitoDocumentos As String
    Public Property nodefinidoaun As String
    Public Property listadoPagosCodif As String

    ''' <summary>
    ''' Takes twenty strings by position. ntasaCambioMoneda comes before nMoneda, the reverse of the
    ''' caption order in ReciboDatos, so positional callers must follow this signature.
    ''' </summary>
    Public Sub New(ByVal nreciboNro As String, ByVal nconcepto As String, ByVal nnombre As String, ByVal nrifCedula As String, ByVal nid As String, ByVal nfechaEmite As String, ByVal nfechaInicio As String, ByVal nhoraEmite As String, ByVal nnumeroDocumento As String, ByVal nestationNombre As String, ByVal nusuarioNombre As String, ByVal ntotalDeudaInicial As String, ByVal ntotalPagosPrevios As String, ByVal ntotalDeuda As String, ByVal ntasaCambioMoneda As String, ByVal nMoneda As String, ByVal ntotalRecibo As String, ByVal nambitoDocumentos As String, ByVal nnodefinidoaun As String, ByVal nlistadoPagosCodif As String)
        reciboNro = nreciboNro
        concepto = nconcepto
        nombre = nnombre
        rifCedula = nrifCedula
        id = nid
        fechaEmite = nfechaEmite
        fechaInicio = nfechaInicio
        horaEmite = nhoraEmite
        numeroDocumento = nnumeroDocumento
        estationNombre = nestationNombre
        usuarioNombre = nusuarioNombre
        totalDeudaInicial = ntotalDeudaInicial
        totalPagosPrevios = ntotalPagosPrevios
        totalDeuda = ntotalDeuda
        tasaCambioMoneda = ntasaCambioMoneda
        monedaDoc = nMoneda
        totalRecibo = ntotalRecibo
        ambitoDocumentos = nambitoDocumentos
        nodefinidoaun = nnodefinidoaun
        listadoPagosCodif = nlistadoPagosCodif
    End Sub
End Class
