' Drives a fiscal printer through DTPDfiscal: it prints non-fiscal documents (a payment receipt
' and a free-text print), writes printer settings (date and time, header and footer lines,
' payment-method names), builds barcode command strings and item codes, and registers the payments
' of a sale. The print routines keep one order: QUO_Iniciopts, a QUO_CancelTR when
' QUO_GetReadStatus returns True, AbrirDNF, the lines, CerrarDNF, then QUO_CerrarPuerto, both on
' success and in the Catch. Every printer call returns an integer code, where 0 means success and
' a nonzero code is passed to QUO_StatusErroRCMD. Amounts go to the printer as digit strings with
' "," and "." removed.
Option Strict Off
Option Explicit On
Imports System.IO.Ports
Imports System.Math

Partial Public Class FiscalPrinters_IICorpEcrs


    ''' <summary>
    ''' The receipt is printed as a non-fiscal document with every line cut to the paper width. The
    ''' result is True when the close returns 0, and False when QUO_StatusErroRCMD reports the close
    ''' code as an error. Any exception cancels the transaction and returns False.
    ''' </summary>
    Friend Function QUO_ReciboPago(ByVal NroRecibo As Integer, ByVal alldata As Object, ByVal isizes As Int16) As Boolean
        Dim i As Integer
        Dim result As Boolean
        QUO_Iniciopts()

        If QUO_GetReadStatus() = True Then
            QUO_CancelTR()
        End If

        ' A positive width reported by Quo_AnchoCarro replaces the isizes argument, so every
        ' Left(..., isizes) below cuts to the real paper width.
        Dim anchoPaPel As Integer = Quo_AnchoCarro()
        If anchoPaPel > 0 Then isizes = anchoPaPel
        Try

            i = DTPDfiscal.AbrirDNF()
            ' datos gives the first part of each line and datosinclude the second part, joined by
            ' one space when both appear on the same line.
            Dim datos As New ReciboDatos()
            ' With Option Strict Off this is a runtime conversion, so an alldata of another type
            ' throws inside the Try and ends in the Catch.
            Dim datosinclude As ReciboDatosInlude = alldata

            ' The receipt number and the client name go through Impr_thfka.SendCmd with an "80*"
            ' prefix instead of LineaDNF; NreciboX is zero-padded to six digits, e.g. Val("42")
            ' gives "000042".
            Impr_thfka.SendCmd("80*" + Left(datos.reciboNro + Format(Val(NreciboX), "000000"), isizes))
            DTPDfiscal.LineaDNF(Left(datos.nombre, isizes), 0, 0, 0)
            Impr_thfka.SendCmd("80*" + Left(datosinclude.nombre, isizes))
            DTPDfiscal.LineaDNF(Left(datos.rifCedula + " " + datosinclude.rifCedula, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.concepto, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datosinclude.concepto, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.fechaEmite + " " + datosinclude.fechaEmite, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.horaEmite + " " + datosinclude.horaEmite, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.ambitoDocumento, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datosinclude.ambitoDocumentos, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.numeroDocumento, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datosinclude.numeroDocumento, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.monedaDoc + " " + datosinclude.monedaDoc, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datos.tasaCambioMoneda + " " + datosinclude.tasaCambioMoneda, isizes), 0, 0, 0)

            ' These lines are optional and print only when the datosinclude value is not empty;
            ' the datos text is skipped along with it.
            If datosinclude.fechaInicio <> "" Then
                DTPDfiscal.LineaDNF(Left(datos.fechaInicio + " " + datosinclude.fechaInicio, isizes), 0, 0, 0)
            End If
            If datosinclude.totalDeudaInicial <> "" Then
                DTPDfiscal.LineaDNF(Left(datos.totalDeudaInicial + " " + datosinclude.totalDeudaInicial, isizes), 0, 0, 0)
            End If
            If datosinclude.totalPagosPrevios <> "" Then
                DTPDfiscal.LineaDNF(Left(datos.totalPagosPrevios + " " + datosinclude.totalPagosPrevios, isizes), 0, 0, 0)
            End If
            If datosinclude.totalRecibo <> "" Then
                DTPDfiscal.LineaDNF(Left(datos.totalRecibo + " " + datosinclude.totalRecibo, isizes), 0, 0, 0)
            End If
            If datosinclude.totalDeuda <> "" Then
                DTPDfiscal.LineaDNF(Left(datos.totalDeuda + " " + datosinclude.totalDeuda, isizes), 0, 0, 0)
            End If
            If datosinclude.listadoPagosCodif <> "" Then
                DTPDfiscal.LineaDNF(Left(datos.titulodeMediosPagosCobros, isizes), 0, 0, 0)

                ' Payment entries are separated by " -!>" and fields inside an entry by "|";
                ' "EFECTIVO|100,00 -!>TARJETA|50,00" prints as "EFECTIVO-100,00-" and
                ' "TARJETA-50,00-", each field followed by "-".
                Dim mipaguitosDat As String() = Split(datosinclude.listadoPagosCodif, " -!>")
                Dim totmipaguitosDat As Integer = UBound(mipaguitosDat)

                Dim nx2paguitosDat As String()
                For ii As Integer = 0 To totmipaguitosDat
                    nx2paguitosDat = Split(mipaguitosDat(ii), "|")

                    Dim totnx2paguitosDat As Integer = UBound(nx2paguitosDat)
                    Dim iii As Integer


                    Dim iSum As String = ""

                    For iii = 0 To totnx2paguitosDat
                        iSum &= nx2paguitosDat(iii) & "-"
                    Next


                    If iSum <> "" Then
                        DTPDfiscal.LineaDNF(Left(iSum, isizes), 0, 0, 0)
                        ' A line longer than the paper is continued in chunks of isizes
                        ' characters. With isizes 10 and a 25-character iSum, characters 1-10 are
                        ' already printed, z runs 11..25, addy reaches 9 at z=20 and prints 11-20,
                        ' and z=25 equals the length and prints 21-25.
                        If iSum.Length > isizes Then
                            Dim ini As Int16 = isizes + 1 'para que no tome el titulo del producto y siempre lo coloque en la primera linea
                            Dim cant As Integer = iSum.Length
                            Dim z As Integer
                            Dim addy As Integer
                            Dim grabe As Integer
                            For z = ini To cant
                                If addy = isizes - 1 Or z = iSum.Length Then
                                    grabe = 1
                                    addy = 0
                                Else
                                    addy = addy + 1
                                End If
                                If grabe = 1 Then
                                    DTPDfiscal.LineaDNF(Mid(iSum, ini, isizes), 0, 0, 0)
                                    ini = ini + isizes
                                    grabe = 0
                                End If
                            Next
                        End If

                    End If

                Next

            End If

            ' The receipt total is printed again after the payment list, whether or not it was
            ' printed above, followed by the company name and RIF.
            DTPDfiscal.LineaDNF(Left(datos.totalRecibo, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(datosinclude.totalRecibo, isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF(Left(NombreEmpresa.ToString() + " - " + RifEmpresa.ToString(), isizes), 0, 0, 0)

            i = DTPDfiscal.CerrarDNF()

            Dim quoStatusErr_recibo As Boolean = False
            ' A nonzero close code counts as success only when QUO_StatusErroRCMD returns False
            ' for it; a zero code is always success.
            If i > 0 Then
                Dim campstatus As Boolean
                campstatus = QUO_GetReadStatus()
                quoStatusErr_recibo = Not QUO_StatusErroRCMD(i)
            Else
                quoStatusErr_recibo = True
            End If

            QUO_CerrarPuerto()
            result = quoStatusErr_recibo

        Catch ex As Exception
            ' The message box blocks the calling thread until it is dismissed, before the
            ' transaction is cancelled and the port is closed.
            MsgBox("Ocurrió un Error en documento", vbCritical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            result = False
        End Try

        Return result
    End Function
    ''' <summary>
    ''' Prints textTest as a non-fiscal document under the centred company header, returning True
    ''' under the same close-code rule as QUO_ReciboPago and False on any exception.
    ''' </summary>
    Friend Function QUO_PrintText(ByVal textTest As String) As Boolean

        QUO_Iniciopts()

        If QUO_GetReadStatus() = True Then
            QUO_CancelTR()
        End If

        Try

            Dim i_ven As Integer = DTPDfiscal.AbrirDNF()

            ' When the open returns a nonzero code that QUO_StatusErroRCMD accepts, the open
            ' document is closed and a new one opened; the second open's code is not checked.
            If i_ven > 0 Then
                If QUO_StatusErroRCMD(i_ven) Then
                    DTPDfiscal.CerrarDNF()
                    i_ven = DTPDfiscal.AbrirDNF()
                End If
            End If
            ' The header is centred for a width of 42 characters, whatever the paper width.
            HeaderDocsPrint(42)

            ' A blank line is sent first as a probe; a nonzero code ends the print with the
            ' document closed and False returned, before textTest is sent.
            i_ven = DTPDfiscal.LineaDNF("   ")
            If i_ven > 0 Then
                DTPDfiscal.CerrarDNF()
                QUO_CerrarPuerto()
                Return False
            End If
            ' The codes from printing textTest and the trailing blank line are overwritten by the
            ' close code, so only CerrarDNF decides the result.
            i_ven = DTPDfiscal.LineaDNF(textTest)
            DTPDfiscal.LineaDNF("     ")

            i_ven = DTPDfiscal.CerrarDNF()

            Dim quoStatusErr As Boolean = False

            If i_ven > 0 Then
                Dim campstatus As Boolean
                campstatus = QUO_GetReadStatus()
                quoStatusErr = Not QUO_StatusErroRCMD(i_ven)
            Else
                quoStatusErr = True
            End If

            QUO_CerrarPuerto()

            Return quoStatusErr

        Catch ex As Exception
            QUO_CancelTR()
            QUO_CerrarPuerto()
            Return False
        End Try

    End Function

    Friend Function QUO_CambiarFechaHora(ByVal Cfecha As String, ByVal Chora As String) As Boolean

        ' Date separators are removed, so "dd/mm/yy" or "dd-mm-yy" becomes "ddmmyy".
        Cfecha = Replace(Cfecha, "/", "")
        Cfecha = Replace(Cfecha, "-", "")
        ' "00" is appended before the colons are removed so that hh:mm gets seconds: "14:30"
        ' becomes "143000", while "14:30:15" becomes "14301500" and Left keeps "143015".
        Chora = Replace(Chora.Trim & "00", ":", "")
        Chora = Left(Chora, 6)

        Dim i As Integer
        i = DTPDfiscal.ConfigurarFechaHora(Cfecha, Chora)

        ' Success returns True directly; any other code is judged by QUO_StatusErroRCMD.
        If i = 0 Then
            Return True
        Else
            Return QUO_StatusErroRCMD(i)
        End If

    End Function
    Friend Function QUO_CambiarEncabezados(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean

        Dim i As Integer
        Dim p As Integer = 0

        i = DTPDfiscal.ConfigurarLineasEncabezado(1, t1)
        p = p + 1

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasEncabezado(2, t2)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasEncabezado(3, t3)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasEncabezado(4, t4)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasEncabezado(5, t5)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasEncabezado(6, t6)
            p = p + 1
        End If


        If p > 0 Then
            Return QUO_StatusErroRCMD(i)
        Else
            Return False
        End If

    End Function
    Friend Function QUO_CambiarPiedePagina(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean

        Dim i As Integer
        Dim p As Integer = 0

        i = DTPDfiscal.ConfigurarLineasCola(1, t1)
        p = p + 1

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasCola(2, t2)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasCola(3, t3)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasCola(4, t4)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasCola(5, t5)
            p = p + 1
        End If

        If i = 0 Then
            i = DTPDfiscal.ConfigurarLineasCola(6, t6)
            p = p + 1
        End If


        If p > 0 Then
            Return QUO_StatusErroRCMD(i)
        Else
            Return False
        End If

    End Function

    '--- CAMBIAR EL INICIO DEL CODIGO BARRA

    Public Function QUO_CodigoBarra(ByVal inuma As String, ByVal cmd As String) As String

        Dim cmdstr As String = ""

        ' Type 0 accepts only numeric input, zero-padded to 12 digits ("12345" becomes
        ' "000000012345"); longer numbers keep their first 12 digits, and non-numeric input
        ' returns "".
        If SItipCodBar = 0 Then
            If IsNumeric(inuma) Then
                cmdstr = cmd & Left(Format(Val(inuma), "000000000000"), 12)
            Else
                cmdstr = ""
            End If
        ElseIf SItipCodBar = 1 Then
            ' Types 1 to 3 keep up to 20 characters and types 4 and 5 up to 120; any other
            ' SItipCodBar returns "" and no command.
            cmdstr = cmd & Left(inuma, 20)
        ElseIf SItipCodBar = 2 Then
            cmdstr = cmd & Left(inuma, 20)
        ElseIf SItipCodBar = 3 Then
            cmdstr = cmd & Left(inuma, 20)
        ElseIf SItipCodBar = 4 Then
            cmdstr = cmd & Left(inuma, 120)
        ElseIf SItipCodBar = 5 Then
            cmdstr = cmd & Left(inuma, 120)
        End If

        Return cmdstr

    End Function

    ''' <summary>
    ''' CodPartfis chooses how much is appended to ecode, from the bare code (1) to code, order,
    ''' item and a random suffix (4); any other value returns "".
    ''' </summary>
    Private Function PrepareCodeClic(ByVal ecode As String, ByVal lacant As String, ByVal elpedid As String, ByVal elitem As Integer) As String
        Dim CodePart As String = ""
        ' Randomize seeds Rnd from the system timer, so the suffixes of modes 4 and 5 vary between
        ' calls.
        Randomize()
        If CodPartfis = 1 Then
            CodePart = ecode
        ElseIf CodPartfis = 2 Then
            ' Thousands and decimal separators are removed from the quantity, so "1,500" becomes
            ' "1500" before it is appended.
            CodePart = ecode & Replace(Replace(lacant, ",", ""), ".", "")

        ElseIf CodPartfis = 3 Then
            CodePart = ecode & elpedid & elitem

        ElseIf CodPartfis = 4 Then
            ' Rnd is in [0,1), so the suffix is a zero-padded value of 0 to 10000 with at least
            ' five digits; mode 5 scales by 100000 for at least six.
            Dim rnd1 As String = Format(Val((10000 * Rnd())), "00000")
            CodePart = ecode & elpedid & elitem & rnd1

        ElseIf CodPartfis = 5 Then
            Dim rnd1 As String = Format(Val((100000 * Rnd())), "000000")
            CodePart = ecode & elitem & rnd1

        End If

        Return CodePart
    End Function

    Private Sub HeaderDocsPrint(ByVal Isizes As Int32)
        ' Each line is left-padded by half the free width: "SENIAT" in 42 columns gets (42-6)/2 =
        ' 18 spaces. An odd remainder such as 35/2 = 17.5 is rounded to an integer by the implicit
        ' conversion.
        DTPDfiscal.LineaDNF(Space((Isizes - "SENIAT".Length) / 2) & "SENIAT", 0, 0, 0)
        ' The RIF is not cut to Isizes, so a longer RIF gives a negative count and Space throws.
        DTPDfiscal.LineaDNF(Space((Isizes - RifEmpresa.ToString.Length) / 2) & RifEmpresa.ToString(), 0, 0, 0)
        DTPDfiscal.LineaDNF(Space((Isizes - Left(NombreEmpresa.ToString(), Isizes).Length) / 2) & Left(NombreEmpresa.ToString(), Isizes), 0, 0, 0)
        DTPDfiscal.LineaDNF(Space((Isizes - Left(DirEmpresa.ToString(), Isizes).Length) / 2) & Left(DirEmpresa.ToString(), Isizes), 0, 0, 0)

        DTPDfiscal.LineaDNF(Space((Isizes - Left(TelEmpresa.ToString(), Isizes).Length) / 2) & Left(TelEmpresa.ToString(), Isizes), 0, 0, 0)

        DTPDfiscal.LineaDNF(" ", 0, 0, 0)
    End Sub

    ''' <summary>
    ''' Writes the printer's payment-method slots 2 to 12 with names from DevCategoriaMedioPagoSTR,
    ''' with 50 ms between writes.
    ''' </summary>
    Public Function QUO_AsignarMediosDePago() As Boolean

        Dim nn As New Prod_listados
        Dim i As Integer
        QUO_Iniciopts()

        i = DTPDfiscal.ConfigurarFormaPago(2, nn.DevCategoriaMedioPagoSTR(2))
        ' Only slot 2's code is checked: a failure there closes the port and returns False, while
        ' later codes are ignored and the method returns True.
        If i > 0 Then
            QUO_CerrarPuerto()
            Return False
            'errores de respuesta
        End If
        i = DTPDfiscal.ConfigurarFormaPago(3, nn.DevCategoriaMedioPagoSTR(3))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(4, nn.DevCategoriaMedioPagoSTR(4))
        Threading.Thread.Sleep(50)
        ' Slot numbers and name categories differ from here on: slot 5 uses category 10, 7 uses 5,
        ' 8 uses 7, 9 uses 4, 10 and 11 use 10, and 12 uses 0, which matches the slots that
        ' QUO_MediosdePagos pays into.
        i = DTPDfiscal.ConfigurarFormaPago(5, nn.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(6, nn.DevCategoriaMedioPagoSTR(6))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(7, nn.DevCategoriaMedioPagoSTR(5))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(8, nn.DevCategoriaMedioPagoSTR(7))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(9, nn.DevCategoriaMedioPagoSTR(4))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(10, nn.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(11, nn.DevCategoriaMedioPagoSTR(10))
        Threading.Thread.Sleep(50)
        i = DTPDfiscal.ConfigurarFormaPago(12, nn.DevCategoriaMedioPagoSTR(0))
        Threading.Thread.Sleep(50)


        QUO_CerrarPuerto()

        Return True

    End Function

    ''' <summary>
    ''' Sends the payments of the open fiscal document and returns the printer code, 0 meaning every
    ''' payment call was accepted.
    ''' </summary>
    Private Function QUO_MediosdePagos(ByVal MedioP As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, _
                                       ByVal Mipago As Double, ByVal MontoPagado As Double, _
                                       ByVal Iscredito As Boolean) As Int16

        Dim i As Integer
        Dim mipam As New Prod_listados

        ' Amounts are formatted with decTot decimals, at most 2.
        Dim mdecimales As Integer = decTot
        If mdecimales > 2 Then mdecimales = 2

        ' A credit sale sends the whole Mipago as one payment in slot 12 and ignores the arrays.
        If Iscredito = True Then


            ' Separators are removed after formatting, so a formatted 1.234,50 reaches the printer
            ' as "123450" and the printer applies the implied decimals.
            Dim imonto As String = Replace(Replace(My_Formati(Mipago, mdecimales), ",", ""), ".", "")
            Dim Ifp As Integer = 12
            i = DTPDfiscal.PagoCF(0, Ifp, mipam.DevCategoriaMedioPagoSTR(0), imonto)

        Else

            ' Each positive entry of MontosPagados goes to a fixed slot (index 0 to slot 0, 1 to
            ' 2, 2 to 3, 3 to 4, 5 to 6, 6 to 7, 7 to 8, 9 to 9); indexes 4 and 10 are
            ' foreign-currency payments. The array must therefore have at least 11 elements.
            If MontosPagados(0) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(0), mdecimales), ",", ""), ".", "")
                Dim Ifp As Integer = 0
                i = DTPDfiscal.PagoCF(0, Ifp, mipam.DevCategoriaMedioPagoSTR(1) + " " + Mone.ToString(), imonto)
            End If
            If MontosPagados(1) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(1), mdecimales), ",", ""), ".", "")
                Dim Ifp As Integer = 2
                i = DTPDfiscal.PagoCF(0, Ifp, MontosPagadosDet(1), imonto)

            End If
            If MontosPagados(2) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(2), mdecimales), ",", ""), ".", "")
                Dim Ifp As Integer = 3
                i = DTPDfiscal.PagoCF(0, Ifp, MontosPagadosDet(2), imonto)

            End If
            If MontosPagados(3) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(3), mdecimales), ",", ""), ".", "")
                Dim Ifp As Integer = 4
                i = DTPDfiscal.PagoCF(0, Ifp, mipam.DevCategoriaMedioPagoSTR(4), imonto)

            End If
            If MontosPagados(4) > 0 Then
                Dim Ifp As Integer = 5
                ' Foreign-currency payments send the rate for Monex1 with six decimals and
                ' separators removed, so a rate of 36,5 is sent as "36500000".
                Dim tcambios As Double = DevMonedaValorcambioDeCobroDBL(Monex1.ToString())

                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(4), mdecimales), ",", ""), ".", "")
                Dim idolares As String = Replace(Replace(My_Formati(tcambios, 6), ",", ""), ".", "")
                i = DTPDfiscal.PagoDivisaCF(0, mipam.DevCategoriaMedioPagoSTR(10), imonto, idolares, Monex1.ToString())

            End If
            If MontosPagados(5) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(5), mdecimales), ",", ""), ".", "")
                Dim Ifp As Integer = 6
                i = DTPDfiscal.PagoCF(0, Ifp, MontosPagadosDet(5), imonto)

            End If

            If MontosPagados(6) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(6), mdecimales), ",", ""), ".", "")
                Dim Ifp As Integer = 7
                i = DTPDfiscal.PagoCF(0, Ifp, MontosPagadosDet(6), imonto)

            End If

            If MontosPagados(7) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(7), mdecimales), ",", ""), ".", "")
                'si existen varios descriptivos amontados en el mismo medio de pago
                Dim Ifp As Integer = 8
                i = DTPDfiscal.PagoCF(0, Ifp, mipam.DevCategoriaMedioPagoSTR(7) & " " & MontosPagadosDet(7), imonto)

            End If

            If MontosPagados(9) > 0 Then
                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(9), mdecimales), ",", ""), ".", "")
                'si existen varios descriptivos amontados en el mismo medio de pago
                Dim Ifp As Integer = 9
                i = DTPDfiscal.PagoCF(0, Ifp, MontosPagadosDet(9), imonto)

            End If

            If MontosPagados(10) > 0 Then
                Dim Ifp As Integer = 11
                Dim tcambios As Double = DevMonedaValorcambioDeCobroDBL(Monex1.ToString())

                Dim imonto As String = Replace(Replace(My_Formati(MontosPagados(10), mdecimales), ",", ""), ".", "")
                Dim idolares As String = Replace(Replace(My_Formati(tcambios, 6), ",", ""), ".", "")
                i = DTPDfiscal.PagoDivisaCF(0, MontosPagadosDet(10), imonto, idolares, Monex1.ToString())
            End If

        End If

        ' i holds only the code of the last payment call made; with no positive amount it stays 0
        ' from its declaration.
        Threading.Thread.Sleep(50)

        Dim cc As Int16 = 0

        ' lMontoPorPagar is read as the amount the printer still expects after these payments.
        Dim montoporapgar As String = DTPDfiscal.RetornoPagoCF.lMontoPorPagar

        If i = 0 Then
            ' A positive remainder is paid in slot 0 under category 0, and that call's code
            ' becomes the result; the amount is passed in its Double-to-string form rather than
            ' through My_Formati.
            Dim IpagoRestante As Double = montoporapgar
            If IpagoRestante > 0 Then
                Dim imonto As String = IpagoRestante
                Dim Ifp As Integer = 0
                i = DTPDfiscal.PagoCF(0, Ifp, mipam.DevCategoriaMedioPagoSTR(0), imonto)
                cc = i
            Else
                cc = 0
                ' With nothing left to pay, a sale where Mipago is 0 but MontoPagado is positive
                ' sends MontoPagado to slot 7 under the MedioP description.
                If Mipago = 0 And MontoPagado > 0 Then
                    Dim imonto As String = Replace(Replace(My_Formati(MontoPagado, mdecimales), ",", ""), ".", "")
                    Dim Ifp As Integer = 7
                    'si existen varios descriptivos se deben amontar en el mismo medio de pago para que "SE SUPONE" imprima todos 
                    cc = DTPDfiscal.PagoCF(0, Ifp, MedioP, imonto)
                End If
            End If
        Else
            ' A failed payment call skips the remainder logic and its code is returned as the
            ' result.
            cc = i
        End If


        Return cc

    End Function

End Class
