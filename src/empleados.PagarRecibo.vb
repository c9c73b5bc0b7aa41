Imports MySql.Data.MySqlClient
Imports System.Xml
Imports System.IO

Partial Public Class empleados
    Inherits System.Windows.Forms.Form


    Private Sub Btnpagar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnpagar1.Click
        ' The employee's RIF is the key for the receipt file name and for the UPDATE, so nothing
        ' runs without one.
        If txtrif.Text = "" Then Exit Sub
        ' Save being enabled means an employee edit is still open, so payment waits until that
        ' edit is saved or cancelled.
        If tlsalvar.Enabled = True Then Exit Sub
        ' Payment only runs while the form is in receipt-preparation mode; the end of this handler
        ' sets another state, so a second click does nothing until preparation starts again.
        If lblestado.Text <> "Preparando Recibo" Then Exit Sub

        ' hacer sumatoria
        SumarReciboE()
        ' validar fechas 

        Dim ldate As Date = deldate.Text
        ' The picker texts go through implicit String to Date conversion, so both must read as
        ' dates in the current culture.
        Dim adate As Date = aldate.Text
        Dim dias, fecha3 As Date


        ' Only a range whose start is strictly before its end gets past these two checks.
        If ldate = adate Then
            MsgBox("No Puede realizar un Pago donde la fecha (Desde) sea igual a (Hasta)", MsgBoxStyle.Exclamation, "Fechas Iguales") : deldate.Focus() : Exit Sub
        ElseIf ldate > adate Then
            MsgBox("No Puede realizar un Pago donde la fecha (Desde) sea Mayor a (Hasta)", MsgBoxStyle.Exclamation, "Fechas incorrectas") : deldate.Focus() : Exit Sub
        End If


        ' Each period caps how far Hasta may lie after Desde. For Mensual, Desde Jan 1 gives a
        ' limit of Feb 2, so Feb 1 (31 days later) passes and Feb 2 is rejected. Quincenal allows
        ' up to 16 days and Semanal up to 7. Any other period text skips the span check.
        If cmbperiodo.Text = "Mensual" Then
            dias = DateAdd(DateInterval.Day, 32, ldate)
            If adate >= dias Then
                MsgBox("No Puede realizar un Pago donde la fecha (Hasta) sea Mayor a 31 sobre la fecha (desde)", MsgBoxStyle.Exclamation, "Fechas incorrectas") : deldate.Focus() : Exit Sub
            End If
        ElseIf cmbperiodo.Text = "Quincenal" Then
            dias = DateAdd(DateInterval.Day, 17, ldate)
            If adate >= dias Then
                MsgBox("No Puede realizar un Pago donde la fecha (Hasta) sea Mayor a 16 sobre la fecha (desde)", MsgBoxStyle.Exclamation, "Fechas incorrectas") : deldate.Focus() : Exit Sub
            End If
        ElseIf cmbperiodo.Text = "Semanal" Then
            dias = DateAdd(DateInterval.Day, 8, ldate)
            If adate >= dias Then
                MsgBox("No Puede realizar un Pago donde la fecha (Hasta) sea Mayor a 7 sobre la fecha (desde)", MsgBoxStyle.Exclamation, "Fechas incorrectas") : deldate.Focus() : Exit Sub
            End If
        End If

        ' The prompt shows at most the first 30 characters of the name. Answering No leaves before
        ' any field, file or row is changed.
        If MsgBox("¿Desea Procesar el pago " & cmbperiodo.Text & " a " & Microsoft.VisualBasic.Left(txtnombre.Text, 30) & ", Por " & Mone.ToString & lblapagar.Text & vbNewLine & "Periodo Desde (" & deldate.Text & ") hasta (" & aldate.Text & ")?", _
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Procesar Pago") = vbNo Then Exit Sub
        ' This "Del ... Al ..." text is reused below as emperi1 in the UPDATE and as the period in
        ' the payment history.
        txtperiodoAntes.Text = "Del " & deldate.Text & " Al " & aldate.Text
        ' Val returns 0 for a label that does not start with a number, so emince can be stored as
        ' 0.
        TXTPERIODITO.Text = Val(lblperiodo.Text) ' para mientras 10-10-2015
        txtFechaPeriA.Text = aldate.Text
        Dim recibocreado As Boolean = False
        ' The Tag is later passed through CDbl for emrec1, so a non-numeric Tag is reset to 0
        ' first.
        If Not IsNumeric(txtacumulamonth.Tag) Then txtacumulamonth.Tag = 0

        '//Validar Numero es NRO_Recibo  
        Dim lnrorecibo As Integer = 0
        ' A label holding a positive number reuses that receipt number. Otherwise a number is
        ' reserved with AumentarNumbers, and recibocreado records that it must be handed back
        ' through DisminuirNumbers if a later step fails.
        If IsNumeric(lblnroRecibo.Text) Then lnrorecibo = Val(lblnroRecibo.Text)
        If Val(lnrorecibo) <= 0 Then
            lnrorecibo = AumentarNumbers("g"c)
            recibocreado = True
            lblnroRecibo.Text = lnrorecibo
        End If
        ' Every label passed through CDbl must hold a number, or the conversion throws out of this
        ' handler. deldate.Value and aldate.Value are Dates going into String parameters, so the
        ' receipt stores them in the current culture's date format.
        If Not Save_ReciboPagoXml(lnrorecibo, txtrif.Text, Main.LblFecaja.Text, Val(lblperiodo.Text), deldate.Value, aldate.Value, CDbl(lblsueldobas.Text), nhorasextrasf.Value, CDbl(lbltothorasestrasf.Text), nhorasextrasad.Value, CDbl(lbltothorasadic.Text),
                               nhorasextrasadnoche.Value, CDbl(lbltothorasadicnoche.Text), ndiasadic.Value, CDbl(lbltotdiasadic.Text), ndiasferi.Value, CDbl(lbltotdiasfer.Text), ndiasbonoA.Value, CDbl(lbltotdiasbonoa.Text), _
                               ndiasbonoB.Value, CDbl(lbltotdiasbonoB.Text), nhorasbonoA.Value, CDbl(lbltothorasbonoa.Text), CDbl(txtcomisionesAll.Text), CDbl(txtbonificacionA.Text), CDbl(txtbonificacionB.Text), CDbl(txtdescuentadeuda.Text), ndiasfaltados.Value, CDbl(lbltotdiasfalta.Text), nhorasfaltadas.Value, CDbl(lbltothorasfalta.Text),
                                CDbl(lblnv1.Text), CDbl(lbltotvalor1.Text), CDbl(lblnv2.Text), CDbl(lbltotvalor2.Text), CDbl(lblnv3.Text), CDbl(lbltotvalor3.Text), CDbl(lblnv4.Text), CDbl(lbltotvalor4.Text), CDbl(lblnv5.Text), CDbl(lbltotvalor5.Text), CDbl(lblnv6.Text), CDbl(lbltotvalor6.Text), CDbl(lblnv7.Text), CDbl(lbltotvalor7.Text), CDbl(lblnv8.Text), CDbl(lbltotvalor8.Text), CDbl(lblnv9.Text), CDbl(lbltotvalor9.Text)) Then
            ' Returns the reserved number and blanks the label, so the next attempt reserves a
            ' fresh one.
            If recibocreado Then
                DisminuirNumbers("g"c)
                lblnroRecibo.Text = ""
            End If
            MsgBox("¡Imposible Guardar Datos!", MsgBoxStyle.Exclamation, "¡Existe algún valor incorrecto!") : Exit Sub
        End If
        ' The XML receipt is already written when this UPDATE runs. Amounts go through CDbl and
        ' then comma-to-dot replacement, so 1234,5 under a comma-decimal culture becomes 1234.5 in
        ' the SQL. The absent days and hours are added to emotros and emcostodiario, and the
        ' discounted debt is subtracted from emdeudaactual. In the RIF, backslashes are doubled
        ' and quotes doubled, so J-1'2 is sent as J-1''2.
        If Module1.CrearVarios("UPDATE employes SET emfechacobro='" & FechaFormatedYMD(Main.LblFecaja.Text) & _
                         "',emafavor=" & Replace(CDbl(lblapagar.Text), ",", ".") & _
                         ",emince =" & Val(TXTPERIODITO.Text) & _
                         ",emperi1='" & txtperiodoAntes.Text & _
                         "',emfechaotra='" & FechaFormatedYMD(txtFechaPeriA.Text) & _
                         "',emotros=emotros + " & Val(ndiasfaltados.Value) & _
                         ",emcostodiario = emcostodiario + " & Val(nhorasfaltadas.Value) & _
                         ",emdeudaactual = emdeudaactual - " & Replace(CDbl(txtdescuentadeuda.Text), ",", ".") & _
                         ",emrec1 =" & Replace(CDbl(txtacumulamonth.Tag), ",", ".") & _
                         " where emrif ='" & Replace(Replace(txtrif.Text, "\", "\\"), "'", "''") & "';", 0) Then

            ' History is written only after the employee row was updated, and it takes the same
            ' charges, deductions and net total shown on the form.
            HistoricoDePagosEmpleadoss(txtrif.Text, lnrorecibo, Main.LblFecaja.Text, txtperiodoAntes.Text, CDbl(lbltotalcargosr.Text), CDbl(lbltotaldeducr.Text), CDbl(lblapagar.Text))

            ' Builds one tab-separated payroll row that ends in "*". Column position is the
            ' layout. Some columns add two values, for example 2 extra hours plus 3 additional
            ' hours give 5 in one column and D (1) H(4) in the absences column.
            Dim lvreportar As String = Main.LblFecaja.Text & vbTab & deldate.Text & "-" & aldate.Text & vbTab & txtnombre.Text & vbTab & txtrif.Text & vbTab & txtsueldo.Text & vbTab & _
                                       cmbperiodo.Text & vbTab & txtquincena.Text & vbTab & (nhorasextrasf.Value + nhorasextrasad.Value) & vbTab & (CDbl(lbltothorasestrasf.Text) + CDbl(lbltothorasadic.Text)) & vbTab & _
                                       nhorasextrasadnoche.Value & vbTab & lbltothorasadicnoche.Text & vbTab & ndiasferi.Value & vbTab & _
                                       lbltotdiasfer.Text & vbTab & "D (" & ndiasbonoA.Value & ") H(" & nhorasbonoA.Value & ")" & vbTab & (CDbl(lbltotdiasbonoa.Text) + CDbl(lbltothorasbonoa.Text)) & vbTab & txtcomisionesAll.Text & vbTab & _
                                       txtbonificacionA.Text & vbTab & txtbonificacionB.Text & vbTab & lbltotalcargosr.Text & vbTab & txtdescuentadeuda.Text & vbTab & _
                                       "D (" & ndiasfaltados.Value & ") H(" & nhorasfaltadas.Value & ")" & vbTab & _
                                       (CDbl(lbltotdiasfalta.Text) + CDbl(lbltothorasfalta.Text)) & vbTab & _
                                       lbltotvalor1.Text & vbTab & _
                                       lbltotvalor2.Text & vbTab & _
                                       lbltotvalor3.Text & vbTab & _
                                       lbltotvalor4.Text & vbTab & _
                                       lbltotvalor5.Text & vbTab & _
                                       lbltotvalor6.Text & vbTab & _
                                       lbltotvalor7.Text & vbTab & _
                                       lbltotvalor8.Text & vbTab & _
                                       lbltotvalor9.Text & vbTab & lbltotaldeducr.Text & vbTab & lblapagar.Text & vbTab & "*"


            ' The payroll key is the Desde text joined to the Hasta text. When the row is
            ' reported, that payroll is reopened and the filter dates move to the paid range.
            If Reportar_Nomina(deldate.Text & aldate.Text, lvreportar) Then
                Abrir_Nomina(deldate.Text & aldate.Text)
                date1.Value = deldate.Text
                date2.Value = aldate.Text
            End If
            MsgBox("Recibo de Pago Creado Satisfactoriamente", MsgBoxStyle.Information, "Empleados")
            ' ClearReciboE runs last, so the receipt is prepared and printed, and the employee is
            ' looked up again by RIF, while the receipt fields still hold the paid values.
            PreprarDatosRecibo()
            Print_Recibo(True)
            FindEmploy(txtrif.Text)
            ClearReciboE()
        Else
            ' A failed UPDATE hands the reserved number back, but the label keeps the number it
            ' was given.
            If recibocreado Then
                DisminuirNumbers("g"c)
            End If
            MsgBox("¡Imposible Guardar Datos!", MsgBoxStyle.Exclamation, "¡Existe algún valor incorrecto!") : Exit Sub
        End If
        ' Leaving receipt mode locks the panels and disables pay and cancel. The state text it
        ' sets makes the guard at the top of this handler refuse another payment until preparation
        ' restarts.
        BloquearPanelesdeRecibo(False)
        Me.Btnpagar1.Enabled = False
        Me.btnnocancel.Enabled = False
        lblestado.Text = "Empleado Encontrado"

        ' The employee list is reloaded with an empty filter after the payment.
        Listar_Empleados("")
    End Sub


    ''' <summary>
    ''' Writes one payment receipt as an XML file, with a root element, three attributes and one
    ''' element per value passed. Returns True once the writer is flushed and closed. On any
    ''' exception it closes the writer, shows the message and returns False, so the caller can hand
    ''' back a reserved receipt number.
    ''' </summary>
    Private Function Save_ReciboPagoXml(ByVal nrorecibo As Integer, ByVal nrifempoy As String, ByVal lafecha As String, ByVal losperiodos As Integer, ByVal lfechadesde As String, ByVal lfechahasta As String, _
                                        ByVal csueldobas As Double, ByVal cnhorasext As Integer, ByVal cthorasext As Double, ByVal cnhorasad As Integer, ByVal cthorasad As Double, ByVal cnhorasadnoche As Integer, ByVal cthorasadnoche As Double, _
                                        ByVal cndiasad As Integer, ByVal ctdiasad As Double, ByVal cndiasfer As Integer, ByVal ctdiasfer As Double, ByVal cndiasbonoA As Integer, ByVal ctdiasbonoA As Double, _
                                        ByVal cndiasbonoB As Integer, ByVal ctdiasbonoB As Double, ByVal cnhorasbonoA As Integer, ByVal cthorasbonoA As Double, ByVal ctotcomision As Double, ByVal ctotbonificacionA As Double, _
                                        ByVal ctotbonificacionb As Double, ByVal dtotdescdeuda As Double, ByVal dndiasfalta As Integer, ByVal dtotdiasfalta As Double, ByVal dnhorasfalta As Integer, ByVal dtothorasfalta As Double, ByVal dnvalor1 As Double, _
                                        ByVal dtotonvalor1 As Double, ByVal dnvalor2 As Double, ByVal dtotonvalor2 As Double, ByVal dnvalor3 As Double, ByVal dtotonvalor3 As Double, ByVal dnvalor4 As Double, ByVal dtotonvalor4 As Double, ByVal dnvalor5 As Double, _
                                        ByVal dtotonvalor5 As Double, ByVal dnvalor6 As Double, ByVal dtotonvalor6 As Double, ByVal dnvalor7 As Double, ByVal dtotonvalor7 As Double, ByVal dnvalor8 As Double, ByVal dtotonvalor8 As Double, ByVal dnvalor9 As Double, ByVal dtotonvalor9 As Double) As Boolean
        ' crear si la carpeta clientes(employs) no existe
        nrifempoy = Trim(Replace(nrifempoy, "-", ""))
        ' Creates the employee receipts folder on first use, so the writer below never fails on a
        ' missing directory.
        If Not My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder & "Cuentas\Employs\") Then
            My.Computer.FileSystem.CreateDirectory(RutaMain.ToString & EmpFolder & "Cuentas\Employs\")
        End If

        ' The file name joins "Recip", the trimmed RIF without dashes, and the receipt number. RIF
        ' V-123 with receipt 45 gives RecipV12345.xml.
        Dim miArchivo As String = RutaMain.ToString & EmpFolder & "Cuentas\Employs\Recip" & nrifempoy & nrorecibo & ".xml"
        Dim writer As XmlTextWriter = Nothing
        Dim resultado As Boolean

        Try
            ' A writer opened on a file name creates the file or replaces an existing one of the
            ' same name. It uses the system default encoding.
            writer = New XmlTextWriter(miArchivo, System.Text.Encoding.Default)
            writer.WriteStartDocument()
            writer.Formatting = Formatting.Indented

            ' Two comment nodes go before the root. They carry today's date and the company name,
            ' RIF, address and phone from the global settings.
            writer.WriteComment("Sistemas DordaBex - Clinicas  Versión 1.1.18 Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.dordabex.example " & Today.Date)
            writer.WriteComment("Licencia Registrada a:(" & NombreEmpresa.ToString & "-" & RifEmpresa.ToString & ", " & DirEmpresa.ToString & " " & TelEmpresa.ToString & ")")
            writer.WriteStartElement("ReciboEmpleado")

            writer.WriteAttributeString("IdEmploy", Replace(nrifempoy, "-", "")) 'atributo creado en "padre"
            writer.WriteAttributeString("Fecha", lafecha) 'atributo creado  en "padre"
            ' Periodo is written both as an attribute and as the first child element. The Integer
            ' is converted implicitly to text.
            writer.WriteAttributeString("Periodo", losperiodos) 'atributo creado  en "padre"

            writer.WriteElementString("Periodo", losperiodos)
            writer.WriteElementString("FDesde", lfechadesde)
            writer.WriteElementString("Fhasta", lfechahasta)
            ' The Double and Integer values are converted to text implicitly using the current
            ' culture, so 1500.5 can appear as 1500,5 in the file.
            writer.WriteElementString("SueldoBase", csueldobas)
            writer.WriteElementString("nHorasExtras", cnhorasext)
            writer.WriteElementString("tHorasExtras", cthorasext)
            writer.WriteElementString("nHorasExtrasAd", cnhorasad)
            writer.WriteElementString("tHorasExtrasAd", cthorasad)
            writer.WriteElementString("nHorasExtrasAdnoche", cnhorasadnoche)
            writer.WriteElementString("tHorasExtrasAdnoche", cthorasadnoche)
            writer.WriteElementString("nDiasAd", cndiasad)
            writer.WriteElementString("tDiasAd", ctdiasad)
            writer.WriteElementString("nDiasFer", cndiasfer)
            writer.WriteElementString("tDiasFer", ctdiasfer)
            writer.WriteElementString("nDiasBonoA", cndiasbonoA)
            writer.WriteElementString("tDiasBonoA", ctdiasbonoA)
            writer.WriteElementString("nDiasBonoB", cndiasbonoB)
            writer.WriteElementString("tDiasBonoB", ctdiasbonoB)
            writer.WriteElementString("nHorasBonoA", cnhorasbonoA)
            writer.WriteElementString("tHorasBonoA", cthorasbonoA)
            writer.WriteElementString("tComisiones", ctotcomision)
            writer.WriteElementString("tBonificaA", ctotbonificacionA)
            writer.WriteElementString("tBonificaB", ctotbonificacionb)
            writer.WriteElementString("tDescDeuda", dtotdescdeuda)
            writer.WriteElementString("nDiasFalta", dndiasfalta)
            writer.WriteElementString("tDiasFalta", dtotdiasfalta)
            writer.WriteElementString("nHorasFalta", dnhorasfalta)
            writer.WriteElementString("tHorasFalta", dtothorasfalta)
            ' The nine nDescValor/tDescValor pairs take the lblnv and lbltotvalor labels 1 through
            ' 9 in order, as passed by the caller.
            writer.WriteElementString("nDescValor1", dnvalor1)
            writer.WriteElementString("tDescValor1", dtotonvalor1)
            writer.WriteElementString("nDescValor2", dnvalor2)
            writer.WriteElementString("tDescValor2", dtotonvalor2)
            writer.WriteElementString("nDescValor3", dnvalor3)
            writer.WriteElementString("tDescValor3", dtotonvalor3)
            writer.WriteElementString("nDescValor4", dnvalor4)
            writer.WriteElementString("tDescValor4", dtotonvalor4)
            writer.WriteElementString("nDescValor5", dnvalor5)
            writer.WriteElementString("tDescValor5", dtotonvalor5)
            writer.WriteElementString("nDescValor6", dnvalor6)
            writer.WriteElementString("tDescValor6", dtotonvalor6)
            writer.WriteElementString("nDescValor7", dnvalor7)
            writer.WriteElementString("tDescValor7", dtotonvalor7)
            writer.WriteElementString("nDescValor8", dnvalor8)
            writer.WriteElementString("tDescValor8", dtotonvalor8)
            writer.WriteElementString("nDescValor9", dnvalor9)
            writer.WriteElementString("tDescValor9", dtotonvalor9)

            ' Closes the root element before the document end, flush and close. Only after all
            ' four succeed does the method report success.
            writer.WriteEndElement()
            writer.WriteEndDocument()
            writer.Flush()
            writer.Close()
            resultado = True
        Catch ex As Exception
            ' Closes the writer when an error came partway through, releasing the file. The partly
            ' written file stays on disk.
            If writer IsNot Nothing Then writer.Close()
            MsgBox(ex.Message)
            resultado = False
        End Try
        Return resultado
    End Function

End Class
