' Builds two HTML outputs from the running program's state. One is a notice page for the limited
' mode, with the date alerts and tutorial links, which is written once to a local file and shown
' in the `web1` viewer. The other is a daily report email: header data and flag-selected report
' sections are gathered in a StringBuilder, then either sent through `Correo` or written to a
' preview file. Both paths call `HTM_print` in the same order (`StarHTM`, then `PrintHTM` calls,
' then `EndtHTM`) and show the result in the same `web1` form, with `Main` as its MDI parent.
Partial Public Class Espreports
#Region "Funciones Extras"

#End Region


    Friend Sub RepNoticiasfindDemoFree()
        Dim xOk As Integer = 0
        Dim HTM_print As New HTM_print
        ' The file name is `RutaLocal` + "Update\tdnwfree" + (`RifEmpresa` + a space + the first
        ' two characters of `LblFecaja.Text`), with every "/" and "-" removed, + ".htm". For
        ' example, a RIF of "J-123" and a date label starting "05" give "tdnwfreeJ123 05.htm". The
        ' space is kept.
        Dim nomfile As String = RutaLocal.ToString & "Update\" & "tdnwfree" & Replace(Replace(RifEmpresa.ToString & " " & Microsoft.VisualBasic.Left(Main.LblFecaja.Text, 2), "/", ""), "-", "") & ".htm"

        ' An existing file ends the method, so the page is built and shown only the first time a
        ' given name is produced. Any later call that yields the same RIF and the same two date
        ' characters shows nothing.
        If My.Computer.FileSystem.FileExists(nomfile) Then Exit Sub
        ' `PrintHTM` is only called after `StarHTM` reports success. If the file cannot be
        ' started, nothing is written or shown.
        Dim xInicio As Boolean = HTM_print.StarHTM(nomfile)
        If xInicio = False Then Exit Sub
        HTM_print.PrintHTM("Saludos cordiales estimado emprendedor, hoy es " & Main.LblFecaja.Text, "span", 1, True, "<br />")
        HTM_print.PrintHTM("<img src=" & Chr(34) & RutaLocal.ToString & "/Ayuda/pi5.png" & Chr(34) & " align=" & Chr(34) & "top" & Chr(34) & ">", "span", 3, True, "<br />")
        HTM_print.PrintHTM("Usted está disfrutando de Sistemas DordaBex - Clinicas  en versión LIMITADA para Emprendedores.", "span", 3, False, "<br />")
        HTM_print.PrintHTM("Adquiera su Licencia Original Completa de Sistemas DordaBex - Clinicas  al mejor precio.", "span", 3, False, "<br />")
        HTM_print.PrintHTM("Contacte a su distribuidor de confianza o consulte a traves de <a href=" & Chr(34) & "http://www.dordabex.com" & Chr(34) & ">www.dordabex.com</a>", "span", 5, True, "<br />")

        ' The alert block is added only when the two date labels on `Main` differ. Its last line
        ' then depends on whether `Lblestado` reads exactly "Iniciado".
        If Main.LblFecaja.Text <> Main.Lblfecat.Text Then
            HTM_print.PrintHTM("<br />Lo primero al usar este sistema en Modo Gratuito es tener la fecha del PC iniciada correctamente", "span", 2, True, "<br />")
            HTM_print.PrintHTM("<br />Alerta en fecha del Programa", "span", 3, True, "<br />")
            If Main.Lblestado.Text = "Iniciado" Then
                HTM_print.PrintHTM("La fecha de la computadora no coincide con la fecha del programa, debe finalizar e iniciar el día", "span", 3, True, "<br />")
            Else
                HTM_print.PrintHTM("Debe iniciar el día, para poder comenzar con los demas procesos", "span", 3, True, "<br />")
            End If
        End If


        HTM_print.PrintHTM("Copie los enlaces de YouTube en su Navegador y aprenda como usar este producto de manera productiva y eficiente....", "span", 3, True, "<br />")
        HTM_print.PrintHTM("<br />Aprenda a crear productos en el inventario", "span", 1, True, "<br />")
        HTM_print.PrintHTM("<a href=" & Chr(34) & "https://www.youtube.com/watch?v=3AfWBBQnrWk" & Chr(34) & ">https://www.youtube.com/watch?v=3AfWBBQnrWk</a>", "span", 2, False, "<br />")
        HTM_print.PrintHTM("<br />Aprenda a hacer ventas de los productos previamente creados", "span", 1, True, "<br />")
        HTM_print.PrintHTM("<a href=" & Chr(34) & "https://www.youtube.com/watch?v=6Cm_rNIl2yI&t=3s" & Chr(34) & ">https://www.youtube.com/watch?v=6Cm_rNIl2yI&t=3s</a>", "span", 2, False, "<br />")
        HTM_print.PrintHTM("<br />Aprenda a Vender un Servicios previamente creados", "span", 1, True, "<br />")
        HTM_print.PrintHTM("<a href=" & Chr(34) & "https://www.youtube.com/watch?v=BjzKRPfqwGE" & Chr(34) & ">https://www.youtube.com/watch?v=BjzKRPfqwGE</a>", "span", 2, False, "<br />")
        HTM_print.PrintHTM("<br />Aprenda a disminuir las existencias del Inventario por ajustes", "span", 1, True, "<br />")
        HTM_print.PrintHTM("<a href=" & Chr(34) & "https://www.youtube.com/watch?v=8Sbf9P676Io&t=5s" & Chr(34) & ">https://www.youtube.com/watch?v=8Sbf9P676Io&t=5s</a>", "span", 2, False, "<br />")

        ' The viewer is shown only when `EndtHTM` returns True, and it navigates to the file just
        ' written.
        If HTM_print.EndtHTM = True Then
            web1.Text = "Notificaciones y Alertas"
            web1.EsconderBarra(False)
            web1.wbro1.Navigate(nomfile)
            web1.MdiParent = Main
            web1.Show()
        End If
    End Sub

    ''' <summary>
    ''' With `nenviar` True the assembled HTML is emailed. Otherwise it is written to a preview file
    ''' and shown in `web1`.
    ''' </summary>
    Friend Sub PrepararElCorreoaEnviar(ByVal nenviar As Boolean)

        Dim xHtml As New System.Text.StringBuilder
        xHtml.Length = 0
        xHtml.Append("<h1>" & "Reportes Requeridos del " & Main.LblFecaja.Text & "</h1>")
        xHtml.Append("<h2>" & NombreEmpresa.ToString & "</h2>")
        xHtml.Append("<p>" & IDpais.ToString & ": <strong>" & RifEmpresa.ToString & "</strong> <br>")
        xHtml.Append("Dirección: <strong>" & DirEmpresa.ToString & "</strong> <br>")
        xHtml.Append("Fecha:<strong>" & Main.LblFecaja.Text & "</strong> <br>")
        xHtml.Append("Estaciones: <strong>Todos</strong> <br>")
        xHtml.Append("Operadores: <strong>Todos</strong> <br>")
        xHtml.Append("Hora: <strong>" & PrepararFormatoTimeFree(Main.lblhora.Text) & "</strong> <br></strong>")
        ' Each exchange-rate line appears only when its currency code is non-empty. The rate is
        ' formatted with `decTot` decimals through `My_Formati`.
        If Monex1.ToString <> "" Then
            xHtml.Append("Valor de Cambio de " & Monex1.ToString & " en " & Mone.ToString & ": <strong>" & My_Formati(DevMonedaValorcambioInternaDBL(Monex1.ToString), decTot, 1) & "</strong> <br></strong>")
        End If

        If Monex2.ToString <> "" Then
            xHtml.Append("Valor de Cambio de " & Monex2.ToString & " en " & Mone.ToString & ": <strong>" & My_Formati(DevMonedaValorcambioInternaDBL(Monex2.ToString), decTot, 1) & "</strong> <br></strong>")
        End If

        ' Every section appended inside the `Try` comes after the closing of this header
        ' paragraph.
        xHtml.Append("</p>")
        ' Any exception from a section is shown to the user, and the message is then neither sent
        ' nor previewed.
        Try
            ' `DevuelveParametroEmailstoSend(n, ParamEmailSends)` is checked for n = 1 to 7, and a
            ' section is appended only when it returns 1. The sections therefore always appear in
            ' this fixed order. Flag 5 adds two sections, expired products and then expired lots.
            If DevuelveParametroEmailstoSend(1, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_MovimientosDiarios)
            End If
            If DevuelveParametroEmailstoSend(2, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_Administrativo)
            End If
            If DevuelveParametroEmailstoSend(3, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_MovimientosDepart)
            End If
            If DevuelveParametroEmailstoSend(4, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_ProdAgotados)
            End If
            If DevuelveParametroEmailstoSend(5, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_ProdVencidos)
                xHtml.Append(RepWeb_LotesProdVencidos)
            End If
            If DevuelveParametroEmailstoSend(6, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_ctasPorCobrar)
            End If
            If DevuelveParametroEmailstoSend(7, ParamEmailSends.ToString) = 1 Then
                xHtml.Append(RepWeb_security)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        xHtml.Append("<span>" & "Versión del Programa Sistemas DordaBex - Clinicas " & "</span>" & "<span><strong>1.1.18</strong>" & "<br /></span>")
        ' The footer has three cases. When `Ltrue` is True, only the link about recent changes is
        ' added. Otherwise, `LdemoX` greater than 1 adds the image, the `DemMensajeTipo(LdemoX)`
        ' message and the purchase lines, while any other value adds the image and purchase lines
        ' without that message.
        If Ltrue = True Then
            xHtml.Append("<span>" & "Para conocer los ultimos cambios de esta versión visite <a href=" & Chr(34) & "http://www.dordabex.com" & Chr(34) & ">www.dordabex.com</a></span>" & "<br />")
        Else
            If LdemoX > 1 Then
                xHtml.Append("<span>" & "<img src=" & Chr(34) & "http://dordabex.com/ve/productos/pi5.png" & Chr(34) & " align=" & Chr(34) & "top" & Chr(34) & "></span>" & "<br />")
                xHtml.Append("<span>" & DemMensajeTipo(LdemoX) & "</span>" & "<br />")
                xHtml.Append("<span>" & "Adquiera su Licencia Original de Sistemas DordaBex - Clinicas  al mejor precio." & "</span>" & "<br />")
                xHtml.Append("<span>" & "Contacte a su distribuidor de confianza o consulte a traves de <a href=" & Chr(34) & "http://www.dordabex.com" & Chr(34) & ">www.dordabex.com</a></span>" & "<br />")
            Else
                xHtml.Append("<span>" & "<img src=" & Chr(34) & "http://dordabex.com/ve/productos/pi5.png" & Chr(34) & " align=" & Chr(34) & "top" & Chr(34) & "></span>" & "<br />")
                xHtml.Append("<span>" & "Adquiera su Licencia Original de Sistemas DordaBex - Clinicas  al mejor precio." & "</span>" & "<br />")
                xHtml.Append("<span>" & "Contacte a su distribuidor de confianza o consulte a traves de <a href=" & Chr(34) & "http://www.dordabex.com" & Chr(34) & ">www.dordabex.com</a></span>" & "<br />")
            End If

        End If

        ' A non-empty `Tag` on `Main.lblcaptions` is copied into the body as an important notice.
        If Main.lblcaptions.Tag <> "" Then
            xHtml.Append("<span>" & "<br />Notificación Importante" & "</span>" & "<br />")
            xHtml.Append("<span>" & Main.lblcaptions.Tag & "</span>" & "<br />")
        End If

        ' The count from `BuscarPedidosConProductos` is embedded in the text, and the warning
        ' appears only when it is positive.
        Dim xpemdient As Integer = BuscarPedidosConProductos()
        If xpemdient > 0 Then
            xHtml.Append("<span>" & "<br />Pedidos Almacenados con productos comprometidos" & "</span>" & "<br />")
            xHtml.Append("<span>" & "Existen " & xpemdient & " Pedidos que contienen productos o servicios comprometidos del inventario, es necesario abrir esos pedidos y delvolverlos o facturarlos!" & "</span>" & "<br />")
        End If

        ' The body is stamped with the current system date from `Today`, which can differ from the
        ' date shown in `LblFecaja`.
        xHtml.Append("<p><strong>Informe Preparado el d&iacute;a " & Today.Date & "</strong> " & "</p>" & "<br>")
        xHtml.Append("<span style=" & Chr(34) & "font-size:10px" & Chr(34) & ">" & "</br>" & "Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.com" & "</span>" & "</br>")

        If nenviar Then
            Dim niCorreo As New Correo
            ' The subject combines the date label, the company name and `YoSoy`, for example
            ' "Informe 05/03/2024 (Name - X)". The remaining arguments are passed as empty
            ' strings.
            niCorreo.Enviar_correo("", "Informe " & Main.LblFecaja.Text & " (" & NombreEmpresa.ToString & " - " & YoSoy & ")", xHtml.ToString, "", "")
        Else
            Dim xaHTM As New HTM_print
            Dim xpone As Boolean
            ' Every preview uses this same path under the local "Update" folder.
            Dim xphtml As String = RutaLocal.ToString() & "Update\TestMail.htm"
            xpone = xaHTM.StarHTM(xphtml)
            ' If the preview file cannot be started, the method ends silently, and the message is
            ' neither previewed nor sent.
            If xpone = False Then Exit Sub
            ' The whole assembled body is passed to `PrintHTM` in a single call with no bold flag,
            ' so its own markup carries the formatting.
            xaHTM.PrintHTM(xHtml.ToString, "span", 1, False, "<br />")
            ' As in the notice page, the preview window opens only after `EndtHTM` succeeds.
            If xaHTM.EndtHTM Then
                web1.Text = "Vista previa del Correo a enviar"
                web1.EsconderBarra(False)
                web1.wbro1.Navigate(xphtml)
                web1.MdiParent = Main
                web1.Show()
            End If
        End If
    End Sub

End Class
