' Runs card, mobile-payment and change transactions against a payment gateway and a pinpad, and
' keeps the merchant keys in instance fields that are mirrored into the shared Ndatamerchant
' string builder. Each purchase method checks the amount and reloads the keys from Ndatamerchant
' when both are empty. It then passes the keys and the gateway address to one of two modal dialog
' forms, rebuilds Ndatamerchant, and returns whatever NMerchantParam holds afterwards. Queries go
' through GetCommVpos, and AdministraResultados flattens the JSON reply into LocalAnswer. Approved
' replies become numbered voucher files under Temp\vc_i1, which the voucher methods read back by
' number. The keys are stored in clmalm114.dat, written by CierraConfVpos and read by
' AbreConfInicial.
Imports System.Text
Imports System.Net
Imports System.IO

Imports Clinicas.ModMain
''' <summary>
''' Each instance holds its own keys, phone and pinpad flag, and only the gateway address is Shared.
''' A new instance must reload its fields through AbreConfInicial, IniciarConf or AsignarVariables
''' before it can make gateway calls.
''' </summary>
Public Class Merchan_coincoinx
    ''' <summary>
    ''' The gateway address, taken from the merchant settings (AbreConfInicial); it ends with "/".
    ''' </summary>
    Friend Shared DirWebLonmin As String = ""
    ''' <summary>
    ''' Sent as KeyId/KeyID in query strings. When this and LuPublicKeyID are both empty, most
    ''' methods reload both from Ndatamerchant first.
    ''' </summary>
    Dim LuKeyID As String = ""
    Dim LuPublicKeyID As String = ""
    ''' <summary>
    ''' 0 means the pinpad has not been confirmed in this instance. It becomes 1 after ProbarPinpad
    ''' succeeds, so later card calls skip the test. AsignarVariables overwrites it from
    ''' Ndatamerchant when the keys are reloaded.
    ''' </summary>
    Dim PinpadReady As Integer = 0
    ''' <summary>
    ''' Holds the pipe-joined fields of the last reply parsed by AdministraResultados. That method
    ''' clears it at its start, so a failed or empty reply leaves it empty or partial.
    ''' </summary>
    Friend LocalAnswer As String = ""
    ''' <summary>
    ''' Third value of the stored configuration. It is passed to the mobile-payment dialog by every
    ''' method that opens it.
    ''' </summary>
    Dim PhoneNumberVinculed As String = ""

    ''' <summary>
    ''' Card purchase. A zero or negative amount returns a 199 answer before any device or network
    ''' work. A pinpad that fails its first test also returns 199, without showing the card dialog.
    ''' </summary>
    Friend Function Compra_TarjetaS(TiPoCard As Short, Nmonto As Double, Ncedula As String, OrderNumber As String) As String
        If Nmonto <= 0 Then
            MsgBox("Monto Incorrecto", MsgBoxStyle.Exclamation, "Monto minimo = 1 " & Mone.ToString)
            Return PreparaErrAnswer(199, "Monto Incorrecto")
        End If
        ' Strips both separators from the formatted amount, so text formatted as 1,234.50 becomes
        ' 123450.
        Dim LuMontoStr As String = Replace(Replace(My_Formati(Nmonto, decTot), ",", ""), ".", "")
        ' Removes dashes and dots from the ID, so 12-345.678 becomes 12345678. Anything still not
        ' numeric, such as a letter prefix, becomes an empty string.
        Dim LaCeduLIMPIA = Replace(Replace(Ncedula, "-", ""), ".", "")
        If Not IsNumeric(LaCeduLIMPIA) Then LaCeduLIMPIA = ""
        ' Keys are reloaded only when both are empty and Ndatamerchant has text. With keys already
        ' set, the fields are kept even if Ndatamerchant changed.
        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        ' The device test runs at most once per instance while the flag is 0. A failure shows a
        ' message and returns a 199 answer with "Sin respuesta del Pinpad" in the message field.
        If PinpadReady = 0 Then
            If ProbarPinpad() Then
                PinpadReady = 1
            Else
                MsgBox("¡No hay respuesta del PinPad!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "No se reconoce el PinPad")
                Return PreparaErrAnswer(199, "Sin respuesta del Pinpad")
            End If
        End If
        ' Mode 0 marks a purchase; AnulaCompra_TarjetaS sends 1 instead. The raw ID, not the
        ' cleaned one, is passed along with the order number. ShowDialog blocks until the form
        ' closes.
        Tpay_GetDatosCard.PrepararEspacios(TiPoCard, Ncedula, Nmonto, 0, DirWebLonmin, LuKeyID, LuPublicKeyID, "", "", OrderNumber)
        Tpay_GetDatosCard.ShowDialog()

        ' Writes the current keys, phone and pinpad flag back into Ndatamerchant, so the next
        ' instance can pick them up through AsignarVariables.
        RedefinirVariables()

        ' The result is whatever text NMerchantParam holds once the dialog has closed. Callers
        ' split it on "|" and treat field 0 = "201" as approved.
        Return NMerchantParam.ToString
    End Function
    ''' <summary>
    ''' Mobile-payment purchase through the mobile dialog in mode 0 with the linked phone. No pinpad
    ''' test is made on this path.
    ''' </summary>
    Friend Function Compra_PagoMovil(Nmonto As Double, Ncedula As String, VoperadorCaja As String, MontoDonativo As String, Ndescribe As String) As String
        If Nmonto <= 0 Then
            MsgBox("Monto Incorrecto", MsgBoxStyle.Exclamation, "Monto minimo = 1 " & Mone.ToString)
            Return PreparaErrAnswer(199, "Monto Incorrecto")
        End If
        Dim LuMontoStr As String = Replace(Replace(My_Formati(Nmonto, decTot), ",", ""), ".", "")
        Dim LaCeduLIMPIA = Replace(Replace(Ncedula, "-", ""), ".", "")
        If Not IsNumeric(LaCeduLIMPIA) Then LaCeduLIMPIA = ""
        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        Tpay_GetdatosPmovil.PrepararEspacios(Ncedula, Nmonto, 0, DirWebLonmin, LuKeyID, LuPublicKeyID, PhoneNumberVinculed, "", "")
        Tpay_GetdatosPmovil.ShowDialog()

        RedefinirVariables()

        Return NMerchantParam.ToString
    End Function

    ''' <summary>
    ''' Lists mobile payments between two dates. The result starts with "201|" when the reply is
    ''' accepted and "199|" otherwise, followed by LocalAnswer.
    ''' </summary>
    Friend Function Consulta_PagoMovilByFecha(Nfecha1 As String, Nfecha2 As String) As String
        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        ' CDate parses with the current culture, so the caller's date strings must match that
        ' culture's format.
        Dim Localdate1 = CDate(Nfecha1)
        Dim Localdate2 = CDate(Nfecha2)
        Dim BuilderAnswer1 As New System.Text.StringBuilder()
        BuilderAnswer1.Clear()
        BuilderAnswer1.Append("Payments/p2p/GetPaymentList?")
        BuilderAnswer1.Append("KeyId=" & LuKeyID & "&")
        BuilderAnswer1.Append("PublicKeyId=" & LuPublicKeyID & "&")
        ' Dates are written as year-MM-dd, with month and day padded, so month 3 becomes 03.
        BuilderAnswer1.Append("startdate=" & Localdate1.Year & "-" & Format(Localdate1.Month, "00") & "-" & Format(Localdate1.Day, "00") & "&")
        BuilderAnswer1.Append("endate=" & Localdate2.Year & "-" & Format(Localdate2.Month, "00") & "-" & Format(Localdate2.Day, "00"))
        ' Set_GetStaff appends this path and query directly to DirWebLonmin, which is why that
        ' address has to end with "/".
        Dim AnswerCyA As String = Set_GetStaff(BuilderAnswer1.ToString)
        Dim errltexto = "199|"
        Dim ResultRun As Boolean = False
        If AdministraResultados(AnswerCyA) = True Then
            errltexto = "201|"
            ResultRun = True
        Else
            errltexto = "199|"
            ResultRun = False
        End If
        ' When the reply has at least 17 fields, the count is the text after the first colon of
        ' field 16, with quotes removed and read with Val. Otherwise the count stays 1.
        Dim Resul As String() = Split(LocalAnswer, "|")
        Dim CantOp As Integer = 1
        If UBound(Resul) > 15 Then CantOp = CInt(Val(Replace(DevStrSecond(Resul(16), 1), """", "")))
        ' On success the reply is labelled and saved as a voucher file, and the file path is put
        ' in front. The result then reads "201|<path>|PAGO MOVIL Check|<fields>".
        If ResultRun Then
            Dim LuDevStr2 As String = "PAGO MOVIL Check|" & LocalAnswer
            Dim portk = Save_TiquetePos(LuDevStr2)
            LocalAnswer = portk & "|" & LuDevStr2
        End If
        Return errltexto & LocalAnswer
    End Function

    ''' <summary>
    ''' Opens the mobile dialog in mode 2 with the order or invoice number. It otherwise checks
    ''' input and reloads keys the same way as Compra_PagoMovil.
    ''' </summary>
    Friend Function Otras_compras(Nmonto As Double, Ncedula As String, VoperadorCaja As String, nropedidofactura As String) As String
        If Nmonto <= 0 Then
            MsgBox("Monto Incorrecto", MsgBoxStyle.Exclamation, "Monto minimo = 1 " & Mone.ToString)
            Return PreparaErrAnswer(199, "Monto Incorrecto")
        End If
        Dim LuMontoStr As String = Replace(Replace(My_Formati(Nmonto, decTot), ",", ""), ".", "")
        Dim LaCeduLIMPIA = Replace(Replace(Ncedula, "-", ""), ".", "")
        If Not IsNumeric(LaCeduLIMPIA) Then LaCeduLIMPIA = ""
        Dim TipoMoneda As String = "VES"

        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        Tpay_GetdatosPmovil.PrepararEspacios(Ncedula, Nmonto, 2, DirWebLonmin, LuKeyID, LuPublicKeyID, PhoneNumberVinculed, nropedidofactura, "")
        Tpay_GetdatosPmovil.ShowDialog()

        RedefinirVariables()

        Return NMerchantParam.ToString
    End Function

    ''' <summary>
    ''' Change payment through the mobile dialog in mode 1 with the order number.
    ''' </summary>
    Friend Function Cambio_customer(Nmonto As Double, Ncedula As String, TipoMoneda As String, nropedidofactura As String) As String
        If Nmonto <= 0 Then
            MsgBox("Monto Incorrecto", MsgBoxStyle.Exclamation, "Monto minimo = 1 " & Mone.ToString)
            Return PreparaErrAnswer(199, "Monto Incorrecto")
        End If
        Dim LuMontoStr As String = Replace(Replace(My_Formati(Nmonto, decTot), ",", ""), ".", "")
        Dim LaCeduLIMPIA = Replace(Replace(Ncedula, "-", ""), ".", "")
        If Not IsNumeric(LaCeduLIMPIA) Then LaCeduLIMPIA = ""
        ' A currency matching Monex1 maps to USD and one matching Monex2 maps to EUR. Any other
        ' value stays VES.
        Dim LuQmoneda As String = "VES"
        If TipoMoneda = Monex1.ToString Then
            LuQmoneda = "USD"
        ElseIf TipoMoneda = Monex2.ToString Then
            LuQmoneda = "EUR"
        End If

        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        Tpay_GetdatosPmovil.PrepararEspacios(Ncedula, Nmonto, 1, DirWebLonmin, LuKeyID, LuPublicKeyID, PhoneNumberVinculed, nropedidofactura, "")
        Tpay_GetdatosPmovil.ShowDialog()

        RedefinirVariables()

        Return NMerchantParam.ToString
    End Function

    ''' <summary>
    ''' Card reversal. The checks match Compra_TarjetaS, but the dialog gets mode 1 and the reversal
    ''' id in the last argument instead of an order number.
    ''' </summary>
    Friend Function AnulaCompra_TarjetaS(TiPoCard As Short, Nmonto As Double, Ncedula As String, IDDEvol As String) As String
        If Nmonto <= 0 Then
            MsgBox("Monto Incorrecto", MsgBoxStyle.Exclamation, "Monto minimo = 1 " & Mone.ToString)
            Return PreparaErrAnswer(199, "Monto Incorrecto")
        End If
        Dim LuMontoStr As String = Replace(Replace(My_Formati(Nmonto, decTot), ",", ""), ".", "")
        Dim LaCeduLIMPIA = Replace(Replace(Ncedula, "-", ""), ".", "")
        If Not IsNumeric(LaCeduLIMPIA) Then LaCeduLIMPIA = ""
        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        If PinpadReady = 0 Then
            If ProbarPinpad() Then
                PinpadReady = 1
            Else
                MsgBox("¡No hay respuesta del PinPad!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "No se reconoce el PinPad")
                Return PreparaErrAnswer(199, "Sin respuesta del Pinpad")
            End If
        End If
        Tpay_GetDatosCard.PrepararEspacios(TiPoCard, Ncedula, Nmonto, 1, DirWebLonmin, LuKeyID, LuPublicKeyID, "", "", IDDEvol)
        Tpay_GetDatosCard.ShowDialog()

        RedefinirVariables()

        Return NMerchantParam.ToString
    End Function

    ''' <summary>
    ''' Sends aldata as a UTF-8 POST body to DirWebLonmin plus the given path. Keys are reloaded
    ''' here whenever the public key alone is empty.
    ''' </summary>
    Friend Function Set_PaymentPost(Complementar As String, aldata As String) As String
        If LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        Return PostCommVpos(DirWebLonmin & Complementar, aldata)
    End Function
    ''' <summary>
    ''' GET of DirWebLonmin followed by aldata. Because nothing is encoded, aldata must already be a
    ''' valid path and query.
    ''' </summary>
    Friend Function Set_GetStaff(aldata As String) As String
        If LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        Return GetCommVpos(DirWebLonmin, aldata)
    End Function

    ''' <summary>
    ''' Sends aldata as the body of a DELETE request to a fixed address, not to DirWebLonmin.
    ''' </summary>
    Friend Function Set_Delette(aldata As String) As String
        If LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        Return DeleteCommVpos("https://app.coincoinx.compos", aldata)
    End Function
    ''' <summary>
    ''' Prints a voucher saved by Save_TiquetePos. Number 0 and a missing file each return a 199
    ''' answer.
    ''' </summary>
    Friend Function Imprime_Voucher(d3xdnro As Integer) As String
        If d3xdnro = 0 Then
            Return PreparaErrAnswer(199, "Número de Voucher Incorrecto")
        End If
        Dim laDr As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\vc_i1\" & d3xdnro & ".txt"
        If Not My.Computer.FileSystem.FileExists(laDr) Then
            Return PreparaErrAnswer(199, "No Existe el Número de Voucher")
        End If

        ' The "****" prefix, the colon-free path and the trailing "|" match the form LeerCardsVpos
        ' uses to print a ticket by path.
        ReciboAllPos("****" & Replace(laDr, ":", "") & "|")

        Return PreparaErrAnswer(201, "Resultado Satisfactorio - Voucher Impreso")
    End Function
    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining Or Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
    Friend Function Muestra_Voucher(d3xdnro As Integer) As String
        If d3xdnro = 0 Then
            Return PreparaErrAnswer(199, "Número de Voucher Incorrecto")
        End If
        Dim laDr As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\vc_i1\" & d3xdnro & ".txt"
        If Not My.Computer.FileSystem.FileExists(laDr) Then
            Return PreparaErrAnswer(199, "No Existe el Número de Voucher")
        End If
        Try
            Dim linedoc As String = ""
            Try
                ' File number 1 is also used by AbreConfInicial, CierraConfVpos and
                ' Save_TiquetePos, so none of these may run while another has it open.
                FileOpen(1, laDr, OpenMode.Input)
                Dim X As String
                Dim telema(6) As String

                While Not EOF(1)
                    X = LineInput(1)
                    linedoc = linedoc & X & vbNewLine
                End While
                FileClose(1)
            Catch ex As Exception
            Finally
                FileClose(1)
            End Try
            Return PreparaErrAnswer(201, linedoc)
        Catch ex As Exception
            Return PreparaErrAnswer(199, "No se encontraron los Datos")
        End Try

    End Function

    ''' <summary>
    ''' Checks that the gateway answers with valid keys. If both key sources are empty it returns
    ''' False, and it also returns False when the configuration file cannot be read.
    ''' </summary>
    Friend Function ChecK_Status_Run() As Boolean
        If LuKeyID = "" And LuPublicKeyID = "" And Ndatamerchant.ToString <> "" Then
            AsignarVariables()
        End If
        If LuKeyID = "" Then
            If Not AbreConfInicial() Then Return False
        End If

        ' Queries a fixed OrderNumber made of zeros.
        Dim ComplemenStr As String = "query/pos?KeyID=" & LuKeyID & "&PublicKeyId=" & LuPublicKeyID & "&OrderNumber=00000000000000000000000000000000"
        Dim PinpLocalStatus As String = GetCommVpos(DirWebLonmin, ComplemenStr)

        Dim lastatus As Boolean = False
        ' Only a reply starting with "[]", an empty JSON array, counts as running. An error from
        ' GetCommVpos starts with "{", so it gives False.
        If Left(PinpLocalStatus, 2) = "[]" Then lastatus = True

        Return lastatus
    End Function

    ''' <summary>
    ''' Returns True whatever rifinfo holds.
    ''' </summary>
    Friend Function ChecK_Status_legal(rifinfo As String) As Boolean

        Return True
    End Function

    ''' <summary>
    ''' The client is declared As Object, so TestConexion and Exito are bound late at run time. The
    ''' method returns that call's Exito flag.
    ''' </summary>
    Friend Function ProbarPinpad() As Boolean
        Dim Probando As Object = New MerchantPOS.POS.Cliente()
        Dim Prob2 = Probando.TestConexion()

        If (Prob2.Exito) Then
            Return True
        Else
            Return False
        End If

    End Function
    ''' <summary>
    ''' On success it returns the text in Mensaje, which holds the pinpad serial.
    ''' </summary>
    Friend Function LeerSerialPinpad() As String

        Dim POS As MerchantPOS.POS.Cliente
        POS = New MerchantPOS.POS.Cliente()
        Dim ObtenerSerial As Object = POS.ObtenerSerial()

        If ObtenerSerial.Exito Then
            'EN EL OBJETO ObtenerSerial.Mensaje ESTA EL SERIAL DEL PinPad
            Return ObtenerSerial.Mensaje
        Else
            ' ERROR AL OBTENER EL SERIAL
            Return False
        End If
    End Function


    ''' <summary>
    ''' GET helper. Any exception, including the WebException raised for an error status, is turned
    ''' into a JSON error with codRespuesta "ErrCom". The body read is returned through the function
    ''' name.
    ''' </summary>
    Public Function GetCommVpos(laadressStr As String, paramSTR As String) As String
        Try
            Dim aaddres As String = laadressStr & paramSTR
            Dim Request As WebRequest = WebRequest.Create(aaddres)
            Request.ContentType = "application/x-www-form-urlencoded"
            Using returnED As WebResponse = Request.GetResponse()
                Using stream As Stream = returnED.GetResponseStream()
                    Using sr As New StreamReader(stream)
                        ' The whole body is returned.
                        GetCommVpos = sr.ReadToEnd()
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Return PreparaErrorJasonA(1, " // Get PR-" & Err.Number & " " & ex.Message)
        End Try
        Return GetCommVpos
    End Function

    ''' <summary>
    ''' POST helper. Only a 200 status returns the body, and any other status that does not raise
    ''' returns the text "Ninguna". Exceptions return JSON built from Err.Number and
    ''' Err.Description.
    ''' </summary>
    Private Function PostCommVpos(laadressStr As String, paramSTR As String) As String
        Dim aaddres As String = laadressStr
        Dim Request As WebRequest = WebRequest.Create(aaddres)
        Request.Method = "POST"
        Request.ContentType = "application/x-www-form-urlencoded"

        Dim PostData As String = New String(paramSTR)
        Dim UTFEncode As New System.Text.UTF8Encoding
        Dim BytePostData As Byte() = UTFEncode.GetBytes(PostData)

        Try
            Using DataStream As Stream = Request.GetRequestStream
                DataStream.Write(BytePostData, 0, BytePostData.Length)
            End Using

            Dim Response As WebResponse = Request.GetResponse

            Dim ResponseData As String = "Ninguna"
            ' The cast to HttpWebResponse assumes an http or https address. Any other scheme
            ' throws here and is caught below.
            Dim Code As Integer = CType(Response, HttpWebResponse).StatusCode

            If Code = 200 Then
                Dim reader = New StreamReader(Response.GetResponseStream)
                ResponseData = reader.ReadToEnd
            ElseIf Code = 102 Then
                Dim raw = PreparaErrorJasonA(1, " // Post " & Code & " " & "ERR_CONNECTION_REFUSED")
            ElseIf Code = 403 Then
                Dim raw = PreparaErrorJasonA(1, " // Post " & Code & " " & "Datos Invalidos")
            End If
            Response.Close()
            Return ResponseData
        Catch ex As Exception
            ' Err.Number becomes codRespuesta as it is, unless it equals 1, in which case "ErrCom"
            ' is used.
            Return PreparaErrorJasonA(Err.Number, Err.Description)
        End Try
    End Function

    ''' <summary>
    ''' DELETE helper with the same body handling and status rules as PostCommVpos.
    ''' </summary>
    Private Function DeleteCommVpos(laadressStr As String, paramSTR As String) As String
        Dim aaddres As String = laadressStr
        Dim Request As WebRequest = WebRequest.Create(aaddres)
        Request.Method = "DELETE"
        Request.ContentType = "application/x-www-form-urlencoded"

        Dim PostData As String = New String(paramSTR)
        Dim UTFEncode As New System.Text.UTF8Encoding
        Dim BytePostData As Byte() = UTFEncode.GetBytes(PostData)

        Try
            Using DataStream As Stream = Request.GetRequestStream
                DataStream.Write(BytePostData, 0, BytePostData.Length)
            End Using

            Dim Response As WebResponse = Request.GetResponse

            Dim ResponseData As String = "Ninguna"
            Dim Code As Integer = CType(Response, HttpWebResponse).StatusCode

            If Code = 200 Then
                Dim reader = New StreamReader(Response.GetResponseStream)
                ResponseData = reader.ReadToEnd
            ElseIf Code = 102 Then
                Dim raw = PreparaErrorJasonA(1, " // Delete " & Code & " " & "ERR_CONNECTION_REFUSED")
            ElseIf Code = 403 Then
                Dim raw = PreparaErrorJasonA(1, " // Post " & Code & " " & "Datos Invalidos")
            End If
            Response.Close()
            Return ResponseData
        Catch ex As Exception
            Return PreparaErrorJasonA(Err.Number, Err.Description)
        End Try
    End Function
    ''' <summary>
    ''' Builds a JSON error shaped like a gateway reply. Only codRespuesta and mensajeRespuesta are
    ''' filled; numSeq is 0, existeCopiaVoucher is false and codigoAdquiriente is "000". Code 1
    ''' becomes "ErrCom" with "Error del Servicio" before the message.
    ''' </summary>
    Friend Function PreparaErrorJasonA(ulo As Integer, nmensaje As String) As String
        Dim Listadobjeto As String = "MNotCont"
        Dim Listadonom As String = "nmensaje"
        If ulo = 1 Then
            Listadobjeto = "ErrCom"
            Listadonom = "Error del Servicio " & nmensaje
        Else
            Listadobjeto = ulo
            Listadonom = nmensaje
        End If
        Return "{""codRespuesta"":""" & Listadobjeto & """,""mensajeRespuesta"":""" & Listadonom & """,""nombreVoucher"":""" &
            """,""numSeq"":0,""numeroTarjeta"":""" &
                """,""cedula"":""" &
                    """,""montoTransaccion"":""" &
                      """,""montoAvance"":""" &
                        """,""montoServicios"":""" &
                          """,""montoServiciosAprobado"":""" &
                            """,""tipoCuenta"":""" &
                              """,""tipoTarjeta"":"" " &
                                """,""fechaExpiracion"":""" &
                                  """,""existeCopiaVoucher"":false,""fechaTransaccion"":""" &
                                    """,""horaTransaccion"":""" &
                                      """,""terminalVirtual"":""" &
                                        """,""tipoTransaccion"":""" &
                                          """,""numeroAutorizacion"":""" &
                                            """,""codigoAfiliacion"":""" &
                                              """,""tid"":""" &
                                                """,""numeroReferencia"":""" &
                                                    """,""nombreAutorizador"":""" &
                                                      """,""codigoAdquiriente"":""000" &
                                                        """,""numeroLote"":""" &
                                                          """,""tipoProducto"":""" &
                                                            """,""bancoEmisorCheque"":""" &
                                                              """,""numeroCuenta"":""" &
                                                                """,""numeroCheque"":""" &
                                                                  """,""archivoCierre"":""" & """}"
    End Function
    ''' <summary>
    ''' Builds a pipe answer of 30 fields: the code in 0, "TRANSACC" in 2, the message in 3, and "0"
    ''' in 4, 5 and 28. All others are empty. With field 1 empty, callers print no ticket, and field
    ''' 3 is the text they show.
    ''' </summary>
    Friend Function PreparaErrAnswer(ulo As Integer, nmensaje As String) As String
        Dim Listadobjeto As String = "MNotCont"
        Dim Listadonom As String = "nmensaje"
        Listadobjeto = ulo
        Listadonom = nmensaje
        Return Listadobjeto & "|" & "|TRANSACC|" & Listadonom & "|" & 0 & "|" & 0 & "|" & "|" &
            "|" &
            "|" &
            "|" &
            "|" &
            "|" &
            "|" & "|" & "|" &
            "|" &
            "|" &
            "|" &
            "|" &
            "|" &
                "|" &
                  "|" &
                    "|" &
                      "|" &
                        "|" &
                          "|" &
                            "|" &
                              "|" & 0 & "|"
    End Function
    ''' <summary>
    ''' Charges each pending card in a label's list and rewrites the list. Items end in "|" and hold
    ''' fields split by "*": number, amount, reference, status and extra data. TiPoCard 0 is shown
    ''' as debit and any other value as credit.
    ''' </summary>
    Friend Function LeerCardsVpos(letiu As Object, cartipo As Short, lacedul As String, Norden As String) As Boolean
        Dim Etiqueta As Label = letiu
        Dim ListaPagos As String = ""
        Dim TipoPagos As String = "Debito"
        If cartipo = 0 Then
            ListaPagos = Etiqueta.Text
            TipoPagos = "Débito"
        Else
            ListaPagos = Etiqueta.Text
            TipoPagos = "Crédito"
        End If

        ' An empty label means there is nothing to charge, and the method returns False without
        ' changing the label.
        If ListaPagos = "" Then
            Return False
        End If

        Dim lalista As String = "", litemes() As String = Split(ListaPagos, "|")
        ' UBound counts the pieces after a trailing "|", so looping to UBound-1 skips the empty
        ' last piece. "A*10*R*Por Aprobar*x|B*5**Aprobado*y|" has UBound 2 and handles items 0 and
        ' 1.
        Dim largolis As Integer = UBound(litemes)
        'Iniciar operación                        
        Dim DetElPago As Boolean = False
        Dim Loperastr As String = "Iniciando proceso con "
        Dim estavez As Integer = 0
        For I As Integer = 0 To largolis - 1
            Dim enumItem() As String = Split(litemes(I), "*")
            Dim nrepartoynro As String = enumItem(0), nrefact As String = enumItem(2), ITemQueEstatus = enumItem(3)
            Dim nrefact2 As String = enumItem(4)
            ' Only "Por Aprobar" items are charged, and only until one fails. After that, pending
            ' items are rewritten unchanged.
            If enumItem(3) = "Por Aprobar" And Not DetElPago Then
                If I > 0 Then
                    Loperastr = Loperastr & "Continuando proceso con "
                End If

                If largolis > 1 Then MsgBox(Loperastr & I + 1 & "/" & largolis & " Tarjetas " & TipoPagos, MsgBoxStyle.Information, "Operación en Proceso")
                Dim LuResulPost As String = ""
                ' The amount text converts to Double through the current culture. Each charge
                ' opens the card dialog again through Compra_TarjetaS.
                LuResulPost = Compra_TarjetaS(cartipo, enumItem(1), lacedul, Norden)
                Dim LuEnume As String() = Split(LuResulPost, "|")
                If LuEnume(0) = "201" Then 'Aprobado
                    estavez += 1
                    ' On approval, reply field 26 becomes the item number, field 4 the reference
                    ' and field 1, the saved ticket path, the extra data.
                    nrepartoynro = LuEnume(26)
                    nrefact = LuEnume(4)
                    ITemQueEstatus = "Aprobado"
                    Loperastr = "Proceso anterior " & ITemQueEstatus & " Nro. " & nrefact & vbCrLf
                    nrefact2 = LuEnume(1)
                Else
                    MsgBox(LuEnume(3), MsgBoxStyle.Exclamation, "Error al procesar")
                    nrefact = ""
                    ITemQueEstatus = "Por Aprobar"
                    Dim numtiq As String = LuEnume(1)
                    If numtiq <> "" Then
                        ' A rejected charge prints its ticket when the reply names one. Replies
                        ' built by PreparaErrAnswer leave field 1 empty, so they print nothing.
                        ReciboAllPos("****" & numtiq & "|")
                    End If
                    Loperastr = "Proceso anterior fallido " & vbCrLf
                    nrefact2 = LuEnume(1)
                    DetElPago = True
                End If
            Else
                If enumItem(3) = "Aprobado" Then
                    Loperastr = "Proceso anterior " & ITemQueEstatus & " Nro. " & nrefact & vbCrLf
                    estavez += 1
                Else
                    Loperastr = ""
                End If
            End If

            ' Any "*" in the extra data becomes "~" so it cannot split the item on a later pass.
            lalista = lalista & nrepartoynro & "*" & enumItem(1) & "*" & nrefact & "*" & ITemQueEstatus & "*" & Replace(nrefact2, "*", "~") & "|"
        Next
        Etiqueta.Text = Replace(lalista, """", "")
        ' estavez counts both items approved now and items approved earlier, so True means every
        ' item in the list is approved.
        If estavez = largolis Then ' Si todo fue aprobado
            Return True
        Else
            If estavez > 0 Then
                MsgBox("¡No se aprobó esta operación, sin embargo se aprobaron " & estavez & " operaciones previamente!", MsgBoxStyle.Exclamation, "Llame al supervisor para finiquitar esta operación")
                MsgBox("¡Se imprimirán los ticket de las Operaciones aprobadas, por favor corriga e intente nuevamente!", MsgBoxStyle.Information, "Proceso de cobro cancelado")
                ' On a partial approval the flag on Pagos is raised and the receipts for the
                ' rewritten list are printed.
                Pagos.AlertadePagoPrevio = 1
                If ListaPagos <> "" Then ReciboAllPos(Etiqueta.Text)
                Return False
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Flattens a flat JSON object without a parser. LocalAnswer receives fields 1 to 27 joined by
    ''' "|", each still in "key":value form. A value that contains a comma or a nested object shifts
    ''' every later position.
    ''' </summary>
    Friend Function AdministraResultados(errltexto As String) As Boolean
        LocalAnswer = ""
        If errltexto = "" Then
            Return False
        End If
        ' Adding 33 commas makes sure indexes 0 to 27 exist even for a short reply. The braces are
        ' removed after the padding is added.
        Dim LuAnalisisResult = Split(Replace(Replace(errltexto & StrDup(33, ","), "{", ""), "}", ""), ",")
        If LuAnalisisResult(0) <> "" Then
            ' Field 0 carries the success flag. {"ok":true,...} gives "ok:true" once the quotes
            ' are removed, and Atributes(1) is then "true".
            Dim Atributes() As String = Split(Replace(LuAnalisisResult(0), """", ""), ":")
            LocalAnswer = LuAnalisisResult(1) & "|" & LuAnalisisResult(2) & "|" & LuAnalisisResult(3) & "|" & LuAnalisisResult(4) & "|" &
                            LuAnalisisResult(5) & "|" & LuAnalisisResult(6) & "|" & LuAnalisisResult(7) & "|" & LuAnalisisResult(8) & "|" &
                            LuAnalisisResult(9) & "|" & LuAnalisisResult(10) & "|" & LuAnalisisResult(11) & "|" & LuAnalisisResult(12) & "|" &
                            LuAnalisisResult(13) & "|" & LuAnalisisResult(14) & "|" & LuAnalisisResult(15) & "|" & LuAnalisisResult(16) & "|" &
                            LuAnalisisResult(17) & "|" & LuAnalisisResult(18) & "|" & LuAnalisisResult(19) & "|" & LuAnalisisResult(20) & "|" &
                            LuAnalisisResult(21) & "|" & LuAnalisisResult(22) & "|" & LuAnalisisResult(23) & "|" & LuAnalisisResult(24) & "|" &
                            LuAnalisisResult(25) & "|" & LuAnalisisResult(26) & "|" & LuAnalisisResult(27)
            If Atributes(1) = "true" Then
                Return True
            Else
                Dim errldetal As String = "Causa: " & Replace(DevStrSecond(LuAnalisisResult(1), 1), """", "")
                ' The error code is the number after the first colon of field 1. "code":401 gives
                ' 401 and the authentication message, and codes outside the listed ones show
                ' fields 0 to 5.
                Dim codErrNumber = Val(Replace(DevStrSecond(LuAnalisisResult(1), 1), """", ""))
                If codErrNumber = 400 Then
                    MsgBox("¡Error al validar los datos enviados, " & errldetal & "!", MsgBoxStyle.Exclamation, "Error de Validación ")
                ElseIf codErrNumber = 401 Then
                    MsgBox("¡Error de autenticación, ha ocurrido un error con las llaves utilizadas, " & errldetal & "!", MsgBoxStyle.Exclamation, "Error de Autenticación")
                ElseIf codErrNumber = 403 Then
                    MsgBox("¡Transsacción Rechazada por el banco, " & errldetal & "!", MsgBoxStyle.Exclamation, "Error de Autenticación")
                ElseIf codErrNumber = 500 Then
                    MsgBox("¡Ha Ocurrido un error interno dentro del servidor, " & errldetal & "!", MsgBoxStyle.Exclamation, "Error de Servidor")
                ElseIf codErrNumber = 503 Then
                    MsgBox("¡Ha Ocurrido un error al procesar los parámetros de entrada. Revise los datos enviados y vuelva a intentarlo, " & errldetal & "!", MsgBoxStyle.Exclamation, "Error de Procesamiento")
                Else
                    MsgBox("¡Error Tipicado " & Replace(LuAnalisisResult(0) & " " & LuAnalisisResult(1) & " " & LuAnalisisResult(2) & " " & LuAnalisisResult(3) & " " & LuAnalisisResult(4) & " " & LuAnalisisResult(5), """", "") & "!", MsgBoxStyle.Exclamation, "Error no documentado")
                End If
                Return False
            End If
        Else
            ' When field 0 is empty, the text after the colon in field 1 is shown as the reason.
            Dim Atributes() As String = Split(LuAnalisisResult(1), ":")
            MsgBox(Replace(Atributes(1), """", ""), MsgBoxStyle.Exclamation, "Sin Resultados")
            Return False
        End If
    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining Or Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
    Friend Function AbreConfInicial() As Boolean
        ' Only the last line of the file counts, and its first character is dropped, matching the
        ' "x" that CierraConfVpos writes before the data. The rest is KeyID|PublicKeyID|phone|gateway address.
        Dim LocDir As String = RutaLocal.ToString & "clmalm114.dat"
        If Not My.Computer.FileSystem.FileExists(LocDir) Then
            Return False
        End If
        Try
            FileOpen(1, LocDir, OpenMode.Input)
            Dim X, Linealargo As String
            Dim telema() As String
            Linealargo = ""
            While Not EOF(1)
                X = LineInput(1)
                Linealargo = Mid(X, 2)
            End While
            FileClose(1)
            telema = Split(Linealargo, "|")
            If UBound(telema) > 0 Then
                LuKeyID = telema(0)
                LuPublicKeyID = telema(1)
                PhoneNumberVinculed = telema(2)
                ' The gateway address is replaced only when a fourth field exists; otherwise the
                ' Shared address keeps its earlier value.
                If UBound(telema) > 2 Then DirWebLonmin = telema(3)

            End If
            FileClose(1)
            Return True

        Catch ex As Exception
            FileClose(1)
            Return False
        End Try

    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining Or Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
    Friend Function CierraConfVpos(nptovpos As String) As Boolean
        Try
            ' Output mode replaces the whole file. nptovpos must be KeyID|PublicKeyID|phone|address for
            ' AbreConfInicial to read it back.
            FileOpen(1, RutaLocal.ToString & "clmalm114.dat", OpenMode.Output)
            PrintLine(1, "x" & nptovpos)
            FileClose(1)
            Return True

        Catch ex As Exception
            FileClose(1)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Fills the given combo box with twelve operation names. The order of the Add calls sets each
    ''' item's index.
    ''' </summary>
    Friend Sub Funciones_listadas(oblo As Object)
        Dim Combo As New ComboBox
        Combo = oblo
        Combo.Items.Clear()
        Combo.Items.Add("Compra con Tarjeta Débito")
        Combo.Items.Add("Compra con Tarjeta Crédito")
        Combo.Items.Add("Validar Pago Movil")
        Combo.Items.Add("Cambio")
        Combo.Items.Add("Anulación Tarjeta Débito")
        Combo.Items.Add("Anulación Tarjeta Crédito")
        Combo.Items.Add("Verificar PinPad")
        Combo.Items.Add("Obtener Serial del PinPad")
        Combo.Items.Add("Compras con Otros Medios")
        Combo.Items.Add("Imprimir Ultimo Voucher")
        Combo.Items.Add("Imprimir Voucher por Nro. DordaBex")
        Combo.Items.Add("Mostrar Voucher por Nro. DordaBex")

    End Sub

    ''' <summary>
    ''' Returns the piece at index nint after splitting on ":". The added ":" gives a string with no
    ''' colon an empty piece at index 1. "code:401" with 1 gives "401", and "a:b:c" with 1 gives
    ''' only "b". An index past the end returns "".
    ''' </summary>
    Friend Function DevStrSecond(alm As String, nint As Integer) As String
        Dim altemp() As String = Split(alm & ":", ":")
        Try
            DevStrSecond = altemp(nint)
        Catch ex As Exception
            DevStrSecond = ""
        End Try

    End Function

    <Runtime.CompilerServices.MethodImpl(Runtime.CompilerServices.MethodImplOptions.NoInlining Or Runtime.CompilerServices.MethodImplOptions.NoOptimization)>
    Friend Function Save_TiquetePos(ento As String) As String
        Dim DETALLYLINES As String = ""
        If ento = "" Then
            Return ""
        End If
        Try
            Dim NrepT = My.Computer.FileSystem.SpecialDirectories.Temp & "\vc_i1\"
            If Not My.Computer.FileSystem.DirectoryExists(NrepT) Then My.Computer.FileSystem.CreateDirectory(NrepT)
            ' Quotes are removed before splitting. Fields up to index 26 are read, so a shorter
            ' reply throws and ends in the catch.
            Dim arec() As String = Split(Replace(ento, """", ""), "|")
            Dim sizelinea = 40
            Dim lsitadoper As New Prod_listados
            ' The title comes from Prod_listados, using the number in field 26.
            Dim lineatitula As String = vbCrLf & lsitadoper.DevOperadorBanciorSTR(CInt(Val(arec(26)))) & vbCrLf
            lineatitula += Left(" " & arec(0), sizelinea) & vbCrLf
            lineatitula += Left(NombreEmpresa.ToString, sizelinea) & vbCrLf

            ' A company name longer than 40 characters gets one more line with characters 41 to
            ' 80; anything after that is dropped.
            If NombreEmpresa.ToString.Length > sizelinea Then lineatitula += Mid(NombreEmpresa.ToString, sizelinea + 1, sizelinea) & vbCrLf

            lineatitula += Left(IDpais.ToString & " " & RifEmpresa.ToString & " " & "AFIL: " & DevStrSecond(arec(15), 1), sizelinea) & vbCrLf

            lineatitula += Left("TER:" & arec(16) & " " & "LOTE:" & arec(9) & " " & "REF:" & arec(4), sizelinea) & vbCrLf
            lineatitula += Left("NRO.CTA:" & arec(23), sizelinea) & vbCrLf
            lineatitula += Left("FECHA:" & arec(12) & " " & "APROB:" & arec(8), sizelinea) & vbCrLf
            lineatitula += Left("TVR:" & arec(19) & " " & "ARQ:" & arec(17), sizelinea) & vbCrLf
            lineatitula += Left("TC:" & arec(18) & " " & "TSI:" & arec(22) & " NA:" & arec(21), sizelinea) & vbCrLf
            lineatitula += Left("AID:" & arec(20) & " " & arec(25) & " " & arec(24), sizelinea) & vbCrLf

            ' This number names the file and is printed as NRO. DORDABEX. Imprime_Voucher and
            ' Muestra_Voucher take it to find Temp\vc_i1\<number>.txt. The catch calls
            ' DisminuirNumbers with the same key.
            Dim nuentrada1 = AumentarNumbers("k"c)
            lineatitula += Left("SEC:" & arec(7) & " " & "NRO. DORDABEX:" & nuentrada1, sizelinea) & vbCrLf

            Dim LaDiMoneDence As String = ""
            If arec(0) = "COMPRA" Then
                If arec(1) = "APROBADO" Then
                    ' The amount in field 13 is digits whose last two are cents, so "123450"
                    ' prints as 1234,50. A value shorter than two characters throws.
                    LaDiMoneDence = "MONTO " & Mone.ToString & Left(arec(13), Len(arec(13)) - 2) & "," & Right(arec(13), 2)
                Else
                    LaDiMoneDence = "RECHAZADO " & arec(1)
                End If
            Else
                LaDiMoneDence = arec(1)
            End If
            lineatitula += Left(LaDiMoneDence, sizelinea) & vbCrLf
            lineatitula += Left(arec(2), sizelinea) & vbCrLf

            ' Credit vouchers get a signature line.
            If arec(25) = "CREDITO" Then
                lineatitula += Left("Firma:___________________ CI ___________", sizelinea) & vbCrLf
            End If

            Dim fileName As String = NrepT & nuentrada1 & ".txt"
            FileOpen(1, fileName, OpenMode.Output)
            PrintLine(1, lineatitula)
            FileClose(1)

            ' The drive colon is taken out, so "C:\...\12.txt" is returned as "C\...\12.txt".
            ' Imprime_Voucher strips ":" the same way before passing a path to ReciboAllPos.
            DETALLYLINES = Replace(fileName, ":", "")

            Return DETALLYLINES
        Catch ex As Exception
            FileClose(1)
            DisminuirNumbers("k"c)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Clears Ndatamerchant and, only if the file reads, rebuilds it as
    ''' label|KeyID|PublicKeyID|phone||0|flag. The same layout is used by RedefinirVariables and
    ''' read by AsignarVariables.
    ''' </summary>
    Friend Function IniciarConf() As Boolean
        Ndatamerchant.Length = 0
        If AbreConfInicial() Then
            Ndatamerchant.Append("Sistemas DordaBex - Clinicas |" & LuKeyID & "|" & LuPublicKeyID & "|" & PhoneNumberVinculed & "|" & "|" & 0 & "|" & PinpadReady)
            Return True
        Else
            Return False
        End If
    End Function

    Sub RedefinirVariables()
        Ndatamerchant.Length = 0
        Ndatamerchant.Append("Sistemas DordaBex - Clinicas |" & LuKeyID & "|" & LuPublicKeyID & "|" & PhoneNumberVinculed & "|" & "|" & 0 & "|" & PinpadReady)
    End Sub
    ''' <summary>
    ''' Reads the keys and phone from fields 1 to 3 of Ndatamerchant, and the pinpad flag from field
    ''' 5 with Val. Nothing is assigned unless the split gives more than three fields.
    ''' </summary>
    Private Sub AsignarVariables()
        Dim enume As String() = Split(Ndatamerchant.ToString, "|")
        If UBound(enume) > 2 Then
            LuKeyID = enume(1)
            LuPublicKeyID = enume(2)
            PhoneNumberVinculed = enume(3)
            PinpadReady = CInt(Val(enume(5)))
        End If
    End Sub

    ''' <summary>
    ''' Mobile-payment version of LeerCardsVpos. Each pending item is charged through
    ''' Compra_PagoMovil using the shift operator, until the first failure.
    ''' </summary>
    Friend Function LeerPagoMovil(letiu As Object, lacedul As String, Detallestr As String) As Boolean
        Dim Etiqueta As Label = letiu
        Dim ListaPagos As String = Etiqueta.Text
        If ListaPagos = "" Then
            Return False
        End If

        Dim lalista As String = "", litemes() As String = Split(ListaPagos, "|")
        Dim largolis As Integer = UBound(litemes)
        'Iniciar operación                        
        Dim DetElPago As Boolean = False
        Dim Loperastr As String = "Iniciando proceso con "
        Dim estavez As Integer = 0
        For I As Integer = 0 To largolis - 1
            Dim enumItem() As String = Split(litemes(I), "*")
            ' An item written back by an earlier pass has five fields: number, amount, reference,
            ' status and extra data. They are placed at the positions read below.
            If UBound(enumItem) = 4 Then enumItem = {"", enumItem(2), "", "", enumItem(1), enumItem(0), "", "", "", "", enumItem(3), enumItem(4)}
            ' Long items need at least 12 fields, with the reference in 1, the amount in 4, the
            ' number in 5, the status in 10 and extra data in 11. A remapped "7*25.5*R*Aprobado*x"
            ' gives 7, R, 25.5, Aprobado and x there.
            Dim nrepartoynro As String = enumItem(5), nrefact As String = enumItem(1), ITemQueEstatus = enumItem(10)
            Dim nrefact2 As String = enumItem(11)
            ' The amount converts through the current culture, and a non-numeric value throws.
            Dim NMontolocal As Double = enumItem(4)
            If ITemQueEstatus = "Por Aprobar" And Not DetElPago Then
                If I > 0 Then
                    Loperastr = Loperastr & "Continuando proceso con "
                End If

                If largolis > 1 Then MsgBox(Loperastr & I + 1 & "/" & largolis & " Pago Movi", MsgBoxStyle.Information, "Operación en Proceso")
                Dim LuResulPost As String = ""
                LuResulPost = Compra_PagoMovil(NMontolocal, lacedul, OperadorDiariodeTurno, 0, Detallestr)
                Dim LuEnume As String() = Split(LuResulPost, "|")
                If LuEnume(0) = "201" Then 'Aprobado
                    estavez += 1
                    nrepartoynro = LuEnume(26)
                    nrefact = LuEnume(4)
                    ITemQueEstatus = "Aprobado"
                    Loperastr = "Proceso anterior " & ITemQueEstatus & " Nro. " & nrefact & vbCrLf
                    nrefact2 = LuEnume(1)
                Else
                    MsgBox(LuEnume(3), MsgBoxStyle.Exclamation, "Error al procesar")
                    nrefact = ""
                    ITemQueEstatus = "Por Aprobar"
                    Dim numtiq As String = LuEnume(1)
                    If numtiq <> "" Then
                        ReciboAllPos("****" & numtiq & "|")
                    End If
                    Loperastr = "Proceso anterior fallido " & vbCrLf
                    nrefact2 = LuEnume(1)
                    DetElPago = True
                End If
            Else
                If ITemQueEstatus = "Aprobado" Then
                    Loperastr = "Proceso anterior " & ITemQueEstatus & " Nro. " & nrefact & vbCrLf
                    estavez += 1
                Else
                    Loperastr = ""
                End If
            End If

            ' Every item is written back in the five-field form, so the next pass over this label
            ' takes the remap above.
            lalista = lalista & nrepartoynro & "*" & NMontolocal & "*" & nrefact & "*" & ITemQueEstatus & "*" & Replace(nrefact2, "*", "~") & "|"
        Next
        Etiqueta.Text = Replace(lalista, """", "")
        If estavez = largolis Then ' Si todo fue aprobado
            Return True
        Else
            If estavez > 0 Then
                MsgBox("¡No se aprobó esta operación, sin embargo se aprobaron " & estavez & " operaciones previamente!", MsgBoxStyle.Exclamation, "Llame al supervisor para finiquitar esta operación")
                MsgBox("¡Se imprimirán los ticket de las Operaciones aprobadas, por favor corriga e intente nuevamente!", MsgBoxStyle.Information, "Proceso de cobro cancelado")
                Pagos.AlertadePagoPrevio = 1
                If ListaPagos <> "" Then ReciboAllPos(Etiqueta.Text)
                Return False
            Else
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs one change payment through Cambio_customer. It returns True only when reply field 0 is
    ''' "201". A rejection shows field 3 and prints the ticket named in field 1, if there is one.
    ''' </summary>
    Friend Function LeerCambioPagoMovil(Nmonto As Double, Ncedula As String, TipoMOnedal As String, Detallestr As String, RecibosioNO As Boolean, nropedidofactura As String) As Boolean
        Dim lalista As String = ""
        Dim DetElPago As Boolean = False
        Dim resulcomp As String = ""
        resulcomp = Cambio_customer(Nmonto, Ncedula, TipoMOnedal, nropedidofactura)
        Dim LuEnume As String() = Split(resulcomp, "|")
        Dim nrepartoynro As String = "", nrefact As String = "", ITemQueEstatus = "Por Aprobar"
        Dim nrefact2 As String = ""
        Dim ResulTRunsac As Boolean = False
        If LuEnume(0) = "201" Then 'Aprobado
            nrepartoynro = LuEnume(26)
            nrefact = LuEnume(4)
            ITemQueEstatus = "Aprobado"
            nrefact2 = LuEnume(1)
            ResulTRunsac = True
        Else
            MsgBox(LuEnume(3), MsgBoxStyle.Exclamation, "Error al procesar")
            Dim numtiq As String = LuEnume(1)
            If numtiq <> "" Then
                ReciboAllPos("****" & numtiq & "|")
            End If
            nrefact2 = LuEnume(1)
            DetElPago = True
        End If

        Return ResulTRunsac
    End Function
End Class
