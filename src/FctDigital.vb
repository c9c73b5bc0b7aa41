Imports Newtonsoft.Json

''' <summary>
''' Digital invoice: the document is sent as JSON, through ApiPost, to the digital invoicing
''' service whose address is this station's NdataPrintIPFollow setting. On success the service's
''' document number is kept in NFacturaGeneral (NNotadeEntrega for delivery notes, NGuiaDespacho
''' for dispatch guides).
''' </summary>
Public Class FctDigital
    ''' <summary>
    ''' Returns True only when the service answers 200 or 201 and its JSON body has a non-empty
    ''' "numero". Every other path returns False. That includes an empty address, another status, a
    ''' reply without "|", a body that is not JSON, and a missing key.
    ''' </summary>
    Friend Function FacturarcDig(ByVal Modelo As String, ByVal Ntipo As Object, ByVal Nrft As String, ByVal NdocAfecta As Object,
                                 ByVal DetPago As Object, ByVal Nserie As Object, ByVal Obji As Object,
                                 ByVal SubTotal As Double, ByVal TotalPropio As Double, ByVal TotalTerceros As Double,
                                 ByVal PorcDesc As Double, ByVal TotDesc As Double, ByVal PorcRec As Double, ByVal TotRec As Double,
                                 ByVal Condicion As Object, ByVal Cliente As String, ByVal Rif As String, ByVal Direccion As String, ByVal Telefono As String,
                                 ByVal Correo As String, ByVal CodigoCliente As Object, ByVal ClienteTerceros As String, ByVal RifTerceros As String,
                                 ByVal TipoContribuye As Object, ByVal TipoPersona As Object, ByVal Identifica As Object, ByVal DatosExtra As Object,
                                 ByVal FechaEmite As Object, ByVal FechaVence As Object, ByVal Vendedor As Object, ByVal Extra1 As Object, ByVal Extra2 As Object,
                                 ByVal MontosPagados As Object, ByVal MontosPagadosDet As Object, ByVal TotalPagado As Object, ByVal Mensaje As Object,
                                 ByVal Pedido As Object, ByVal BasesImpo As Object, ByVal TaxAmount As Object, ByVal BasesTerceros As Object, ByVal TaxTerceros As Object,
                                 ByVal Moneda As Object, ByVal RetIva As Object, ByVal RetIslr As Object, ByVal Uuid As Object,
                                 ByVal FechaAfecta As Object, ByVal Motivo As Object, ByVal NroControl As Object, ByVal MontoIGTF As Double,
                                 ByVal TasaCambio As Object, ByVal MontoDevolver As Object) As Boolean
        Dim url As String = NdataPrintIPFollow.ToString
        ' An empty address returns False before the grid is read or anything is posted.
        If url = "" Then Return False
        Dim items As New List(Of Dictionary(Of String, String))
        ' When Obji is not a DataGridView, "items" goes out as an empty list and the document is
        ' still posted.
        Dim grid As DataGridView = TryCast(Obji, DataGridView)
        If grid IsNot Nothing Then
            For Each fila As DataGridViewRow In grid.Rows
                ' The grid's trailing new-row placeholder is skipped, so only real lines become
                ' items.
                If fila.IsNewRow Then Continue For
                Dim item As New Dictionary(Of String, String)
                For Each celda As DataGridViewCell In fila.Cells
                    ' Each item is keyed by column Name with every value as text. A Nothing cell
                    ' becomes "". Two columns with the same Name leave only the later one's value.
                    item(grid.Columns(celda.ColumnIndex).Name) = If(celda.Value, "").ToString
                Next
                items.Add(item)
            Next
        End If
        ' Json.NET serializes this dictionary as one JSON object. The Object parameters are
        ' written as they arrive, and "items" becomes an array of objects.
        Dim documento As New Dictionary(Of String, Object) From {
            {"modelo", Modelo}, {"tipo", Ntipo}, {"afecta", NdocAfecta}, {"fechaafecta", FechaAfecta}, {"motivo", Motivo}, {"serie", Nserie},
            {"pedido", Pedido}, {"emisor", RifEmpresa.ToString}, {"cliente", Cliente}, {"rif", Rif}, {"direccion", Direccion}, {"telefono", Telefono},
            {"correo", Correo}, {"fechaemite", FechaEmite}, {"fechavence", FechaVence}, {"condicion", Condicion}, {"subtotal", SubTotal},
            {"descuento", TotDesc}, {"recargo", TotRec}, {"total", TotalPropio}, {"totalterceros", TotalTerceros}, {"bases", BasesImpo},
            {"impuestos", TaxAmount}, {"igtf", MontoIGTF}, {"moneda", Moneda}, {"tasacambio", TasaCambio}, {"pagado", TotalPagado},
            {"mensaje", Mensaje}, {"items", items}}
        Dim api As New ApiPost
        Dim respuesta As String = api.PostRestApi("post", url, New List(Of ParametroRestApi),
                                                  New List(Of ParametroRestApi), JsonConvert.SerializeObject(documento))
        ' The limit of 2 splits on the first "|" only, so a "|" inside the body stays in it. For
        ' example, 200|{"numero":"A-7"} gives "200" and {"numero":"A-7"}.
        Dim partes() As String = Split(respuesta, "|", 2)
        If partes.Length < 2 OrElse (partes(0) <> "200" And partes(0) <> "201") Then Return False
        Try
            ' A missing "numero" key throws and the Catch returns False. A JSON null becomes
            ' Nothing, which equals "" and also returns False.
            Dim numero As String = CStr(JsonConvert.DeserializeObject(Of Dictionary(Of String, Object))(partes(1))("numero"))
            If numero = "" Then Return False
            ' Val turns Ntipo into a number, and non-numeric text gives 0. For example, "3" stores
            ' NNotadeEntrega, 4 stores NGuiaDespacho, and 0 or 1 stores NFacturaGeneral.
            Select Case CInt(Val(Ntipo))
                Case 3
                    NNotadeEntrega = numero
                Case 4
                    NGuiaDespacho = numero
                Case Else
                    NFacturaGeneral = numero
            End Select
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
