Imports System.IO.Ports
Imports System.Drawing.Printing
Partial Public Class FiscalPrinters_Lannerel

    ''' <summary>
    ''' Sends one extra text line with comPoNC and returns True only when the send, the read and
    ''' AdministraResultLANNEREL all succeed. Any exception is reported as False.
    ''' </summary>
    Private Function Fis_Ncd_SendExtraItem(ByVal itemDescribe As String) As Boolean

        Try
            Dim stsOK As Boolean = False

            ' The text is cleaned for UTF-8 first and then passed through ReemP before it is
            ' placed inside the JSON string.
            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim nComando As String = "{" &
                        """cmd"":""comPoNC""," &
                        """data"":[""" & itemDescribe & """]}" & Chr(13) & Chr(10) &
                    "                }"
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            ' The builder's capacity is passed as the length the read may fill. The printer's
            ' answer is parsed only when that read succeeds.
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            ' A failed read leaves stsOK False, so a command that was sent but not confirmed is
            ' reported the same as a rejected one.
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends one footer line with pieTiNC. It follows the same send, read and parse sequence, and
    ''' any failure or exception gives False.
    ''' </summary>
    Private Function Fis_Ncd_SendFooterInvoice(ByVal itemDescribe As String) As Boolean

        Try
            Dim stsOK As Boolean = False


            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim nComando As String = "{" &
                        """cmd"":""pieTiNC""," &
                        """data"":[""" & itemDescribe & """]}" & Chr(13) & Chr(10) &
                    "                }"
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the subtotal discount or surcharge with endPoNC. ndescoRec goes in data and the amount
    ''' in valor.
    ''' </summary>
    Private Function Fis_Ncd_SubTotalDctoRec(ByVal ndescoRec As Byte, ByVal nmontoDesoRec As Double) As Boolean

        Try
            Dim stsOK As Boolean = False
            Dim xmonto As String = PrepararMontosDBLparaDB(My_Formati(nmontoDesoRec, decTot, 0))
            ''ALERTAXXX
            xmonto = xmonto.Replace(".", "").Replace(",", "")
            ' A zero amount is sent as valor 0 and forces data to 1, whatever ndescoRec was
            ' passed. This gives the printer a valid selector even when nothing is applied.
            If nmontoDesoRec = 0 Then
                xmonto = "0"
                ndescoRec = 1
            End If
            Dim nComando As String = "{" &
        """cmd"":""" & "endPoNC" & """," &   ''' comando para armar la factura (CM aqui se establece si es descuento o recargo.)
                """data"":" & ndescoRec & "," &   '' Este valor es un numero del 1 al 5 correspondiente al descuento o recargo aplicado
                """valor"":" & xmonto & "}" '' Este numero debe de ser un valor double largo 
                '' luego lo convertimos al momento de validar el ejecutable si es positivo lleva 0 al 
                ''Principio y si es negativo sera 0000823 "
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Closes the document with endNC. data is always 1 here, so the closing type is fixed.
    ''' </summary>
    Private Function Fis_Ncd_CloseDoc() As Boolean
        Try
            Dim stsOK As Boolean = False

            Dim nComando As String =
                    "{" &
                    """cmd"":" & """" & "endNC" & """," &    '' comando para cerrar el comprobante fiscal
                """data"":1" & '' el numero del 1 u 8 lleva el numero que corresponde para cerrar la factura, Credito, Efectivo, cheque etc
                "}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If
            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the encND header with five positions in the fixed order the printer expects. The same
    ''' pattern of sanitizing steps is applied to each position as in the non-fiscal header.
    ''' </summary>
    Private Function Fis_Ndb_Header() As Boolean
        Try
            Dim stsOK As Boolean = False

            Dim xarray(5) As String
            Dim nComando As String = "{" &
            """cmd"": ""encND""," &
            """data"": [""" & ReemP(xarray(0)) & """,""" & xarray(1) & """,""" & nx.CleanStringForUTF8(ReemP(xarray(2))) & """,""" & ReemP(xarray(3)) & """,""" & ReemP(xarray(4)) & """]}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one item with prodND. The tax code, price in minor units, quantity in thousandths and
    ''' the split description are built into one JSON object.
    ''' </summary>
    Private Function Fis_Ndb_SendItem(ByVal itemDescribe As String, ByVal ntax As Byte, ByVal nprecio As Double, ByVal ncant As Double) As Boolean

        Try
            Dim stsOK As Boolean = False

            itemDescribe = ReemP(itemDescribe)
            ' The price is formatted with decTot decimals before the separators are removed, so
            ' the digit count depends on decTot.
            Dim xprecio As String = PrepararMontosDBLparaDB(My_Formati(nprecio, decTot, 0))

            xprecio = xprecio.Replace(".", "").Replace(",", "") ''ALERTAXXX
            ' For prices below 1 the first character of the digit string is dropped, so a leading
            ' zero such as in 050 is not sent.
            If nprecio < 1 Then xprecio = xprecio.Substring(1, xprecio.Length - 1)
            Dim xcant As String = PrepararMontosDBLparaDB(My_Formati(ncant, 3, 0))

            xcant = xcant.Replace(".", "").Replace(",", "") ''ALERTAXXX
            ' Quantities below 1 get the same first-character drop. The quantity is formatted with
            ' 3 decimals, so 0.5 is sent as 500.
            If ncant < 1 Then xcant = xcant.Substring(1, xcant.Length - 1)
            Dim maxDes01 As Byte = 39
            ' A quantity of exactly 1 lets des01 hold 60 characters instead of 39. This shifts
            ' where des02 and des03 start.
            If ncant = 1 Then maxDes01 = 60
            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim xdes2 As String = ""


            Dim nComando As String =
            "{" &
            """cmd"":""" & "prodND" & """," &    ''' comando para armar la factura 
            """data"":{" &
            """imp"":" & ntax & "," &   '' Alicuota afecta Ejemplo : 11,00 ( 1100 ), 22,00 ( 2200 ), 27,00 ( 2700 )
            """pre"":" & xprecio & "," &      '' precio del producto a cobrar enviado en centavos, el producto cuesta 100,00 equivalente a 10000
            """cant"":" & xcant & "," &      ''' aqui se coloca la cantidad en fracciones (o numeros decimales)
            """des01"":""" & Left(itemDescribe, maxDes01) & """" '' aqui se coloca nuestra descripcion del producto a vender
            ' The description is split over des01, des02 and des03. With a quantity other than 1
            ' and a 150-character text, des01 gets characters 1-39 and des02 gets 40-99. des03
            ' gets 100-159 only when Fis3 is set. Anything past the last field used is not sent.
            If itemDescribe.Length > maxDes01 Then
                xdes2 = ",""des02"":""" & Mid(itemDescribe, maxDes01 + 1, 60) & """"
                Dim maxDes02 As Int16 = CType(maxDes01 + 60, Int16)
                ' The des03 start is maxDes01 + 60, so it is 99 or 120 depending on the quantity
                ' rule above.
                If itemDescribe.Length > maxDes02 And Fis3 Then ''si la descripcion es mas larga de los caractares permitidos la partimos en tres partes
                    xdes2 &= ",""des03"":""" & Mid(itemDescribe, maxDes02 + 1, 60) & """"
                End If
            End If
            ' The des02 and des03 parts are appended before the two closing braces, so they stay
            ' inside the data object.
            nComando &= xdes2 & "}}"

            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends a per-item discount or surcharge. The command name alone carries both the kind and the
    ''' type, and data is only the amount.
    ''' </summary>
    Private Function Fis_Ndb_DescRecByItem(ByVal nTipeDesc As Byte, ByVal nRecargo As Boolean, ByVal nMOnto As Double) As Boolean
        Try
            Dim stsOK As Boolean = False
            Dim xmonto As String = PrepararMontosDBLparaDB(My_Formati(nMOnto, decTot, 0))
            ' The separators are removed so the amount goes as an integer in minor units. The
            ' sign, if any, is kept.
            xmonto = xmonto.Replace(".", "") ''ALERTAXXX
            xmonto = xmonto.Replace(",", "") ''ALERTAXXX


            Dim formato As String = "desPoND"
            ' An nTipeDesc of 1 selects the Mo variant of the command and any other value the Po
            ' variant. nRecargo switches the prefix from des to Rec.
            If nTipeDesc = 1 Then formato = "desMoND"
            If nRecargo Then
                formato = "RecPoND"
                If nTipeDesc = 1 Then formato = "RecMoND"
            End If
            Dim nComando As String =
            "{" &
            """cmd"":""" & formato & """," &
            """data"":" & xmonto &
            "}"

            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same as the comPoNC line, but with comPoND.
    ''' </summary>
    Private Function Fis_Ndb_SendExtraItem(ByVal itemDescribe As String) As Boolean

        Try
            Dim stsOK As Boolean = False

            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim nComando As String = "{" &
                        """cmd"":""comPoND""," &
                        """data"":[""" & itemDescribe & """]}" & Chr(13) & Chr(10) &
                    "                }"
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Same as the pieTiNC footer, but with pieTiND.
    ''' </summary>
    Private Function Fis_Ndb_SendFooterInvoice(ByVal itemDescribe As String) As Boolean

        Try
            Dim stsOK As Boolean = False


            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim nComando As String = "{" &
                        """cmd"":""pieTiND""," &
                        """data"":[""" & itemDescribe & """]}" & Chr(13) & Chr(10) &
                    "                }"
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sends the subtotal discount or surcharge with endPoND, built the same way as the endPoNC
    ''' version.
    ''' </summary>
    Private Function Fis_Ndb_SubTotalDctoRec(ByVal ndescoRec As Byte, ByVal nmontoDesoRec As Double) As Boolean

        Try
            Dim stsOK As Boolean = False
            Dim xmonto As String = PrepararMontosDBLparaDB(My_Formati(nmontoDesoRec, decTot, 0))
            ''ALERTAXXX
            xmonto = xmonto.Replace(".", "").Replace(",", "")
            ' A zero amount is sent as valor 0 and forces data to 1, whatever ndescoRec was
            ' passed.
            If nmontoDesoRec = 0 Then
                xmonto = "0"
                ndescoRec = 1
            End If
            Dim nComando As String = "{" &
        """cmd"":""" & "endPoND" & """," &   ''' comando para armar la factura (CM aqui se establece si es descuento o recargo.)
                """data"":" & ndescoRec & "," &   '' Este valor es un numero del 1 al 5 correspondiente al descuento o recargo aplicado
                """valor"":" & xmonto & "}" '' Este numero debe de ser un valor double largo 
                '' luego lo convertimos al momento de validar el ejecutable si es positivo lleva 0 al 
                ''Principio y si es negativo sera 0000823 "
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Closes the document with endND. data is always 1.
    ''' </summary>
    Private Function Fis_Ndb_CloseDoc() As Boolean
        Try
            Dim stsOK As Boolean = False

            Dim nComando As String =
                    "{" &
                    """cmd"":" & """" & "endND" & """," &    '' comando para cerrar el comprobante fiscal
                """data"":1" & '' el numero del 1 u 8 lleva el numero que corresponde para cerrar la factura, Credito, Efectivo, cheque etc
                "}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If
            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    Friend Function LANNEREL_CambiarEncabezados(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean

        Return False

    End Function
    Friend Function LANNEREL_CambiarPiedePagina(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String) As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Sends the encDNF header from the company values, in the order name, RIF, address, phone and
    ''' message.
    ''' </summary>
    Private Function LANNEREL_HeaderDocNofiscal() As Boolean

        Try
            Dim stsOK As Boolean = False


            Dim nComando As String = "{" &
            """cmd"": ""encDNF""," &
            """data"": [""" & ReemP(NombreEmpresa.ToString) & """,""" & RifEmpresa.ToString & """,""" & nx.CleanStringForUTF8(ReemP(DirEmpresa.ToString)) & """,""" & ReemP(TelEmpresa.ToString) & """,""" & ReemP(MensajeInAlldocsFiscales.ToString) & """]}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Opens the non-fiscal document with aperDNF, and xmsgOpen goes into data after it is cleaned
    ''' and passed through ReemP.
    ''' </summary>
    Private Function LANNEREL_OpenDocNofiscal(ByVal xmsgOpen As String) As Boolean

        Try
            Dim stsOK As Boolean = False

            Dim nComando As String = "{" &
            """cmd"":" & """" & "aperDNF" & """," &
            """data"": """ & ReemP(nx.CleanStringForUTF8(xmsgOpen)) & """}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function LANNEREL_SendItemDocNofiscal(ByVal nformatoWord As String, ByVal xmsgOpen As String) As Boolean

        Try
            Dim stsOK As Boolean = False


            nformatoWord = nformatoWord.Trim
            If nformatoWord = "" Then nformatoWord = "efeNorJuIzDNF"
            nformatoWord = "efeNorJuIzDNF"
            Dim nComando As String = "{" &
            """cmd"":""" & nformatoWord & """," &
            """data"":""" & ReemP(nx.CleanStringForUTF8(Left(xmsgOpen, 40))) & """}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Ends the non-fiscal document with endDNF. The closing text is cleaned and passed through
    ''' ReemP.
    ''' </summary>
    Private Function LANNEREL_CloseDocNofiscal(ByVal xmsgOpen As String) As Boolean

        Try
            Dim stsOK As Boolean = False

            Dim nComando As String = "{" &
            """cmd"":" & """" & "endDNF" & """," &
            """data"":""" & ReemP(nx.CleanStringForUTF8(xmsgOpen)) & """}"
            'validamos la respuesta negativa
            Dim bOK As Boolean = False
            '2) asignamos el comando a enviar
            bOK = bEnviar_Mensaje(nComando)
            If Not bOK Then Return False
            Dim strRta As System.Text.StringBuilder = New System.Text.StringBuilder(256)

            '3) leemos y asignamos el comando a esperar
            bOK = bLeer_Respuesta(strRta, strRta.Capacity)
            If bOK Then
                '4) analizamos la respuesta de la impresora
                stsOK = AdministraResultLANNEREL(strRta.ToString())
            End If

            Return stsOK
        Catch ex As Exception
            Return False
        End Try

    End Function


End Class
