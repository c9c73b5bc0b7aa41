''' <summary>
''' Wraps the BEMAFI32.DLL fiscal printer library for the point-of-sale program. The Declare block
''' binds the native exports, and the BM_ methods turn them into Boolean or String results while
''' reading and writing shared globals such as PFNerror, Pfdate, pftime, SerialMaquinaN,
''' NFacturaGeneral, NControlft and lAZz. Fiscal sales and credit notes follow a fixed order: a
''' paper check, a cancel of any open coupon, the open call, one item call per grid row, the IGTF
''' close start, payment forms through Bm_MediosdePagos, and a footer sent with the finishing call.
''' Non-fiscal output (operator reports, receipts, lists, file text and invoice copies) is built
''' with one Bematech_FI_InformeGerencial call per line and ends with
''' Bematech_FI_CierraInformeGerencial, whose result alone decides success. Each native result that
''' the methods check is compared with 1, which they read as success.
''' </summary>
Public Class FiscalPrinters_Bematech
    ' Para la configuración global e iniciales
    Declare Function Bematech_FI_CambiaSimboloMoneda Lib "BEMAFI32.DLL" (ByVal SimboloMoneda As String) As Integer
    Declare Function Bematech_FI_ProgramaAlicuota Lib "BEMAFI32.DLL" (ByVal Alicuota As String, ByVal ICMS_ISS As Integer) As Integer
    Declare Function Bematech_FI_ProgramaHorarioDeVerano Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_CrearDepartamento Lib "BEMAFI32.DLL" (ByVal Indice As Integer, ByVal Departamento As String) As Integer
    Declare Function Bematech_FI_CrearTotalizadorSinIcms Lib "BEMAFI32.DLL" (ByVal Indice As Integer, ByVal Totalizador As String) As Integer
    Declare Function Bematech_FI_ProgramaRedondeo Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_ProgramaTruncamiento Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_LineasEntreCupones Lib "BEMAFI32.DLL" (ByVal Lineas As Integer) As Integer
    Declare Function Bematech_FI_EspacioEntreLineas Lib "BEMAFI32.DLL" (ByVal Dots As Integer) As Integer
    Declare Function Bematech_FI_FuerzaImpactoAgujas Lib "BEMAFI32.DLL" (ByVal FuerzaImpacto As Integer) As Integer


    'Para la facturación 
    Declare Function Bematech_FI_AbreCupon Lib "BEMAFI32.DLL" (ByVal RIF As String) As Integer
    ''' <summary>
    ''' BM_Legal uses the Ex variant when a customer RIF is present. It passes the name cut to 40
    ''' characters, and the address cut to 40 characters followed by the phone number.
    ''' </summary>
    Declare Function Bematech_FI_AbreComprobanteDeVenta Lib "BEMAFI32.DLL" (ByVal RIF As String, ByVal Nombre As String) As Integer
    Declare Function Bematech_FI_AbreComprobanteDeVentaEx Lib "BEMAFI32.DLL" (ByVal RIF As String, ByVal Nombre As String, ByVal Direccion As String) As Integer
    ''' <summary>
    ''' BM_LegNotaCr fills the day, month and year from FechaVence and always sends 12, 00 and 00 as
    ''' the time parts. nota1 is passed as the COO argument.
    ''' </summary>
    Declare Function Bematech_FI_AbreNotaDeCredito Lib "BEMAFI32.DLL" (ByVal Nombre As String, ByVal NumeroSerie As String, ByVal RIF As String, ByVal Dia As String, ByVal Mes As String, ByVal Ano As String, ByVal Hora As String, ByVal Minuto As String, ByVal Secundo As String, ByVal COO As String) As Integer
    Declare Function Bematech_FI_DevolucionArticulo Lib "BEMAFI32.DLL" (ByVal Codigo As String, ByVal Descripcion As String, ByVal Alicuota As String, ByVal TipoCantidad As String, ByVal Cantidad As String, ByVal CasasDecimales As Integer, ByVal ValorUnit As String, ByVal TipoDescuento As String, ByVal ValorDesc As String) As Integer
    ''' <summary>
    ''' BM_Legal and BM_LegNotaCr send every item through this call. They pass quantity, unit price
    ''' and discount as strings, and CasasDecimales receives decTot.
    ''' </summary>
    Declare Function Bematech_FI_VendeArticulo Lib "BEMAFI32.DLL" (ByVal Codigo As String, ByVal Descripcion As String, ByVal Alicuota As String, ByVal TipoCantidad As String, ByVal Cantidad As String, ByVal CasasDecimales As Integer, ByVal ValorUnitario As String, ByVal TipoDescuento As String, ByVal Descuento As String) As Integer
    Declare Function Bematech_FI_AnulaArticuloAnterior Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_AnulaArticuloGenerico Lib "BEMAFI32.DLL" (ByVal NumeroArticulo As String) As Integer
    Declare Function Bematech_FI_AnulaCupon Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_CierraCuponReducido Lib "BEMAFI32.DLL" (ByVal FormaPago As String, ByVal Mensaje As String) As Integer
    Declare Function Bematech_FI_CierraCupon Lib "BEMAFI32.DLL" (ByVal FormaPago As String, ByVal DescuentoIncremento As String, ByVal TipoDescuentoIncremento As String, ByVal ValorIncrementoDescuento As String, ByVal ValorPago As String, ByVal Mensaje As String) As Integer
    Declare Function Bematech_FI_VendeArticuloDepartamento Lib "BEMAFI32.DLL" (ByVal Codigo As String, ByVal Descripcion As String, ByVal Alicuota As String, ByVal ValorUnitario As String, ByVal Cantidad As String, ByVal Acrecimo As String, ByVal Descuento As String, ByVal IndiceDepartamento As String, ByVal UnidadMedida As String) As Integer
    ''' <summary>
    ''' BM_LegNotaCr uses this call to add one "S/N:" line under the item just sold for each serial
    ''' number of that row.
    ''' </summary>
    Declare Function Bematech_FI_ExtenderDescripcionArticulo Lib "BEMAFI32.DLL" (ByVal Descripcion As String) As Integer
    Declare Function Bematech_FI_UsaUnidadMedida Lib "BEMAFI32.DLL" (ByVal UnidadMedida As String) As Integer
    Declare Function Bematech_FI_RectificaFormasPago Lib "BEMAFI32.DLL" (ByVal FormaOrigen As String, ByVal FormaDestino As String, ByVal Valor As String) As Integer
    Declare Function Bematech_FI_IniciaCierreCupon Lib "BEMAFI32.DLL" (ByVal IncrementoDescuento As String, ByVal TipoIncrementoDescuento As String, ByVal ValorIncrementoDescuento As String) As Integer
    ''' <summary>
    ''' BM_Legal and BM_LegNotaCr both call this instead of IniciaCierreCupon. It runs after the
    ''' last item and before any payment form, with the IGTF amount as text, or 0 when there is no
    ''' IGTF.
    ''' </summary>
    Declare Function Bematech_FI_IniciaCierreCuponIGTF Lib "BEMAFI32.DLL" (ByVal Nmontovalor As String) As Integer
    Declare Function Bematech_FI_EfectuaFormaPago Lib "BEMAFI32.DLL" (ByVal FormaPago As String, ByVal ValorFormaPago As String) As Integer
    ''' <summary>
    ''' This is the only payment call that the methods below use. Bm_MediosdePagos cuts the form
    ''' name to 15 characters with Left, and BM_Legal passes the fixed name "CREDITO" with a
    ''' due-date description.
    ''' </summary>
    Declare Function Bematech_FI_EfectuaFormaPagoDescripcionForma Lib "BEMAFI32.DLL" (ByVal FormaPago As String, ByVal ValorFormaPago As String, ByVal DescripcionOpcional As String) As Integer
    ''' <summary>
    ''' This call receives the footer text built in BM_Legal and BM_LegNotaCr, and ends the fiscal
    ''' document.
    ''' </summary>
    Declare Function Bematech_FI_FinalizarCierreCupon Lib "BEMAFI32.DLL" (ByVal Mensaje As String) As Integer


    'Para la reimpresión de reportes fiscales
    Declare Function Bematech_FI_LecturaX Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_LecturaXSerial Lib "BEMAFI32.DLL" () As Integer
    ''' <summary>
    ''' BM_CierreZ calls this with empty date and time strings.
    ''' </summary>
    Declare Function Bematech_FI_ReduccionZ Lib "BEMAFI32.DLL" (ByVal Fecha As String, ByVal Hora As String) As Integer

    'Para indicar informe gerencial
    Declare Function Bematech_FI_InformeGerencial Lib "BEMAFI32.DLL" (ByVal cTexto As String) As Integer     ' (Para Leopardo, Serie APR)
    Declare Function Bematech_FI_InformeGerencialTEF Lib "BEMAFI32.DLL" (ByVal cTexto As String) As Integer     ' (TEF)
    Declare Function Bematech_FI_CierraInformeGerencial Lib "BEMAFI32.DLL" () As Integer

    'Para indicar la impresión de la MF (Modelos Anteriores)
    Declare Function Bematech_FI_LecturaMemoriaFiscalFecha Lib "BEMAFI32.DLL" (ByVal cFechaInicial As String, ByVal cFechaFinal As String) As Integer
    Declare Function Bematech_FI_LecturaMemoriaFiscalReduccion Lib "BEMAFI32.DLL" (ByVal cReduccionInicial As String, ByVal cReduccionFinal As String) As Integer
    Declare Function Bematech_FI_LecturaMemoriaFiscalSerialFecha Lib "BEMAFI32.DLL" (ByVal cFechaInicial As String, ByVal cFechaFinal As String) As Integer
    Declare Function Bematech_FI_LecturaMemoriaFiscalSerialReduccion Lib "BEMAFI32.DLL" (ByVal cReduccionInicial As String, ByVal cReduccionFinal As String) As Integer

    'Para la impresión de los servicios no fiscales 
    Declare Function Bematech_FI_RecebimientoNoFiscal Lib "BEMAFI32.DLL" (ByVal IndiceTotalizador As String, ByVal Valor As String, ByVal FormaPago As String) As Integer
    Declare Function Bematech_FI_AbreComprobanteNoFiscalVinculado Lib "BEMAFI32.DLL" (ByVal FormaPago As String, ByVal Valor As String, ByVal NumeroCupon As String) As Integer
    Declare Function Bematech_FI_ImprimeComprobanteNoFiscalVinculado Lib "BEMAFI32.DLL" (ByVal Texto As String) As Integer
    Declare Function Bematech_FI_UsaComprobanteNoFiscalVinculadoTEF Lib "BEMAFI32.DLL" (ByVal Texto As String) As Integer
    Declare Function Bematech_FI_CierraComprobanteNoFiscalVinculado Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_Sangria Lib "BEMAFI32.DLL" (ByVal Valor As String) As Integer
    Declare Function Bematech_FI_Provision Lib "BEMAFI32.DLL" (ByVal Valor As String, ByVal FormaPago As String) As Integer

    'Para verificar los estados e informaciones de la impresora 
    Declare Function Bematech_FI_NumeroSerie Lib "BEMAFI32.DLL" (ByVal NumeroSerie As String) As Integer
    Declare Function Bematech_FI_SubTotal Lib "BEMAFI32.DLL" (ByVal SubTotal As String) As Integer
    Declare Function Bematech_FI_NumeroCupon Lib "BEMAFI32.DLL" (ByVal NumeroCupon As String) As Integer
    Declare Function Bematech_FI_VersionFirmwareMFD Lib "BEMAFI32.DLL" (ByVal VersionFirmware As String) As Integer
    Declare Function Bematech_FI_CGC_IE Lib "BEMAFI32.DLL" (ByVal CGC As String, ByVal IE As String) As Integer
    Declare Function Bematech_FI_GranTotal Lib "BEMAFI32.DLL" (ByVal GranTotal As String) As Integer
    Declare Function Bematech_FI_Cancelamientos Lib "BEMAFI32.DLL" (ByVal ValorCancelamientos As String) As Integer
    Declare Function Bematech_FI_Descuentos Lib "BEMAFI32.DLL" (ByVal ValorDescuentos As String) As Integer
    Declare Function Bematech_FI_NumeroOperacionesNoFiscales Lib "BEMAFI32.DLL" (ByVal NumeroOperaciones As String) As Integer
    Declare Function Bematech_FI_NumeroCuponesAnulados Lib "BEMAFI32.DLL" (ByVal NumeroCancelamientos As String) As Integer
    Declare Function Bematech_FI_NumeroIntervenciones Lib "BEMAFI32.DLL" (ByVal NumeroIntervenciones As String) As Integer
    Declare Function Bematech_FI_NumeroReducciones Lib "BEMAFI32.DLL" (ByVal NumeroReducciones As String) As Integer
    Declare Function Bematech_FI_NumeroSustituicionesPropietario Lib "BEMAFI32.DLL" (ByVal NumeroSustituiciones As String) As Integer
    Declare Function Bematech_FI_UltimoArticuloVendido Lib "BEMAFI32.DLL" (ByVal NumeroArticulo As String) As Integer
    Declare Function Bematech_FI_ClichePropietario Lib "BEMAFI32.DLL" (ByVal Cliche As String) As Integer
    Declare Function Bematech_FI_NumeroCaja Lib "BEMAFI32.DLL" (ByVal NumeroCaja As String) As Integer
    Declare Function Bematech_FI_NumeroTienda Lib "BEMAFI32.DLL" (ByVal NumeroTienda As String) As Integer
    Declare Function Bematech_FI_SimboloMoneda Lib "BEMAFI32.DLL" (ByVal SimboloMoneda As String) As Integer
    Declare Function Bematech_FI_MinutosPrendida Lib "BEMAFI32.DLL" (ByVal Minutos As String) As Integer
    Declare Function Bematech_FI_MinutosImprimiendo Lib "BEMAFI32.DLL" (ByVal Minutos As String) As Integer
    Declare Function Bematech_FI_VerificaModoOperacion Lib "BEMAFI32.DLL" (ByVal Modo As String) As Integer
    Declare Function Bematech_FI_VerificaEpromConectada Lib "BEMAFI32.DLL" (ByVal Flag As String) As Integer
    ''' <summary>
    ''' FlagsFiscales and VerificaEstadoGaveta return their value through a ByRef Integer instead of
    ''' a string buffer.
    ''' </summary>
    Declare Function Bematech_FI_FlagsFiscales Lib "BEMAFI32.DLL" (ByRef Flag As Integer) As Integer
    Declare Function Bematech_FI_ValorPagoUltimoCupon Lib "BEMAFI32.DLL" (ByVal ValorCupon As String) As Integer
    Declare Function Bematech_FI_FechaHoraImpresora Lib "BEMAFI32.DLL" (ByVal Fecha As String, ByVal Hora As String) As Integer
    Declare Function Bematech_FI_ContadoresTotalizadoresNoFiscales Lib "BEMAFI32.DLL" (ByVal Contadores As String) As Integer
    Declare Function Bematech_FI_VerificaTotalizadoresNoFiscales Lib "BEMAFI32.DLL" (ByVal Totalizadores As String) As Integer
    Declare Function Bematech_FI_FechaHoraReducion Lib "BEMAFI32.DLL" (ByVal Fecha As String, ByVal Hora As String) As Integer
    Declare Function Bematech_FI_FechaMovimiento Lib "BEMAFI32.DLL" (ByVal Fecha As String) As Integer
    Declare Function Bematech_FI_VerificaTruncamiento Lib "BEMAFI32.DLL" (ByVal Flag As String) As Integer
    Declare Function Bematech_FI_Agregado Lib "BEMAFI32.DLL" (ByVal ValorIncrementos As String) As Integer
    Declare Function Bematech_FI_ContadorBilletePasaje Lib "BEMAFI32.DLL" (ByVal ContadorPasaje As String) As Integer
    Declare Function Bematech_FI_VerificaAlicuotasIss Lib "BEMAFI32.DLL" (ByVal AlicuotasIss As String) As Integer
    Declare Function Bematech_FI_VerificaFormasPago Lib "BEMAFI32.DLL" (ByVal Formas As String) As Integer
    Declare Function Bematech_FI_VerificaRecebimientoNoFiscal Lib "BEMAFI32.DLL" (ByVal Recebimientos As String) As Integer
    Declare Function Bematech_FI_VerificaDepartamentos Lib "BEMAFI32.DLL" (ByVal Departamentos As String) As Integer
    Declare Function Bematech_FI_VerificaTipoImpresora Lib "BEMAFI32.DLL" (ByRef TipoImpresora As String) As Integer
    Declare Function Bematech_FI_VerificaTotalizadoresParciales Lib "BEMAFI32.DLL" (ByVal cTotalizadores As String) As Integer
    Declare Function Bematech_FI_RetornoAlicuotas Lib "BEMAFI32.DLL" (ByVal cAliquotas As String) As Integer
    Declare Function Bematech_FI_DatosUltimaReduccion Lib "BEMAFI32.DLL" (ByVal datosreduccion As String) As Integer
    ''' <summary>
    ''' BM_Papel reads this count into a ten-character buffer and allows printing only below 300.
    ''' </summary>
    Declare Function Bematech_FI_MonitoramentoPapel Lib "BEMAFI32.DLL" (ByVal Lineas As String) As Integer
    Declare Function Bematech_FI_ValorFormaPago Lib "BEMAFI32.DLL" (ByVal FormaPago As String, ByVal Valor As String) As Integer
    Declare Function Bematech_FI_ValorTotalizadorNoFiscal Lib "BEMAFI32.DLL" (ByVal Totalizador As String, ByVal Valor As String) As Integer
    Declare Function Bematech_FI_NumeroComprobanteFiscal Lib "BEMAFI32.DLL" (ByVal NumeroCupon As String) As Integer

    'Para configurar en formato colateral de billetes electrónicos 
    Declare Function Bematech_FI_CodigoBarrasITFMFD Lib "BEMAFI32.DLL" (ByVal Codigo As String) As Integer
    Declare Function Bematech_FI_CodigoBarrasEAN13MFD Lib "BEMAFI32.DLL" (ByVal Codigo As String) As Integer
    Declare Function Bematech_FI_CodigoBarrasCODE128MFD Lib "BEMAFI32.DLL" (ByVal Codigo As String) As Integer

    'Para configurar en formato autentificación (Leopardo, Serie APR)
    Declare Function Bematech_FI_Autenticacion Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_ProgramaCaracterAutenticacion Lib "BEMAFI32.DLL" (ByVal Parametros As String) As Integer

    'Para la gaveta de dinero
    Declare Function Bematech_FI_AccionaGaveta Lib "BEMAFI32.DLL" () As Integer
    ''' <summary>
    ''' The drawer state comes back through the ByRef Integer. BM_RJ11 only uses AccionaGaveta and
    ''' does not read this state.
    ''' </summary>
    Declare Function Bematech_FI_VerificaEstadoGaveta Lib "BEMAFI32.DLL" (ByRef EstadoGaveta As Integer) As Integer

    'Para autentificar que la impresora se encuentra conectada y en línea
    Declare Function Bematech_FI_ResetaImpresora Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_AbrePuertaSerial Lib "BEMAFI32.DLL" () As Integer
    ''' <summary>
    ''' Both status calls fill ACK, st1 and ST2 by reference. BM_VerificaPrinterStatus starts them
    ''' at 0 and looks only at the function result.
    ''' </summary>
    Declare Function Bematech_FI_VerificaEstadoImpresora Lib "BEMAFI32.DLL" (ByRef ACK As Integer, ByRef st1 As Integer, ByRef ST2 As Integer) As Integer
    Declare Function Bematech_FI_RetornoImpresora Lib "BEMAFI32.DLL" (ByRef ACK As Integer, ByRef st1 As Integer, ByRef ST2 As Integer) As Integer
    Declare Function Bematech_FI_CierraPuertaSerial Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_VerificaImpresoraPrendida Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_ImprimeConfiguracionesImpresora Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_ImprimeDepartamentos Lib "BEMAFI32.DLL" () As Integer

    'Para parametrización de balanzas 
    Declare Function Bematech_FI_AperturaDelDia Lib "BEMAFI32.DLL" (ByVal Valor As String, ByVal FormaPago As String) As Integer
    Declare Function Bematech_FI_CierreDelDia Lib "BEMAFI32.DLL" () As Integer
    Declare Function Bematech_FI_ImpresionCarne Lib "BEMAFI32.DLL" (ByVal Titulo As String, ByVal Percelas As String, ByVal Fechas As Integer, ByVal Cantidad As Integer, ByVal Texto As String, ByVal Cliente As String, ByVal RG_CPF As String, ByVal Cupon As String, ByVal Vias As Integer, ByVal Firma As Integer) As Integer
    Declare Function Bematech_FI_InfoBalanza Lib "BEMAFI32.DLL" (ByVal Puerta As String, ByVal Modelo As Integer, ByVal Peso As String, ByVal PrecioKilo As String, ByVal Total As String) As Integer


    'Funciones de la dll (sólo para Windows)
    Declare Function Bematech_FI_VersionDll Lib "BEMAFI32.DLL" (ByVal Version As String) As Integer
    Declare Function Bematech_FI_LeerArchivoRetorno Lib "BEMAFI32.DLL" (ByVal RETORNO As String) As Integer

    'Funciones para el deciembre (Solamente Leopardo, Serie APR)
    Declare Function Bematech_FI_ImpresionCintaDetalle Lib "BEMAFI32.DLL" (ByVal cTipo As String, ByVal cDadoInicial As String, ByVal cDadoFinal As String, ByVal cUsuario As String) As Integer


    ''' <summary>
    ''' Función principal para caragar todos los parametros de la impresora fiscal
    ''' </summary>
    ''' <returns>Devolución (obligatorio)</returns>
    ''' <remarks>Ultima actualizaciòn el 03 de julio de 2011</remarks>
    Public Function BM_Funciones() As Boolean
        ' Refreshes the printer-derived globals in this order: BM_Fecha fills Pfdate and pftime,
        ' BM_SerialPrinter fills SerialMaquinaN, and BM_Zeta sets lAZz. No value is ever assigned
        ' to the function's return, so it always comes back False. Callers need to read those
        ' globals to learn the outcome.
        BM_Fecha()
        BM_SerialPrinter()
        BM_Zeta()
    End Function

    ''' <summary>
    ''' Numero del ultimo documento Factura
    ''' </summary>
    ''' <returns>El numero</returns>
    ''' <remarks>Ultima actualizaciòn: 19 de julio de 2011 </remarks>
    Public Function BM_NumeroFCT() As Boolean
        ' Six-character buffer for the current fiscal document number. Val reads its leading
        ' digits, so "000123" becomes 123 and a buffer left blank becomes 0.
        Dim tmp As String = Space(6)
        ' An exception from the call is swallowed. The function then returns its default, False,
        ' and leaves the globals unchanged.
        Try
            Dim ret As Integer = Bematech_FI_NumeroComprobanteFiscal(tmp)
            If ret = 1 Then
                ' On success NFacturaGeneral and NControlft both take the number. On failure only
                ' NFacturaGeneral is reset to 0, and NControlft keeps its earlier value.
                NFacturaGeneral = Val(tmp)
                NControlft = NFacturaGeneral
                Return True
            Else
                NFacturaGeneral = 0
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function


    ''' <summary>
    ''' Devuelve el estado de la impresora fiscal
    ''' </summary>
    ''' <returns>Un boolean</returns>
    ''' <remarks>Ultima modificacion: 18 de julio de 2011</remarks>
    Public Function BM_VerificaPrinterStatus() As Boolean
        Try
            Dim ret As Integer

            Dim ACK As Integer = 0
            Dim ST1 As Integer = 0
            Dim ST2 As Integer = 0
            ' Only a return of 1 leads to True. The ACK, st1 and ST2 values are not inspected.
            ' BM_Legal and BM_LegNotaCr call this just before they send the footer.
            ret = Bematech_FI_VerificaEstadoImpresora(ACK, ST1, ST2)
            If ret <> 1 Then
                ACK = 0
                ' On failure the status is read once more through RetornoImpresora, with ACK reset
                ' to 0 first. Both its result and the values it fills are discarded, and the
                ' method still returns False.
                ret = Bematech_FI_RetornoImpresora(ACK, ST1, ST2)
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Numero de la Ultima Nota de Credito
    ''' </summary>
    ''' <returns>El numero</returns>
    ''' <remarks>Ultima actualizaciòn: 19 de julio de 2011</remarks>
    Public Function BM_NumeroNC() As Boolean
        ' Sends the same query as BM_NumeroFCT but stores the number in NCreditoGeneral. Both
        ' methods write NControlft, so whichever ran last decides its value. BM_LegNotaCr calls
        ' this right after the credit note opens.
        Dim tmp As String = Space(6)
        Try
            Dim ret As Integer = Bematech_FI_NumeroComprobanteFiscal(tmp)
            If ret = 1 Then
                NCreditoGeneral = Val(tmp)
                NControlft = NCreditoGeneral
                Return True
            Else
                NCreditoGeneral = 0
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Numero de Reporte Zet
    ''' </summary>
    ''' <returns>El Numero</returns>
    ''' <remarks>Ultima actualizaciòn: 19 de julio de 2011</remarks>
    Public Function BM_Zeta() As Boolean
        Dim tmp As String = Space(6)
        Try
            Dim ret As Integer = Bematech_FI_NumeroReducciones(tmp)
            If ret = 1 Then
                ' lAZz holds the reduction count plus one, so a reading of "000042" gives 43. A
                ' failed call sets it to 0. An exception shows a message box and returns the
                ' default False, leaving lAZz unchanged.
                lAZz = Val(tmp) + 1
                Return True
            Else
                lAZz = 0
                Return False
            End If
        Catch ex As Exception
            MsgBox("Error al localizar el reporte Zeta", MsgBoxStyle.Critical, "Imposible find Z")
        End Try
    End Function

    ''' <summary>
    ''' Builds a status text from two counters. The document number is queried only when the
    ''' coupon-number query succeeds. If either call fails, the text ends with an empty number.
    ''' </summary>
    Public Function BM_Secnumbers() As String
        Try
            Dim tmp As String = Space(6)
            Dim ret As Integer = Bematech_FI_NumeroCupon(tmp)
            Dim xOperacion As String = ""
            Dim xDocumento As String = ""
            If ret = 1 Then
                ' The second query reuses the same buffer and overwrites the coupon number.
                ' xDocumento gets the fiscal document number plus one, so a reading of "000120"
                ' returns "Ultimo Documento Fiscal 121".
                xOperacion = (Val(tmp) + 1)
                ret = Bematech_FI_NumeroComprobanteFiscal(tmp)
                If ret = 1 Then
                    xDocumento = Val(tmp) + 1
                End If
            End If
            Return "Ultimo Documento Fiscal " & xDocumento
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Six-character buffers for the date and time written by the library. Pfdate and pftime are
    ''' cleared and refilled only on success, so after a failed call they still hold the previous
    ''' reading. BM_FechaPrinter compares Pfdate with a ddMMyy string, so a match needs the printer
    ''' date in that same six-character form.
    ''' </summary>
    Public Sub BM_Fecha()
        Dim _Fecha As String = Space(6)
        Dim _Hora As String = Space(6)
        Dim ret As Integer = Bematech_FI_FechaHoraImpresora(_Fecha, _Hora)
        If ret = 1 Then
            Pfdate.Length = 0
            Pfdate.Append(_Fecha)
            pftime.Length = 0
            pftime.Append(_Hora)
        End If
    End Sub

    ''' <summary>
    ''' Returns the six-character buffer exactly as the library filled it, padding included. When
    ''' the call does not return 1, it returns an empty string.
    ''' </summary>
    Friend Function BM_Firmware() As String
        Dim VersionPrt As String = Space(6)
        Dim ret As Integer = Bematech_FI_VersionFirmwareMFD(VersionPrt)
        If ret = 1 Then
        Else
            VersionPrt = ""
        End If
        Return VersionPrt
    End Function
    ''' <summary>
    ''' Check to run before invoicing. It refreshes Pfdate through BM_Fecha and builds Hoyes as
    ''' ddMMyy from the program date in Main.LblFecaja, passed through eformatTime and CDate. It
    ''' returns True only when both strings are identical. A malformed program date makes CDate
    ''' throw, and nothing here catches that exception.
    ''' </summary>
    Public Function BM_FechaPrinter() As Boolean
        BM_Fecha()
        Hoyes.Length = 0
        Hoyes.Append(Format(CDate(eformatTime(Main.LblFecaja.Text)), "dd") & Format(CDate(eformatTime(Main.LblFecaja.Text)), "MM") & Format(CDate(eformatTime(Main.LblFecaja.Text)), "yy"))
        AhoraEs.Length = 0
        ' AhoraEs receives the current time of day as text. It is shared state and plays no part
        ' in the comparison below.
        AhoraEs.Append(CStr(TimeOfDay))
        ' Adds slashes for display, so a Pfdate of the form ddMMyy is shown as dd/MM/yy. When
        ' Pfdate is empty, Left and Mid return empty strings and the result is just "//". The next
        ' check uses that to tell a lost connection from a date mismatch.
        Dim xcompletaf As String = Left(Pfdate.ToString, 2) & "/" & Mid(Pfdate.ToString, 3, 2) & "/" & Mid(Pfdate.ToString, 5, 2)
        If Pfdate.ToString <> Hoyes.ToString Then
            If Left(xcompletaf, 2) = "//" Then
                MsgBox("¡No Existe comunicación Activa con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación")
            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & "Impresora fiscal: " & xcompletaf & vbNewLine & "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine & "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha")
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Reads the serial number into a 15-character buffer. SerialMaquinaN is cleared in both
    ''' branches, so a failed call leaves it empty rather than stale. An exception during the call
    ''' leaves it untouched.
    ''' </summary>
    Public Sub BM_SerialPrinter()
        Dim RET As Short
        Dim TMP As String = Space(15)
        Try
            RET = Bematech_FI_NumeroSerie(TMP)
            If RET = 1 Then
                SerialMaquinaN.Length = 0
                SerialMaquinaN.Append(TMP)
            Else
                SerialMaquinaN.Length = 0
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prints a detail-tape range. Every value of eltipo sets fRtyp to "2", so all callers send the
    ''' same type argument.
    ''' </summary>
    Friend Function BM_Auditoria(ByVal desde As String, ByVal hasta As String, ByVal eltipo As Short) As Boolean
        Dim fRtyp As Char
        If eltipo = 1 Then
            fRtyp = "2"
        ElseIf eltipo = 2 Then
            fRtyp = "2"
        Else
            fRtyp = "2"
        End If
        Dim ret As Integer
        ' Normalises the start and end to six digits, so "42" becomes "000042". Text that Val
        ' cannot read as a number becomes "000000".
        desde = Format(Val(desde), "000000")
        hasta = Format(Val(hasta), "000000")
        ret = Bematech_FI_ImpresionCintaDetalle(fRtyp, desde, hasta, "1")
        If ret = 1 Then  ' Error o no
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Opens the cash drawer. Returns True only when the library returns 1, and nothing catches an
    ''' exception here.
    ''' </summary>
    Friend Function BM_RJ11() As Boolean
        Dim ret As Integer = Bematech_FI_AccionaGaveta()
        If ret = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Asks the printer to print its own configuration. Returns True only on a library return of 1.
    ''' </summary>
    Friend Function BM_ProgramaImprime() As Boolean
        Dim ret As Integer = Bematech_FI_ImprimeConfiguracionesImpresora()
        If ret = 1 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Prints one line as a complete non-fiscal report. The text plus a newline goes to
    ''' InformeGerencial, whose result is ignored. Only the closing call decides True or False, and
    ''' any exception gives False.
    ''' </summary>
    Friend Function BM_PrintText(ByVal textTest As String) As Boolean
        Try
            Dim RET As Short
            Dim _Text As String = textTest & vbNewLine
            ' Imprimir en printer _Text
            Bematech_FI_InformeGerencial(_Text)
            RET = Bematech_FI_CierraInformeGerencial()
            If RET = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' No return type is declared, so the Boolean comes back as Object. The two strings are passed
    ''' unchanged as the start and end of a fiscal-memory read by date.
    ''' </summary>
    Public Function BM_ReportFechas(ByVal fecha1 As String, ByVal fecha2 As String)
        Dim ret As Integer = Bematech_FI_LecturaMemoriaFiscalFecha(fecha1, fecha2)
        If ret = 1 Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Same shape as BM_ReportFechas, but the arguments go to the reduction-number variant. Callers
    ''' must pass start and end reduction numbers, whatever the parameter names say.
    ''' </summary>
    Public Function BM_Report_NuZeta(ByVal fecha1 As String, ByVal fecha2 As String)
        Dim ret As Integer = Bematech_FI_LecturaMemoriaFiscalReduccion(fecha1, fecha2)
        If ret = 1 Then Return True Else Return False
    End Function


    ''' <summary>
    ''' X reading. Returns True only on a library return of 1, and False on any other value or on an
    ''' exception.
    ''' </summary>
    Public Function BM_CierreX() As Boolean
        Try
            Dim ret As Integer = Bematech_FI_LecturaX()
            If ret = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Z reduction. Returns True on a library return of 1. An exception is swallowed and leaves the
    ''' default False.
    ''' </summary>
    Public Function BM_CierreZ() As Boolean
        Try
            Dim ret As Integer
            Dim _Fecha As String = ""
            Dim _Hora As String = ""
            ret = Bematech_FI_ReduccionZ(_Fecha, _Hora)
            If ret = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Decides whether printing may go on from the paper-monitoring count. BM_Legal and
    ''' BM_LegNotaCr treat False as "printer not responding" and stop before they open a document.
    ''' </summary>
    Private Function BM_Papel() As Boolean 'REVISA SI EL PAPEL DE LA IMPRESORA ESTA O NO CERCA AL FINAL
        Dim lineas As String = Space(10)
        Dim retorno As Integer
        retorno = Bematech_FI_MonitoramentoPapel(lineas)
        If retorno = 1 Then 'si encontró el estatus del papel
            ' In VB, comparing a String with Nothing is the same as comparing it with the empty
            ' string, so this tests for a non-blank reading. A blank reading counts as enough
            ' paper.
            If Trim(lineas) <> Nothing Then 'si hay datos
                Dim Numero As Integer
                ' A non-numeric reading leaves Numero at 0, which passes the next test. Readings
                ' below 300 return True, so "   120" passes. A reading of 300 or more, such as "
                ' 450", shows a message and returns False.
                If IsNumeric(Trim(lineas)) Then
                    Numero = Trim(lineas)
                End If
                If Numero < 300 Then 'si hay papel
                    Return True
                Else 'no hay papel
                    MsgBox("No hay suficiente papel, por favor reemplaze el papel para continuar")
                    Return False
                End If
            Else 'no hay datos
                Return True
            End If
        Else 'no encontró el estatus del papel
            ' A failed query returns False without a message. The calling method shows its own
            ' message.
            Return False
        End If
    End Function


    ''' <summary>
    ''' Cancels the open coupon. BM_Legal and BM_LegNotaCr call it before opening a document and
    ''' after each failure, and they ignore its result. An exception leaves the default False.
    ''' </summary>
    Friend Function BM_AnularCupon() As Boolean
        Try
            Dim ret As Integer = Bematech_FI_AnulaCupon()
            If ret = 1 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Prints an operator cash report as one non-fiscal report, with isizes as the line width.
    ''' parametros is a "|"-separated record. Fields 0 to 3 are printed as Equipo, Operador, Inicio
    ''' and Cierre. Fields 7 to 12 are the cash fund and cash balance in Mone, Monex1 and Monex2.
    ''' Fields 13 to 15 are the operator totals, and fields 19 to 24 are the extra income and
    ''' expense totals.
    ''' </summary>
    Friend Function BM_Operador(ByVal isizes As Integer, parametros As String, objtt1 As System.Windows.Forms.DataGridView, objtt2 As System.Windows.Forms.DataGridView) As Boolean
        Dim RET As Short
        Dim MRjDate As Boolean = False
        Dim elfinal As Long = 0
        Dim Nbill As Long = 0
        Dim nUbreak As Long = 0
        Try
            ' A missing field, or an amount that CDbl cannot parse, throws. The Catch then returns
            ' False before the closing call runs.
            Dim parts() As String = Split(parametros, "|")
            Dim _str As String = "INFORME OPERADOR " & parts(1) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "Fecha de Reporte: " & Main.LblFecaja.Text
            Bematech_FI_InformeGerencial(_str)

            _str = StrDup(isizes, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "Equipo: " & parts(0) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "Operador: " & parts(1) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "Inicio: " & parts(2) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "Cierre: " & parts(3) & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            _str = StrDup(isizes, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            _str = "Fondo de Caja en " & Mone.ToString & " " & parts(7) & vbNewLine
            Bematech_FI_InformeGerencial(_str)


            ' Lines for the second and third currencies print only when their amount is above
            ' zero. The line for the main currency always prints.
            If CDbl(parts(8)) > 0 Then
                _str = "Fondo de Caja en " & Monex1.ToString & " " & parts(8) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If CDbl(parts(9)) > 0 Then
                _str = "Fondo de Caja en " & Monex2.ToString & parts(9) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            _str = StrDup(isizes, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            _str = "Saldo Efectivo en " & Mone.ToString & parts(10) & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            If CDbl(parts(11)) > 0 Then
                _str = "Saldo Efectivo en " & Monex1.ToString & " " & parts(11) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If CDbl(parts(12)) > 0 Then
                _str = "Saldo Efectivo en " & Monex2.ToString & parts(12) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            ' For a 40-character line, Left(..., isizes - 18) gives a 22-character description,
            ' then one space, then a 17-character right-aligned amount. The line is exactly isizes
            ' long.
            _str = Left("Descripción" & Space(isizes), isizes - 18) & " " & Right(Space(17) & "Monto", 17) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = StrDup(isizes, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            ' For objtt1, column 0 is the description, column 1 is text printed before the amount,
            ' column 2 is read into cDBin and column 3 into cDBout. Non-numeric cells count as 0.
            ' A positive cDBin prints "(-)" with that amount; otherwise the row prints "(+)" with
            ' cDBout.
            Dim moneROws As Integer = objtt1.Rows.Count
            If moneROws > 0 Then
                For n1 = 0 To objtt1.RowCount - 1
                    Dim cDBin As Double = 0
                    Dim cDBout As Double = 0
                    If IsNumeric(objtt1.Item(2, n1).Value) Then
                        cDBin = CDbl(objtt1.Item(2, n1).Value)
                    End If
                    If IsNumeric(objtt1.Item(3, n1).Value) Then
                        cDBout = CDbl(objtt1.Item(3, n1).Value)
                    End If
                    Dim cComis As String = "(+)"
                    Dim valito As String = CStr(cDBin)
                    If cDBin > 0 Then
                        cComis = "(-)"
                        valito = cDBin
                    Else
                        valito = CStr(cDBout)
                    End If

                    _str = Left(cComis & objtt1.Item(0, n1).Value & Space(isizes), isizes - 18) & " " & Right(Space(17) & objtt1.Item(1, n1).Value & " " & valito, 17) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)


                Next
                ' The totals for fields 19 to 24 print only when objtt1 has rows, so those fields
                ' are read only in that case.
                _str = "Total Ingresos extra en " & Mone.ToString & parts(19)
                Bematech_FI_InformeGerencial(_str)


                If CDbl(parts(20)) > 0 Then
                    _str = "Total Ingresos extra en " & Monex1.ToString & " " & parts(20) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If
                If CDbl(parts(21)) > 0 Then
                    _str = "Total Ingresos extra en " & Monex2.ToString & parts(21) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If

                _str = "Total Salidas extra en " & Mone.ToString & parts(22)
                Bematech_FI_InformeGerencial(_str)


                If CDbl(parts(23)) > 0 Then
                    _str = "Total Salidas extra en " & Monex1.ToString & " " & parts(23) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If
                If CDbl(parts(24)) > 0 Then
                    _str = "Total Salidas extra en " & Monex2.ToString & parts(24) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If


            End If


            ' objtt2 rows use a different split. For isizes 40 that is 25 characters for the
            ' column 1 text, one space and a 14-character amount. A positive cDBin prints "(>)"
            ' with cDBout; otherwise the row prints "(<)" with cDBin.
            moneROws = objtt2.Rows.Count
            If moneROws > 0 Then
                For n1 = 0 To objtt2.RowCount - 1
                    Dim cDBin As Double = 0
                    Dim cDBout As Double = 0
                    If IsNumeric(objtt2.Item(2, n1).Value) Then
                        cDBin = CDbl(objtt2.Item(2, n1).Value)
                    End If
                    If IsNumeric(objtt2.Item(3, n1).Value) Then
                        cDBout = CDbl(objtt2.Item(3, n1).Value)
                    End If
                    Dim cComis As String = "(<)"
                    Dim valito As String = CStr(cDBin)
                    If cDBin > 0 Then
                        cComis = "(>)"
                        valito = cDBout
                    Else
                        valito = CStr(cDBin)
                    End If
                    _str = Left(cComis & objtt2.Item(1, n1).Value & Space(isizes), isizes - 15) & " " & Right(Space(14) & valito, 14) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)


                Next
                ' The operator totals in fields 13 to 15 print only when objtt2 has rows.
                _str = "Total cuadre Operador " & Mone.ToString & " " & parts(13)
                Bematech_FI_InformeGerencial(_str)
                If CDbl(parts(14)) > 0 Then
                    _str = "Total cuadre Operador " & Monex1.ToString & " " & parts(14) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If
                If CDbl(parts(15)) > 0 Then
                    _str = "Total cuadre Operador " & Monex2.ToString & " " & parts(15) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If


            End If


            ' Only this closing result decides True or False. None of the earlier InformeGerencial
            ' results are checked.
            RET = Bematech_FI_CierraInformeGerencial()
            If RET = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a grid as a fixed-width text table. First comes the title, then one line for each
    ''' non-empty header in the "|"-separated HeadersSTR, then one line per grid row. Title and
    ''' header lines are cut to isizes characters.
    ''' </summary>
    Friend Function BM_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean
        Dim dbGrilla As System.Windows.Forms.DataGridView
        dbGrilla = Dblinea
        Dim mFiltro As Boolean = False 'Para indicar que hubo filtros 
        Try
            Dim tmsizespart() As String = Split(HeadersSTR, "|")
            Dim _str As String = Left(TituloSTR, isizes) & vbNewLine
            'Imprimir en printer 
            Bematech_FI_InformeGerencial(_str)
            For n1 = 0 To UBound(tmsizespart)
                If tmsizespart(n1) <> "" Then
                    _str = Left(tmsizespart(n1), isizes) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                End If
            Next
            ' MatricesDatos gives the grid column for each printed field, and MsizesDatos gives
            ' that field's width as a percent of isizes. The two arrays are read with the same
            ' index, so MsizesDatos needs at least as many entries as MatricesDatos.
            Dim COntas As Integer = UBound(MatricesDatos)
            Dim SqlValue(COntas) As String
            For n1 = 0 To dbGrilla.Rows.Count - 1
                Dim Linix As String = ""
                For p1 = 0 To COntas
                    Dim tamix As Integer = MsizesDatos(p1)
                    Dim percol As Double
                    Dim x As Integer = MatricesDatos(p1)
                    If tamix = 0 Then
                        tamix = 1
                    End If
                    ' Width = CInt(percent × isizes / 100), so with isizes 40 a size of 25 gives
                    ' 10 characters. A size of 0 is raised to 1, which gives CInt(0.4) = 0. That
                    ' field prints empty but still adds its separating space.
                    percol = (isizes / 100)
                    Dim tami2 As Integer = CInt(tamix * percol)

                    Dim cli As Boolean = True
                    ' Numeric cells are right-aligned: they are padded on the left and the
                    ' rightmost characters are kept, so an over-long number loses its leading
                    ' digits. Text is left-aligned and loses its end instead.
                    If IsNumeric(dbGrilla.Item(x, n1).Value) Then
                        SqlValue(p1) = Right(Space(tami2) & dbGrilla.Item(x, n1).Value, tami2)
                    Else
                        SqlValue(p1) = Left(dbGrilla.Item(x, n1).Value & Space(tami2), tami2)
                    End If
                    Linix = Linix & SqlValue(p1) & Space(1)
                Next
                _str = Linix & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            Next
            ' A spacer line is sent before the report is closed.
            _str = "  " & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            Dim RET As Short
            RET = Bematech_FI_CierraInformeGerencial()
            If RET = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints a payment receipt. DatosPrimarios is a new ReciboDatos, and its field values are
    ''' printed on their own line or paired with the matching field of alldata. alldata must convert
    ''' to ReciboDatosInlude, or the Catch returns False. Every line is cut to isizes characters.
    ''' </summary>
    Friend Function BM_ReciboPago(ByVal NroRecibo As Integer, alldata As Object, isizes As Short) As Boolean
        Try

            Dim DatosPrimarios As New ReciboDatos
            Dim Datosmores As ReciboDatosInlude
            Datosmores = alldata
            ' The printed number is the global NreciboX padded to six digits, so 57 gives
            ' "000057".
            Dim _str As String = Left(DatosPrimarios.reciboNro & Format(Val(NreciboX), "000000"), isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.nombre, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(Datosmores.nombre, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.rifCedula & " " & Datosmores.rifCedula, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.concepto, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(Datosmores.concepto, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.fechaEmite & " " & Datosmores.fechaEmite, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.horaEmite & " " & Datosmores.horaEmite, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.ambitoDocumento, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(Datosmores.ambitoDocumentos, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.numeroDocumento, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(Datosmores.numeroDocumento, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.monedaDoc & " " & Datosmores.monedaDoc, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(DatosPrimarios.tasaCambioMoneda & " " & Datosmores.tasaCambioMoneda, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            ' Each optional amount line prints only when the matching alldata field is non-empty.
            If Datosmores.fechaInicio <> "" Then
                _str = Left(DatosPrimarios.fechaInicio & " " & Datosmores.fechaInicio, isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            If Datosmores.totalDeudaInicial <> "" Then
                _str = Left(DatosPrimarios.totalDeudaInicial & " " & Datosmores.totalDeudaInicial, isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Datosmores.totalPagosPrevios <> "" Then
                _str = Left(DatosPrimarios.totalPagosPrevios & " " & Datosmores.totalPagosPrevios, isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Datosmores.totalRecibo <> "" Then
                _str = Left(DatosPrimarios.totalRecibo & " " & Datosmores.totalRecibo, isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Datosmores.totalDeuda <> "" Then
                _str = Left(DatosPrimarios.totalDeuda & " " & Datosmores.totalDeuda, isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            ' listadoPagosCodif holds payment entries separated by " -!>". Each entry's fields are
            ' separated by "|" and are joined again with "-" after every field, so "A|10" prints
            ' as "A-10-".
            If Datosmores.listadoPagosCodif <> "" Then
                _str = Left(DatosPrimarios.titulodeMediosPagosCobros, isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                Dim part1() As String = Split(Datosmores.listadoPagosCodif, " -!>")
                For n1 = 0 To UBound(part1)
                    Dim partsx() As String = Split(part1(n1), "|")
                    Dim p1 As Integer
                    Dim fer As String = ""
                    For p1 = 0 To UBound(partsx)
                        fer = fer & partsx(p1) & "-"
                    Next
                    If fer <> "" Then
                        _str = Left(fer, isizes) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                        Dim coris As Integer
                        Dim Nxbands As Integer
                        ' Entries longer than isizes wrap. After the first isizes characters are
                        ' printed, a chunk is sent each time coris reaches isizes - 1 or the last
                        ' character is reached. With isizes 10 and a 25-character entry, the lines
                        ' are characters 1–10, then 11–20 (sent at position 20) and 21–25 (sent at
                        ' position 25). The Mod term moves the start back to the first character
                        ' of the chunk.
                        If fer.Length > isizes Then
                            For vixim = isizes + 1 To fer.Length
                                If coris = isizes - 1 Or vixim = fer.Length Then
                                    Nxbands = 1
                                    coris = 0
                                Else
                                    coris = coris + 1
                                End If
                                If Nxbands = 1 Then
                                    _str = Mid(fer, vixim - ((vixim - isizes - 1) Mod isizes), isizes) & vbNewLine
                                    Bematech_FI_InformeGerencial(_str)
                                    Nxbands = 0
                                End If
                            Next
                        End If
                    End If


                Next
            End If
            ' Both totalRecibo values are printed again, followed by the company name and RIF.
            ' After that the closing result decides the return.
            _str = Left(DatosPrimarios.totalRecibo, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(Datosmores.totalRecibo, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(NombreEmpresa.ToString & " - " & RifEmpresa.ToString, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            Dim RET As Short
            RET = Bematech_FI_CierraInformeGerencial()
            If RET = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints the lines of the text file whose path is detmon as one non-fiscal report. If the path
    ''' is empty, or the file does not exist, the method returns False without printing.
    ''' </summary>
    Friend Function BM_ReciboPos(detmon As String) As Boolean
        If detmon = Nothing Then
            Return False 'No imprimió
        End If
        Try
            Dim nombreCompleto As String = detmon
            If My.Computer.FileSystem.FileExists(nombreCompleto) = False Then
            Else
                Dim mLista As New System.Text.StringBuilder()
                mLista.Length = 0
                Dim mLine As [String]
                Try
                    ' Uses file number 1. The Finally block runs FileClose again after the one in
                    ' the Try. A read error is swallowed, so any lines read before it are still
                    ' printed.
                    FileOpen(1, nombreCompleto, OpenMode.Input)
                    Dim cubofran(6) As [String]
                    Do While Not EOF(1)
                        mLine = LineInput(1)
                        mLista.Append(mLine & "|")
                    Loop
                    FileClose(1)
                Catch ex As Exception
                Finally
                    FileClose(1)
                End Try
                If mLista.ToString = Nothing Then
                    Return False 'No imprimió
                End If
                ' The lines are joined with "|" and split again. The extra "|" and the loop
                ' stopping at UBound - 1 print every line plus one trailing blank line. For
                ' example, lines "a" and "b" give "a|b||", which splits into four parts, and parts
                ' 0 to 2 are printed. A "|" inside a line splits that line into two printed lines.
                Dim Parts() As String = Split(mLista.ToString & "|", "|")
                Dim xsix As Integer
                For xsix = 0 To UBound(Parts) - 1
                    Dim _str As String = Parts(xsix) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                Next
                Dim RET As Short
                RET = Bematech_FI_CierraInformeGerencial()
                If RET = 1 Then
                    Return True 'Imprimió
                Else
                    Return False 'No imprimió
                End If
            End If
        Catch ex As Exception
            Return False 'No imprimió
        End Try
    End Function

    ''' <summary>
    ''' Prints a customer coupon as a non-fiscal report. Detmon is "|"-separated. Field 0 is the
    ''' invoice number, 1 the purchase amount, 2 the client, 3 the ID shown after IDpais, 4 the
    ''' address, 5 the phone, 6 the invoice date and 7 the printer serial, which is skipped when
    ''' empty. With fewer than eight fields, the index error is caught and the method returns False.
    ''' </summary>
    Friend Function BM_CuponSorteoPRT(Detmon As String, isizes As Short) As Boolean
        If Detmon = Nothing Then
            Return False 'No imprimió
        End If
        Dim DataObject() As String = Split(Detmon, "|")
        Try
            Dim ret As Short
            Dim _str As String = "CUPON " & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left("CLIENTE: " & DataObject(2), isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left(IDpais.ToString & ": " & DataObject(3), isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left("Dirección: " & DataObject(4), isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left("Teléfono: " & DataObject(5), isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = Left("FACTURA: " & DataObject(0) & " de Fecha: " & DataObject(6), isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            If DataObject(7) <> "" Then
                _str = Left("SERIAL IMPRESORA FISCAL: " & DataObject(7), isizes) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            ' The amount is formatted by My_Formati with decTot and shown after Mone. If field 1
            ' is not numeric, CDbl throws and the method returns False.
            Dim nextnumberFC As String = My_Formati(CDbl(DataObject(1)), decTot, 1)
            _str = Left("Monto de la Compra: " & Mone.ToString & " " & nextnumberFC, isizes) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            ret = Bematech_FI_CierraInformeGerencial()
            If ret = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False 'No imprimió
        End Try
    End Function

    ''' <summary>
    ''' Joins the non-empty entries, each followed by a newline. {"A", "", "B"} gives "A", newline,
    ''' "B", newline, and an array of empty strings gives "".
    ''' </summary>
    Private Function BM_ExtraDatosdePagos(MontosPagadosDet As String()) As String
        BM_ExtraDatosdePagos = ""
        Dim _Prods As New Prod_listados
        Dim n1 As Integer = 0
        For n1 = 0 To UBound(MontosPagadosDet)
            Dim _str As String = MontosPagadosDet(n1)
            If _str <> "" Then
                BM_ExtraDatosdePagos = BM_ExtraDatosdePagos & _str & vbNewLine
            End If
        Next
        Return BM_ExtraDatosdePagos
    End Function
    ''' <summary>
    ''' Registers payment forms for the open fiscal document and returns True on every path. It
    ''' picks one of three cases from MedioP, the amount paid Mipago, the amount due MontoPagado and
    ''' the IGTF amount ElIGTF. Category names come from Prod_listados.DevCategoriaMedioPagoSTR by
    ''' index.
    ''' </summary>
    Private Function Bm_MediosdePagos(MedioP As String, MontosPagados() As Double, MontosPagadosDet As String(), Mipago As Double, MontoPagado As Double, ElIGTF As Double) As Boolean
        Dim _Prods As New Prod_listados
        Dim _Conf As Integer = 0
        ' Case 1: a single form that pays exactly the amount due, where MedioP is not category 11.
        ' For categories 0, 5 and 10 with an IGTF, the IGTF is sent first under category 10 and
        ' the rest under MedioP. For example, Mipago 110 with ElIGTF 10 sends 10.00 and then
        ' 100.00. Any other form sends the whole Mipago.
        If MedioP <> _Prods.DevCategoriaMedioPagoSTR(11) And Mipago = MontoPagado Then
            Dim VezUsosIGTF As Boolean = False
            Select Case MedioP
                Case _Prods.DevCategoriaMedioPagoSTR(0)
                    If ElIGTF > 0 Then VezUsosIGTF = True
                Case _Prods.DevCategoriaMedioPagoSTR(10)
                    If ElIGTF > 0 Then VezUsosIGTF = True
                Case _Prods.DevCategoriaMedioPagoSTR(5)
                    If ElIGTF > 0 Then VezUsosIGTF = True
                Case _Prods.DevCategoriaMedioPagoSTR(10)
                    If ElIGTF > 0 Then VezUsosIGTF = True
            End Select
            If VezUsosIGTF = True Then
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(10), 15), Format(ElIGTF, "0.00"), "")
                ' None of these Do loops repeats the library call. Each loop sleeps once, for 50
                ' ms, when the call returned 1. When it did not, the loop sleeps 50 times, about
                ' 2.5 s.
                Threading.Thread.Sleep(50)
                Dim Siwee As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siwee = Siwee + 1
                Loop Until _Conf = 1 Or Siwee = 50
                Dim ThePWUSD As Double = My_Formati(Mipago - ElIGTF, decTot, 0)
                If ThePWUSD > 0 Then
                    _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(MedioP, 15), Format(ThePWUSD, "0.00"), "")
                    Siwee = 0
                    Do
                        Threading.Thread.Sleep(50)
                        Siwee = Siwee + 1
                    Loop Until _Conf = 1 Or Siwee = 50
                End If
            Else
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(MedioP, 15), Format(Mipago, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50
            End If

            Return True
        ElseIf MedioP <> _Prods.DevCategoriaMedioPagoSTR(11) And Mipago > MontoPagado Then   'Pago mixto en Dolares 
            If ElIGTF > 0 Then
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(10), 15), Format(ElIGTF, "0.00"), "")
                Threading.Thread.Sleep(50)
            End If
            Dim xMipago As Double = Mipago
            Select Case MedioP
                Case _Prods.DevCategoriaMedioPagoSTR(10)
                    If ElIGTF > 0 Then
                        xMipago = My_Formati(Mipago - ElIGTF, decTot, 0)
                    End If
                Case _Prods.DevCategoriaMedioPagoSTR(0), _Prods.DevCategoriaMedioPagoSTR(5)
                    If ElIGTF > 0 Then
                        xMipago = My_Formati(Mipago - ElIGTF, decTot, 0)
                    End If
            End Select
            _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(MedioP, 15), Format(xMipago, "0.00"), "")
            Dim Si As Integer = 0
            Do
                Threading.Thread.Sleep(50)
                Si = Si + 1
            Loop Until _Conf = 1 Or Si = 50 'pasando el pago de la factura en 0 
            Return True 'Pago un evento menor 
        Else
            ' Case 3: category 11, or an amount below what is due. The amounts split across
            ' MontosPagados are sent one slot at a time. If the slots add up to less than
            ' MontoPagado, the gap is added to slot 3 of the caller's own array, so slots
            ' totalling 90 against 100 add 10 to slot 3.
            Dim totaitisPA As Double = 0
            Dim n1 As Integer
            For n1 = 0 To UBound(MontosPagados)
                If IsNumeric(MontosPagados(n1)) Then
                    totaitisPA = totaitisPA + MontosPagados(n1)
                End If
            Next
            If totaitisPA < MontoPagado Then
                Dim xdifi As Double = 0
                xdifi = MontoPagado - totaitisPA
                MontosPagados(3) += xdifi
            End If
            Dim antimonto As Double = 0
            Dim xcont As Integer 'Registra pagos colados 
            Dim StatusReg As Integer = 0 'Registra errores 
            ' The IGTF is sent first under category 10. Each later slot goes out under its own
            ' category name, cut to 15 characters. The amount of every call that does not return 1
            ' is added to antimonto.
            If ElIGTF > 0 Then
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(10), 15), Format(ElIGTF, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + ElIGTF
                End If
            End If
            ' Slots 0 to 7, 9 and 10 are read, so MontosPagados needs at least 11 elements.
            If MontosPagados(0) > 0 Then 'Pago en efectivo bs
                Dim _monto As Double = MontosPagados(0)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(1), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(0)
                End If
            End If
            If MontosPagados(1) > 0 Then 'Pago en efectivo USD
                Dim _monto As Double = MontosPagados(1)
                ' Dots are removed from the category 2 name before it is cut to 15 characters.
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left((_Prods.DevCategoriaMedioPagoSTR(2)).Replace(".", ""), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(1)
                End If
            End If
            If MontosPagados(2) > 0 Then 'Pago en efectivo COP
                Dim _monto As Double = MontosPagados(2)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(3), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(2)
                End If
            End If
            If MontosPagados(3) > 0 Then ' Aceptar para cheques
                Dim _monto As Double = MontosPagados(3)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(4), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(3)
                End If
            End If
            ' Slot 4 is sent under category 10 with ElIGTF taken off, because the IGTF was already
            ' registered above. For example, 50 with an IGTF of 5 sends 45.00. If the result is
            ' zero or negative, nothing is sent.
            If MontosPagados(4) > 0 Then ' Dolares transferencia $ en Efectivo
                Dim _monto As Double = ((MontosPagados(4)))
                If ElIGTF > 0 Then
                    _monto = My_Formati(((MontosPagados(4) - ElIGTF)), decTot, 0)
                End If
                If _monto > 0 Then
                    _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(10), 15), Format(_monto, "0.00"), "")
                    Dim Siw As Integer = 0
                    Do
                        Threading.Thread.Sleep(50)
                        Siw = Siw + 1
                    Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                    xcont = xcont + 1
                    If _Conf <> 1 Then
                        StatusReg = StatusReg + 1
                        antimonto = antimonto + _monto
                    End If
                End If
            End If
            If MontosPagados(5) > 0 Then ' Transferencia COP
                Dim _monto As Double = MontosPagados(5)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(6), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(5)
                End If
            End If
            If MontosPagados(6) > 0 Then ' Dolares transferencia
                Dim _monto As Double = MontosPagados(6)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(5), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(6)
                End If
            End If
            If MontosPagados(7) > 0 Then ' Transferencia USD
                Dim _monto As Double = MontosPagados(7)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(7), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(7)
                End If
            End If
            ' Slot 9 goes out under the same category 4 name as slot 3 and the fallback below.
            If MontosPagados(9) > 0 Then  ' Zelle
                Dim _monto As Double = MontosPagados(9)
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(4), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                xcont = xcont + 1
                If _Conf <> 1 Then
                    StatusReg = StatusReg + 1
                    antimonto = antimonto + MontosPagados(9)
                End If
            End If
            If MontosPagados(10) > 0 Then ' Transferencia $ 
                Dim _monto As Double = MontosPagados(10)
                ' Slot 10 also has ElIGTF taken off before sending, the same way as slot 4, unless
                ' slot 4 already took it off.
                If ElIGTF > 0 And Not MontosPagados(4) > 0 Then
                    _monto = My_Formati(MontosPagados(10) - ElIGTF, decTot, 0)
                End If
                If _monto > 0 Then
                    _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(10), 15), Format(_monto, "0.00"), "")
                    Dim Siw As Integer = 0
                    Do
                        Threading.Thread.Sleep(50)
                        Siw = Siw + 1
                    Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                    xcont = xcont + 1
                    If _Conf <> 1 Then
                        StatusReg = StatusReg + 1
                        antimonto = antimonto + _monto
                    End If
                End If
            End If
            ' All failed amounts are sent again as one category 4 payment. The result of that call
            ' is not checked, and the method returns True either way.
            If antimonto > 0 Then 'Diferencia a efectico en bs
                Dim _monto As Double = antimonto
                _Conf = Bematech_FI_EfectuaFormaPagoDescripcionForma(Left(_Prods.DevCategoriaMedioPagoSTR(4), 15), Format(_monto, "0.00"), "")
                Dim Siw As Integer = 0
                Do
                    Threading.Thread.Sleep(50)
                    Siw = Siw + 1
                Loop Until _Conf = 1 Or Siw = 50 ' pasando la forma de
                Return True
            Else
                Return True
            End If
        End If

    End Function

    ''' <summary>
    ''' Prints a barcode in the format chosen by SItipCodBar. Value 0 uses EAN-13 for numeric input
    ''' and CODE128 otherwise, 1 uses ITF, and 2 or any other value uses CODE128. The library's
    ''' result is not passed back.
    ''' </summary>
    Public Sub BM_CodigoBarra(inuma As String)
        Dim conf As Short
        If SItipCodBar = 0 Then 'EAN 13
            If IsNumeric(inuma) Then
                Dim inumX As String
                ' For EAN-13 the value is padded with zeros to 13 digits and only the first 12 are
                ' kept, so "7501234567890" is sent as "750123456789".
                inumX = Left(Format(Val(inuma), "0000000000000"), 12)
                conf = Bematech_FI_CodigoBarrasEAN13MFD(inumX)
            Else
                conf = Bematech_FI_CodigoBarrasCODE128MFD(inuma)
            End If
        ElseIf SItipCodBar = 1 Then
            conf = Bematech_FI_CodigoBarrasITFMFD(inuma)
        ElseIf SItipCodBar = 2 Then
            conf = Bematech_FI_CodigoBarrasCODE128MFD(inuma)
        Else
            conf = Bematech_FI_CodigoBarrasCODE128MFD(inuma)
        End If
    End Sub



    ''' <summary>
    ''' Prints a fiscal invoice from the grid in Obji. The code reads column 0 as quantity, 1 as
    ''' code, 2 as description, 3 as unit price, 5 as tax name, 6 as unit of measure and 16 as
    ''' line-discount percent. PFNerror holds the error state between steps and is True on every
    ''' path that returns False. When cii is given, it is passed as the RIF to the detailed open
    ''' call.
    ''' </summary>
    Friend Function BM_Legal(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, NmontoIGTF As Double) As Boolean

        Dim dbGrilla As System.Windows.Forms.DataGridView
        dbGrilla = Obji
        Dim preitpp As Double
        Dim StringFAC As New System.Text.StringBuilder
        Dim HayDecsLine As Integer = 0
        PFNerror = False
        Dim taxstr As String
        ' Paper is checked first. When the check passes, any open coupon is cancelled so the open
        ' call below starts with no document open, and the cancel result is ignored. When the
        ' check fails, a "printer not responding" message is shown and the method returns before
        ' anything is sent.
        Dim Hubopapel As Boolean = BM_Papel()
        If Hubopapel = True Then
            BM_AnularCupon()
            PFNerror = False
        Else
            PFNerror = True
        End If
        If PFNerror = True Then
            MsgBox("¡La impresora No responde!", MsgBoxStyle.Critical, "Error de Impresora")
            Return False
        End If
        Dim Mecontole As Boolean = False
        Dim retu As Integer = 0
        If cii <> Nothing Then
            ' The name is cut to 40 characters. The address is also cut to 40, but the phone is
            ' then added after a space, so that argument can be longer than 40.
            Dim riffis As String = Left(clinti, 40)
            Dim diirfis As String = Left(diri, 40) & " " & tili
            retu = Bematech_FI_AbreComprobanteDeVentaEx(cii, riffis, diirfis)
        Else
            Dim lepasa As String = ""
            ' Without cii, an ordinary coupon is opened with an empty RIF.
            retu = Bematech_FI_AbreCupon(lepasa)
        End If
        If retu <> 1 Then
            PFNerror = True
            Return False
        End If
        ' Stores the new document's number in NFacturaGeneral and NControlft right after it opens.
        BM_NumeroFCT()
        'Aqui se lanzan los items 
        Try
            For ProdID As Integer = 0 To dbGrilla.Rows.Count - 1
                ' Sets the tax code for each row. The first tax name maps to "II". The second,
                ' third and fourth map to Iva1, Iva2 and Iva3 formatted as "00.00", so 16 gives
                ' "16.00" where the culture uses a dot. The sixth name maps to "PP", and any name
                ' that matches none of these falls back to "II".
                If dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(0) Then   'II 
                    taxstr = "II"
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(1) Then   'G
                    taxstr = Format(Iva1, "00.00")
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(2) Then   'R
                    taxstr = Format(Iva2, "00.00")
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(3) Then   'A
                    taxstr = Format(Iva3, "00.00")
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(5) Then   'PP 
                    taxstr = "PP"
                Else
                    taxstr = "II" 'Cuando el iva no existe
                End If
                Dim PrdesLin As Double = 0
                If IsNumeric(dbGrilla.Item(16, ProdID).Value) Then
                    PrdesLin = CDbl(dbGrilla.Item(16, ProdID).Value)
                End If
                ' Net unit price: the list price less the line discount, then less the global
                ' discount prdes, then plus the surcharge prRec. Each step is rounded by
                ' My_Formati to decTot decimals. With two decimals, 200 with a 10% line discount
                ' gives 180, and prdes 5 then gives 171.
                preitpp = CDbl(dbGrilla.Item(3, ProdID).Value)  'Get the value 
                Dim prsaDL As Double = My_Formati((preitpp * PrdesLin / 100), decTot, 0)
                preitpp = preitpp - prsaDL
                Dim _DesctoXL As Double = My_Formati(preitpp * prdes / 100, decTot, 0)
                preitpp = preitpp - _DesctoXL
                Dim _RecargoX As Double = My_Formati(preitpp * prRec / 100, decTot, 0)
                preitpp = preitpp + _RecargoX
                preitpp = My_Formati(preitpp, decTot, 0)
                Dim DescripcionItem As String = dbGrilla.Item(2, ProdID).Value

                Dim renggix As Integer = 29 'Limite de caracteres para la descripcion del producto variable caracters
                Dim stringitm As String = ""
                ' The default quantity type "I" sends a whole-number quantity. When column 6,
                ' uppercased, differs from DevUniMedidaStr(0), the type becomes "F" and the
                ' quantity is formatted by My_Formati with three decimals.
                Dim stringcant As String = "I"
                Dim stringmont As String = My_Formati(CDbl(dbGrilla.Item(0, ProdID).Value), 0, 0) 'Cantidad
                If Fis1 = True Then 'PARA LA PRIMERA COLUMNA SI ES TRUE
                    stringitm = Left(dbGrilla.Item(1, ProdID).Value, 13) ' 13 CARACTERES
                End If
                If UCase(dbGrilla.Item(6, ProdID).Value) <> DevUniMedidaStr(0) Then 'SI NO SON UNIDADES 
                    stringcant = "F"
                    stringmont = My_Formati(CDbl(dbGrilla.Item(0, ProdID).Value), 3, 0)
                End If
                Dim percentajes As String = ""
                ' A row with a line discount gets " (-dcto) " added before the description is cut
                ' to 29 characters. It is also counted in HayDecsLine for the footer.
                If PrdesLin > 0 Then
                    percentajes = " (-dcto) "
                    HayDecsLine = HayDecsLine + 1
                End If
                retu = 0
                Dim DescripcionFinal As String = Left(DescripcionItem & percentajes, renggix)
                Dim item_Name As String = My_Formati(preitpp, 2, 0)
                ' The price is sent with two decimals and a comma as the decimal mark. The
                ' discount arguments are "%" and a zero value, since all discounts are already
                ' part of the price.
                Dim item_Name2 As String = Replace(item_Name, ".", ",")
                Dim str As String = "%"
                ' Format follows the current culture, so this gives "0000" where the decimal mark
                ' is a comma and stays "00.00" where it is a dot.
                Dim str1 As String = Replace(Format(0, "00.00"), ",", "")

                retu = Bematech_FI_VendeArticulo(stringitm, DescripcionFinal, taxstr, stringcant, stringmont, decTot, item_Name2, str, str1)
                If retu <> 1 Then
                    ' Library codes -2 and -3 get their own messages. Any result other than 1
                    ' cancels the coupon and returns False at the first failing row.
                    If retu = -2 Then
                        MsgBox("Existe un parametro incorrecto en la factura", MsgBoxStyle.Critical, "Datos incorrectos")
                        PFNerror = True
                    ElseIf retu = -3 Then
                        MsgBox("Error de valor en el campo IVA" & vbNewLine & "El IVA agregado a este producto no es valido", MsgBoxStyle.Critical, "Error en valor de IVA")
                        PFNerror = True
                    Else
                        MsgBox("Ha ocurrido un error al enviar el Item", MsgBoxStyle.Critical, "Error de validación")
                        PFNerror = True
                    End If
                Else
                    PFNerror = False
                End If
                If PFNerror = True Then
                    MsgBox("Ocurrió un Error Imprimiendo los Items, la Impresión será cancelada", MsgBoxStyle.Critical, "Error en la impresión")
                    BM_AnularCupon()
                    PFNerror = True
                    Return False
                End If

            Next
            'Terminas los items 
            'Medios de pagos 
            Dim retox As Integer = 0
            Try
                ' Starts the close with the IGTF amount as text, or 0 when there is no IGTF. A
                ' failed start sets PFNerror, but the payments are still sent, and the method
                ' stops only after them.
                If NmontoIGTF > 0 Then
                    retox = Bematech_FI_IniciaCierreCuponIGTF(Format(NmontoIGTF, "0.00"))
                Else
                    retox = Bematech_FI_IniciaCierreCuponIGTF(0)
                End If
            Catch ex As Exception

            End Try


            If retox <> 1 Then
                PFNerror = True
            End If
            retox = 0
            ' A credit sale without IGTF registers the whole Mipago1 as one "CREDITO" form whose
            ' description gives the due date. A credit sale with IGTF, and every non-credit sale,
            ' goes through Bm_MediosdePagos. Its result, always True, is stored in Mecontole and
            ' not checked.
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    Mecontole = Bm_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Threading.Thread.Sleep(50)
                Else
                    retox = Bematech_FI_EfectuaFormaPagoDescripcionForma("CREDITO", Format(Mipago1, "0.00"), "Vence " & FechaVence)
                    Threading.Thread.Sleep(50)
                End If
            Else
                Mecontole = Bm_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Threading.Thread.Sleep(50)
            End If

            If PFNerror = True Then
                MsgBox("Ocurrió un Error al cerrar el documento", MsgBoxStyle.Critical, "Error # " & retox)
                BM_AnularCupon()
                PFNerror = True
                Return False
            End If

            ' Builds the footer. Every line is cut to 38 characters, and mensajeNuevo is added
            ' last without a newline.
            StringFAC.Length = 0
            Dim strxi As String
            If HayDecsLine > 0 Then
                StringFAC.Append(Left("Descuentos en " & HayDecsLine & " Productos", 38) & vbNewLine)

            End If

            If prdes > 0 Then
                Dim nextnumberDC As String = Format(prdes, "00.00")
                StringFAC.Append(Left("Descuento Global: % " & nextnumberDC & " - " & Tot_Desc, 38) & vbNewLine)
            End If
            If prRec > 0 Then
                Dim nextnumberDR As String = Format(prRec, "00.00")
                StringFAC.Append(Left("Recargo Global: % " & nextnumberDR & " - " & Tot_Recargo, 38) & vbNewLine)
            End If

            If Fis8 = True Then
                ' When Fis8 is set, a line from ColetillaTasaCambioFiscal for MontoApagar is added
                ' to the footer.
                Dim _str As String = ColetillaTasaCambioFiscal(MontoApagar, 0)
                StringFAC.Append(Left(_str, 38) & vbNewLine)
            End If

            If cartaAval <> Nothing Then
                StringFAC.Append(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 38) & vbNewLine)
            End If
            If cpaciente <> Nothing Then
                StringFAC.Append(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 38) & vbNewLine)
            End If

            If ciipaciente <> Nothing Then
                StringFAC.Append(Left("Intervencion: " & cintervencion & " Historia: " & chistoria, 38) & vbNewLine)
            End If
            If mensajeNuevo <> Nothing Then
                StringFAC.Append(Left(mensajeNuevo, 38))
            End If
            retox = 0
            If BM_VerificaPrinterStatus() = False Then
                If PFNerror = True Then
                    MsgBox("Ocurrió un Error al enviar pre-cierre el documento", MsgBoxStyle.Critical, "Error # " & retox)
                    BM_AnularCupon()
                    PFNerror = True
                    Return False
                End If
            End If

            strxi = StringFAC.ToString
            ' Sends the footer and closes the document. A result other than 1 cancels the coupon
            ' and returns False.
            retox = Bematech_FI_FinalizarCierreCupon(strxi)
            'Termina de imprimir la factura 
            If retox <> 1 Then
                PFNerror = True
            End If
            If PFNerror = True Then
                MsgBox("Ocurrió un Error al Finalizar el documento", MsgBoxStyle.Critical, "Error # " & retox)
                BM_AnularCupon()
                PFNerror = True
                Return False
            End If
            If PFNerror = False Then
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Any exception shows its message and then a cancellation notice. The method then
            ' cancels the coupon and returns False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Impresora Fiscal")
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BM_AnularCupon()
            PFNerror = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Credit-note version of BM_Legal, with the same paper check, item pricing, payment and footer
    ''' steps. It differs in the open call, in recording the number through BM_NumeroNC, and in
    ''' sending a serial-number line under each item.
    ''' </summary>
    Friend Function BM_LegNotaCr(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, serialprt1 As String, NmontoIGTF As Double) As Boolean
        Dim dbGrilla As System.Windows.Forms.DataGridView
        dbGrilla = Obji
        Dim preitpp As Double
        Dim StringFAC As New System.Text.StringBuilder
        Dim HayDecsLine As Integer = 0
        PFNerror = False
        Dim taxstr As String
        Dim Hubopapel As Boolean = BM_Papel()
        If Hubopapel = True Then
            BM_AnularCupon()
            PFNerror = False
        Else
            PFNerror = True
        End If
        If PFNerror = True Then
            MsgBox("¡La impresora No responde!", MsgBoxStyle.Critical, "Error de Impresora")
            Return False
        End If
        Dim Mecontole As Boolean = False
        Dim retu As Integer = 0
        Dim riffis As String = Left(clinti, 40)
        ' Opens the credit note with the name cut to 40 characters, serialprt1, cii and nota1.
        ' Day, month and year come from characters 1–2, 4–5 and the last two of the trimmed
        ' FechaVence, so a dd/MM/yyyy value gives dd, MM and a two-digit year. The time is always
        ' sent as 12:00:00.
        retu = Bematech_FI_AbreNotaDeCredito(riffis, serialprt1, cii, Left(FechaVence.ToString, 2), Mid(FechaVence.ToString, 4, 2), Right(Trim(FechaVence.ToString), 2), "12", "00", "00", nota1)
        If retu <> 1 Then
            PFNerror = True
            Return False
        End If
        ' Stores the number in NCreditoGeneral and NControlft right after the note opens.
        BM_NumeroNC()
        'Aqui se lanzan los items 
        Try
            For ProdID As Integer = 0 To dbGrilla.Rows.Count - 1
                If dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(0) Then   'II 
                    taxstr = "II"
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(1) Then   'G
                    taxstr = Format(Iva1, "00.00")
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(2) Then   'R
                    taxstr = Format(Iva2, "00.00")
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(3) Then   'A
                    taxstr = Format(Iva3, "00.00")
                ElseIf dbGrilla.Item(5, ProdID).Value = DevTaxNameSTR(5) Then   'PP
                    taxstr = "PP"
                Else
                    taxstr = "II" 'Cuando el iva no existe
                End If
                Dim PrdesLin As Double = 0
                If IsNumeric(dbGrilla.Item(16, ProdID).Value) Then
                    PrdesLin = CDbl(dbGrilla.Item(16, ProdID).Value)
                End If
                preitpp = CDbl(dbGrilla.Item(3, ProdID).Value)  'Get the value 
                Dim prsaDL As Double = My_Formati((preitpp * PrdesLin / 100), decTot, 0)
                preitpp = preitpp - prsaDL
                ' As in BM_Legal, the global discount is subtracted and the surcharge added here.
                ' Example with two decimals: 100 with prdes 5 gives 95, then prRec 2 gives
                ' 96.90.
                Dim _DesctoXL As Double = My_Formati(preitpp * prdes / 100, decTot, 0)
                preitpp = preitpp - _DesctoXL
                Dim _RecargoX As Double = My_Formati(preitpp * prRec / 100, decTot, 0)
                preitpp = preitpp + _RecargoX
                preitpp = My_Formati(preitpp, decTot, 0)
                Dim DescripcionItem As String = dbGrilla.Item(2, ProdID).Value
                Dim renggix As Integer = 29 'Limite de caracteres para la descripcion del producto variable caracters
                Dim stringitm As String = ""
                Dim stringcant As String = "I"
                Dim stringmont As String = My_Formati(CDbl(dbGrilla.Item(0, ProdID).Value), 0, 0) 'Cantidad
                If Fis1 = True Then 'PARA LA PRIMERA COLUMNA SI ES TRUE
                    stringitm = Left(dbGrilla.Item(1, ProdID).Value, 13) ' 13 CARACTERES
                End If
                If UCase(dbGrilla.Item(6, ProdID).Value) <> DevUniMedidaStr(0) Then 'SI NO SON UNIDADES 
                    stringcant = "F"
                    stringmont = My_Formati(CDbl(dbGrilla.Item(0, ProdID).Value), 3, 0)
                End If
                Dim percentajes As String = ""
                If PrdesLin > 0 Then
                    percentajes = " (-dcto) "
                    HayDecsLine = HayDecsLine + 1
                End If
                retu = 0
                Dim DescripcionFinal As String = Left(DescripcionItem & percentajes, renggix)
                Dim item_Name As String = My_Formati(preitpp, 2, 0)
                Dim item_Name2 As String = Replace(item_Name, ".", ",")
                Dim str As String = "%"
                Dim str1 As String = Replace(Format(0, "00.00"), ",", "")

                retu = Bematech_FI_VendeArticulo(stringitm, DescripcionFinal, taxstr, stringcant, stringmont, decTot, item_Name2, str, str1)
                If retu <> 1 Then
                    If retu = -2 Then
                        MsgBox("Existe un parametro incorrecto en la factura", MsgBoxStyle.Critical, "Datos incorrectos")
                        PFNerror = True
                    ElseIf retu = -3 Then
                        MsgBox("Error de valor en el campo IVA" & vbNewLine & "El IVA agregado a este producto no es valido", MsgBoxStyle.Critical, "Error en valor de IVA")
                        PFNerror = True
                    Else
                        MsgBox("Ha ocurrido un error al enviar el Item", MsgBoxStyle.Critical, "Error de validación")
                        PFNerror = True
                    End If
                Else
                    PFNerror = False
                End If
                If PFNerror = True Then
                    MsgBox("Ocurrió un Error Imprimiendo los Items, la Impresión será cancelada", MsgBoxStyle.Critical, "Error en la impresión")
                    BM_AnularCupon()
                    PFNerror = True
                    Return False
                End If

                ' When column 10 has text and PREPARAsERIAL is False, the text is split on "#" and
                ' each part is sent as an extra "S/N: part" line under the item just sold, so
                ' "A#B" gives two lines. These results are not checked.
                If Trim(dbGrilla.Item(10, ProdID).Value) <> Nothing And PREPARAsERIAL = False Then

                    Dim partsx() As String = Split(dbGrilla.Item(10, ProdID).Value, "#")
                    retu = 0
                    Dim n1 As Integer
                    For n1 = LBound(partsx) To UBound(partsx)
                        stringmont = "S/N: " & partsx(n1)
                        retu = Bematech_FI_ExtenderDescripcionArticulo(stringmont)
                    Next
                End If

            Next
            'Terminas los items 
            'Medios de pagos 
            Dim retox As Integer = 0
            Try
                If NmontoIGTF > 0 Then
                    retox = Bematech_FI_IniciaCierreCuponIGTF(Format(NmontoIGTF, "0.00"))
                Else
                    retox = Bematech_FI_IniciaCierreCuponIGTF(0)
                End If
            Catch ex As Exception

            End Try

            If retox <> 1 Then
                PFNerror = True
            End If
            retox = 0
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    Mecontole = Bm_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Threading.Thread.Sleep(50)
                Else
                    retox = Bematech_FI_EfectuaFormaPagoDescripcionForma("CREDITO", Format(Mipago1, "0.00"), "Vence " & FechaVence)
                    Threading.Thread.Sleep(50)
                End If

            Else
                Mecontole = Bm_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Threading.Thread.Sleep(50)
            End If

            If PFNerror = True Then
                MsgBox("Ocurrió un Error al cerrar el documento", MsgBoxStyle.Critical, "Error # " & retox)
                BM_AnularCupon()
                PFNerror = True
                Return False
            End If

            StringFAC.Length = 0
            Dim strxi As String
            If HayDecsLine > 0 Then
                StringFAC.Append(Left("Descuentos en " & HayDecsLine & " Productos", 38) & vbNewLine)

            End If
            If prdes > 0 Then
                Dim nextnumberDC As String = Format(prdes, "00.00")
                StringFAC.Append(Left("Descuento Global: % " & nextnumberDC & " - " & Tot_Desc, 38) & vbNewLine)
            End If
            If prRec > 0 Then
                Dim nextnumberDR As String = Format(prRec, "00.00")
                StringFAC.Append(Left("Recargo Global: % " & nextnumberDR & " - " & Tot_Recargo, 38) & vbNewLine)
            End If

            If Fis8 = True Then
                Dim _str As String = ColetillaTasaCambioFiscal(MontoApagar, 0)
                StringFAC.Append(Left(_str, 38) & vbNewLine)
            End If

            If cartaAval <> Nothing Then
                StringFAC.Append(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, 38) & vbNewLine)
            End If
            If cpaciente <> Nothing Then
                StringFAC.Append(Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, 38) & vbNewLine)
            End If

            If ciipaciente <> Nothing Then
                StringFAC.Append(Left("Intervencion: " & cintervencion & " Historia: " & chistoria, 38) & vbNewLine)
            End If
            If mensajeNuevo <> Nothing Then
                StringFAC.Append(Left(mensajeNuevo, 38))
            End If
            retox = 0
            If BM_VerificaPrinterStatus() = False Then
                If PFNerror = True Then
                    MsgBox("Ocurrió un Error al enviar pre-cierre el documento", MsgBoxStyle.Critical, "Error # " & retox)
                    BM_AnularCupon()
                    PFNerror = True
                    Return False
                End If
            End If

            strxi = StringFAC.ToString
            retox = Bematech_FI_FinalizarCierreCupon(strxi)
            'Termina de imprimir la nota de credito 
            If retox <> 1 Then
                PFNerror = True
            End If
            If PFNerror = True Then
                MsgBox("Ocurrió un Error al Finalizar el documento", MsgBoxStyle.Critical, "Error # " & retox)
                BM_AnularCupon()
                PFNerror = True
                Return False
            End If
            If PFNerror = False Then
                Return True
            End If
            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Impresora Fiscal")
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BM_AnularCupon()
            PFNerror = True
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Prints a non-fiscal copy of an invoice as a gerencial report. It contains the customer
    ''' header, the document number nrft, one block per grid row and the totals. Only the row
    ''' amounts are computed here. SubTotal, the discounts, the bases b1 to b3, be and the taxes i1
    ''' to i3 are printed exactly as passed in.
    ''' </summary>
    Friend Function Bm_cOPIA(nrft As Integer, det_Pago As String, Obji As Object, SubTotal As Double, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String,
                                   Transporte As String, CajasBul As String, otrascosas As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago As Double, mensajeNuevo As String, PedNum As Integer, b1 As Double, b2 As Double, b3 As Double, be As Double, i1 As Double, i2 As Double, i3 As Double, NmontoIGTF As Double) As Boolean
        Dim dbGrilla As System.Windows.Forms.DataGridView
        dbGrilla = Obji
        Dim preitpp As Double
        Dim TOTALmonto As Double
        Dim StringFAC As New System.Text.StringBuilder
        Dim mFiltro As Boolean = False 'Para indicar que hubo filtros       
        Dim elfinal As Long = 0
        Dim Nbill As Long = 0
        Dim nUbreak As Long = 0
        Try
            Dim _str As String
            If clinti <> Nothing Then
                ' The name line is cut to 38 characters, label included. A name longer than 33
                ' characters continues on a second, uppercased line that starts at character 34.
                _str = Left("CLIENTE: " & Left(clinti, 33), 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If clinti <> Nothing AndAlso clinti.Length > 33 Then
                _str = Mid(UCase(clinti), 34, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If cii <> Nothing Then
                _str = Left("RIF: " & cii, 30) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If diri <> Nothing Then
                _str = Left(diri, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If diri <> Nothing AndAlso diri.Length > 38 Then
                _str = Mid(diri, 39, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            If tili <> Nothing Then
                _str = Left("Tlf: " & tili, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            ' vendedor must not be Nothing, because .Length would then throw and the Catch would
            ' return False. Only names longer than two characters are printed.
            If vendedor.Length > 2 Then
                _str = Left("Vendedor: " & vendedor, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Transporte <> Nothing Then
                _str = Left("Transporte: " & Transporte, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If CajasBul <> Nothing Then
                _str = Left("Bultos: " & CajasBul, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            ' PedNum is an Integer, so comparing it with Nothing tests for 0, and an order number
            ' of 0 prints no line.
            If PedNum <> Nothing Then
                _str = Left("Pedido: " & CStr(PedNum), 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Cond_pago = True Then
                _str = Left("CREDITO, Vence: " & FechaVence, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            Else
                _str = "CONTADO " & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            _str = "      " & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            ' Pads the document number to eight digits, so 1234 prints as "00001234".
            _str = " FACTURA: " & Space(23) & Format(nrft, "00000000") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = " FECHA:   " & FechaEmite & Space(23) & TimeOfDay & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            For ProdID As Integer = 0 To dbGrilla.Rows.Count - 1
                Dim PrdesLin As Double = 0
                If IsNumeric(dbGrilla.Item(16, ProdID).Value) Then
                    PrdesLin = dbGrilla.Item(16, ProdID).Value
                End If
                ' Row amount: the unit price less the line-discount percent, times the quantity,
                ' with no rounding here. A price of 50 with 10% off and quantity 3 gives 45 and
                ' 135.
                preitpp = CDbl(dbGrilla.Item(3, ProdID).Value) - (CDbl(dbGrilla.Item(3, ProdID).Value) * PrdesLin / 100)  'Get the value 
                TOTALmonto = preitpp * CDbl(dbGrilla.Item(0, ProdID).Value)
                _str = StrDup(40, "-") & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                ' A row with zero or negative quantity prints only its description, cut to 35
                ' characters. Quantity 1 prints the description (32 characters) and a 9-wide total
                ' on one line. Larger quantities first print a "quantity x currency price" line,
                ' then use an 11-wide total column.
                If CDbl(dbGrilla.Item(0, ProdID).Value) <= 0 Then
                    _str = Left(dbGrilla.Item(2, ProdID).Value, 35) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                Else
                    If CDbl(dbGrilla.Item(0, ProdID).Value) = 1 Then
                        _str = Left(dbGrilla.Item(2, ProdID).Value.ToString.ToUpper, 32) & " " & Right(Space(9) & My_Formati(TOTALmonto, 3, 0), 9) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                    Else
                        _str = My_Formati(dbGrilla.Item(0, ProdID).Value, 3, 0) & " x " & Mone.ToString & preitpp & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                        _str = Left(dbGrilla.Item(2, ProdID).Value.ToString.ToUpper, 32) & " " & Right(Space(9) & My_Formati(TOTALmonto, 3, 0), 11) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                    End If
                End If
                ' Serial numbers from column 10 print as "S/N: " lines when PREPARAsERIAL is
                ' False, using the same "#" split as BM_LegNotaCr.
                If Trim(dbGrilla.Item(10, ProdID).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim partsx() As String = Split(dbGrilla.Item(10, ProdID).Value, "#")
                    Dim n1 As Integer
                    For n1 = LBound(partsx) To UBound(partsx)
                        _str = Left("S/N: " & partsx(n1), 35) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                    Next
                End If
            Next
            'Lanzar los renglones con totales
            _str = StrDup(40, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "SUBTTL   " & Space(20) & Right(Space(9) & My_Formati(SubTotal, 3, 0), 11) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = StrDup(40, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            If prdes > 0 Then
                Dim nextnumberDC As String = Format(prdes, "00.00")
                _str = "DESCUENTO " & nextnumberDC & Space(14) & Right(Space(9) & My_Formati(Tot_Desc, 3, 0), 11) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If prRec > 0 Then
                Dim nextnumberDR As String = Format(prRec, "00.00")
                _str = "RECARGO   " & nextnumberDR & Space(14) & Right(Space(9) & My_Formati(Tot_Recargo, 3, 0), 11) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            ' Tax block: the exempt total, then the base and tax for each rate whose base is
            ' positive. Iva1 to Iva3 are shown as the rates, and amounts are formatted "#,##0.00".
            If be > 0 Then
                _str = "TOTAL EXENTO   " & Space(12) & Right(Space(9) & Format(be, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)

            End If
            If b1 > 0 Then
                _str = "BI G (" & Format(Iva1, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(b1, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                _str = "IVA G (" & Format(Iva1, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(i1, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If b2 > 0 Then
                _str = "BI G (" & Format(Iva2, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(b2, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                _str = "IVA G (" & Format(Iva2, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(i2, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If b3 > 0 Then
                _str = "BI G (" & Format(Iva3, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(b3, "#,##0.00"), 13)
                Bematech_FI_InformeGerencial(_str)
                _str = "IVA G (" & Format(Iva3, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(i3, "#,##0.00"), 13)
                Bematech_FI_InformeGerencial(_str)
            End If

            _str = StrDup(40, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "TOTAL    " & Space(20) & Right(Space(9) & My_Formati(MontoApagar, 3, 0), 11) & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            _str = "   " & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "   "
            Bematech_FI_InformeGerencial(_str)

            Dim RET As Short
            ' Only the result of this closing call decides the return.
            RET = Bematech_FI_CierraInformeGerencial()
            If RET = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same layout and row rules as Bm_cOPIA, for a credit note. After the date line it prints
    ''' MWORD with nrft padded to eight digits, then a line naming the returned invoice nota1 and
    ''' its date nota2.
    ''' </summary>
    Friend Function Bm_NCcOPIA(nrft As Integer, det_Pago As String, Obji As Object, SubTotal As Double, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String,
                                 Transporte As String, CajasBul As String, otrascosas As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago As Double, mensajeNuevo As String, PedNum As Integer, b1 As Double, b2 As Double, b3 As Double, be As Double, i1 As Double, i2 As Double, i3 As Double, nota1 As String, nota2 As String, serialprt1 As String, MWORD As String, NmontoIGTF As Double) As Boolean
        Dim dbGrilla As System.Windows.Forms.DataGridView
        dbGrilla = Obji
        Dim preitpp As Double
        Dim TOTALmonto As Double
        Dim StringFAC As New System.Text.StringBuilder
        Dim mFiltro As Boolean = False 'Para indicar que hubo filtros       
        Dim elfinal As Long = 0
        Dim Nbill As Long = 0
        Dim nUbreak As Long = 0
        Try
            Dim _str As String
            If clinti <> Nothing Then
                _str = Left("CLIENTE: " & Left(clinti, 33), 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If clinti <> Nothing AndAlso clinti.Length > 33 Then
                _str = Mid(UCase(clinti), 34, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If cii <> Nothing Then
                _str = Left("RIF: " & cii, 30) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If diri <> Nothing Then
                _str = Left(diri, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If diri <> Nothing AndAlso diri.Length > 38 Then
                _str = Mid(diri, 39, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            If tili <> Nothing Then
                _str = Left("Tlf: " & tili, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            If vendedor.Length > 2 Then
                _str = Left("Vendedor: " & vendedor, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Transporte <> Nothing Then
                _str = Left("Transporte: " & Transporte, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If CajasBul <> Nothing Then
                _str = Left("Bultos: " & CajasBul, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If PedNum <> Nothing Then
                _str = Left("Pedido: " & CStr(PedNum), 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If Cond_pago = True Then
                _str = Left("CREDITO, Vence: " & FechaVence, 38) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            Else
                _str = "CONTADO " & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If

            _str = "      " & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = " FECHA:   " & FechaEmite & Space(23) & TimeOfDay & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            ' MWORD is printed exactly as given, so the caller supplies the label for the document
            ' number.
            _str = " " & MWORD & " " & Space(23) & Format(nrft, "00000000") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = " Factura a Devolver # " & nota1 & " De Fecha: " & nota2 & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            For ProdID As Integer = 0 To dbGrilla.Rows.Count - 1
                Dim PrdesLin As Double = 0
                If IsNumeric(dbGrilla.Item(16, ProdID).Value) Then
                    PrdesLin = dbGrilla.Item(16, ProdID).Value
                End If
                preitpp = CDbl(dbGrilla.Item(3, ProdID).Value) - (CDbl(dbGrilla.Item(3, ProdID).Value) * PrdesLin / 100)  'Get the value 
                TOTALmonto = preitpp * CDbl(dbGrilla.Item(0, ProdID).Value)
                _str = StrDup(40, "-") & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                If CDbl(dbGrilla.Item(0, ProdID).Value) <= 0 Then
                    _str = Left(dbGrilla.Item(2, ProdID).Value, 35) & vbNewLine
                    Bematech_FI_InformeGerencial(_str)
                Else
                    If CDbl(dbGrilla.Item(0, ProdID).Value) = 1 Then
                        _str = Left(dbGrilla.Item(2, ProdID).Value.ToString.ToUpper, 32) & " " & Right(Space(9) & My_Formati(TOTALmonto, 3, 0), 9) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                    Else
                        _str = My_Formati(dbGrilla.Item(0, ProdID).Value, 3, 0) & " x " & Mone.ToString & preitpp & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                        _str = Left(dbGrilla.Item(2, ProdID).Value.ToString.ToUpper, 32) & " " & Right(Space(9) & My_Formati(TOTALmonto, 3, 0), 11) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                    End If
                End If
                If Trim(dbGrilla.Item(10, ProdID).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim partsx() As String = Split(dbGrilla.Item(10, ProdID).Value, "#")
                    Dim n1 As Integer
                    For n1 = LBound(partsx) To UBound(partsx)
                        _str = Left("S/N: " & partsx(n1), 35) & vbNewLine
                        Bematech_FI_InformeGerencial(_str)
                    Next
                End If
            Next
            'Lanzar los renglones con totales
            _str = StrDup(40, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "SUBTTL   " & Space(20) & Right(Space(9) & My_Formati(SubTotal, 3, 0), 11) & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = StrDup(40, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            If prdes > 0 Then
                Dim nextnumberDC As String = Format(prdes, "00.00")
                _str = "DESCUENTO " & nextnumberDC & Space(14) & Right(Space(9) & My_Formati(Tot_Desc, 3, 0), 11) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If prRec > 0 Then
                Dim nextnumberDR As String = Format(prRec, "00.00")
                _str = "RECARGO   " & nextnumberDR & Space(14) & Right(Space(9) & My_Formati(Tot_Recargo, 3, 0), 11) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If be > 0 Then
                _str = "TOTAL EXENTO   " & Space(12) & Right(Space(9) & Format(be, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)

            End If
            If b1 > 0 Then
                _str = "BI G (" & Format(Iva1, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(b1, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                _str = "IVA G (" & Format(Iva1, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(i1, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If b2 > 0 Then
                _str = "BI G (" & Format(Iva2, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(b2, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
                _str = "IVA G (" & Format(Iva2, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(i2, "#,##0.00"), 13) & vbNewLine
                Bematech_FI_InformeGerencial(_str)
            End If
            If b3 > 0 Then
                _str = "BI G (" & Format(Iva3, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(b3, "#,##0.00"), 13)
                Bematech_FI_InformeGerencial(_str)
                _str = "IVA G (" & Format(Iva3, "00.00") & "%)" & Space(12) & Right(Space(9) & Format(i3, "#,##0.00"), 13)
                Bematech_FI_InformeGerencial(_str)
            End If

            _str = StrDup(40, "-") & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "TOTAL    " & Space(20) & Right(Space(9) & My_Formati(MontoApagar, 3, 0), 11) & vbNewLine
            Bematech_FI_InformeGerencial(_str)

            _str = "   " & vbNewLine
            Bematech_FI_InformeGerencial(_str)
            _str = "   "
            Bematech_FI_InformeGerencial(_str)

            Dim RET As Short
            RET = Bematech_FI_CierraInformeGerencial()
            If RET = 1 Then
                Return True 'Imprimió
            Else
                Return False 'No imprimió
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
