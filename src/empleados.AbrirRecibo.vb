' Part of the employees form: it fills the receipt view from a saved XML payment receipt, cancels
' a receipt in progress, moves focus between data-entry fields on Enter, recalculates when the pay
' period changes, and loads a salary profile from the database into the salary controls. The XML
' loader walks the reader node by node and pushes each finished element's value into its control.
' The salary loader uses the form-wide MyData, MyCommand, MyAdapter and CoN objects and closes CoN
' on both its success and failure paths.
Imports System.Drawing.Printing
Imports Clinicas.ConexionBD
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Security
Imports System.Management
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml
Imports zxing
Imports zxing.common
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.UI

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the receipt file does not exist or when reading or assigning any value
    ''' throws; otherwise True once every node has been read.
    ''' </summary>
    Private Function Abrir_ReciboPagoXml(ByVal nrorecibo As Integer, ByVal nrifempoy As String) As Boolean
        ' Dashes and surrounding spaces are removed so the ID matches the file name, e.g.
        ' "J-1234-5" with receipt 7 gives "RecipJ123457.xml".
        nrifempoy = Trim(Replace(nrifempoy, "-", ""))
        Dim XMLreciboe As String = RutaMain.ToString & EmpFolder & "Cuentas\Employs\Recip" & nrifempoy & nrorecibo & ".xml"
        If My.Computer.FileSystem.FileExists(XMLreciboe) = False Then
            Return False : Exit Function
        End If
        ' The reader is opened before the Try, so both the success path and the Catch can close
        ' it.
        Dim objreader As New XmlTextReader(XMLreciboe)
        Try
            ' Holds 47 rows (indices 0 to 46) of name/text pairs. One row is used per completed
            ' element, so a file with more than 47 leaf elements raises an index error that the
            ' Catch turns into False.
            Dim Matrizdatos(,) As String = New [String](46, 1) {}
            Dim readstate As Boolean = False
            Dim enditstate As Boolean = False
            Dim xifile As Integer = 0
            ' Runs once before any node is read, so its effect on the receipt controls comes
            ' before they are filled.
            PrepararlosDataRecibovisible()
            Do While (objreader.Read())
                Dim acat1 As Boolean = False
                Dim nodename As String = ""
                Dim nodeval As String = ""
                Select Case objreader.NodeType
                    Case XmlNodeType.Element
                        nodename = objreader.Name
                        ' The root "ReciboEmpleado" element is skipped so it does not take a row.
                        ' Any other element name is stored and starts capturing its text.
                        If nodename <> "" And nodename <> "ReciboEmpleado" Then
                            Matrizdatos(xifile, 0) = nodename
                            readstate = True
                        End If
                    Case XmlNodeType.Text
                        ' Text is kept only while inside a recorded element, so whitespace or text
                        ' outside one is ignored.
                        nodeval = objreader.Value : If readstate = True Then Matrizdatos(xifile, 1) = nodeval
                    Case XmlNodeType.EndElement
                        ' The closing tag marks the current row as complete. For the root's
                        ' closing tag readstate is already False, so nothing happens.
                        If readstate = True Then enditstate = True : readstate = False
                End Select
                If enditstate = True Then
                    ' The element name picks the target control. Unknown names match no case, but
                    ' they still use up a row.
                    Select Case Matrizdatos(xifile, 0)
                        Case "Periodo" : lblperiodo.Text = Matrizdatos(xifile, 1)
                        ' CDate parses with the current culture. A date it cannot parse sends
                        ' control to the Catch, and controls filled earlier keep their new values.
                        Case "FDesde" : deldate.Value = CDate(Matrizdatos(xifile, 1))
                        Case "Fhasta" : aldate.Value = CDate(Matrizdatos(xifile, 1))
                        ' Every "t" amount field, and the nDescValor fields below, goes through
                        ' My_Formati with decTot. The "n" count fields are assigned to .Value
                        ' instead.
                        Case "SueldoBase" : lblsueldobas.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        ' Val turns non-numeric text into 0 here. The count fields that follow get
                        ' the raw string and rely on implicit conversion, which throws into the
                        ' Catch on bad text.
                        Case "nHorasExtras" : nhorasextrasf.Value = Val(Matrizdatos(xifile, 1))
                        Case "tHorasExtras" : lbltothorasestrasf.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nHorasExtrasAd" : nhorasextrasad.Value = Matrizdatos(xifile, 1)
                        Case "tHorasExtrasAd" : lbltothorasadic.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nHorasExtrasAdnoche" : nhorasextrasadnoche.Value = Matrizdatos(xifile, 1)
                        Case "tHorasExtrasAdnoche" : lbltothorasadicnoche.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDiasAd" : ndiasadic.Value = Matrizdatos(xifile, 1)
                        Case "tDiasAd" : lbltotdiasadic.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDiasFer" : ndiasferi.Value = Matrizdatos(xifile, 1)
                        Case "tDiasFer" : lbltotdiasfer.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDiasBonoA" : ndiasbonoA.Value = Matrizdatos(xifile, 1)
                        Case "tDiasBonoA" : lbltotdiasbonoa.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDiasBonoB" : ndiasbonoB.Value = Matrizdatos(xifile, 1)
                        Case "tDiasBonoB" : lbltotdiasbonoB.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nHorasBonoA" : nhorasbonoA.Value = Matrizdatos(xifile, 1)
                        Case "tHorasBonoA" : lbltothorasbonoa.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tComisiones" : txtcomisionesAll.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tBonificaA" : txtbonificacionA.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tBonificaB" : txtbonificacionB.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescDeuda" : txtdescuentadeuda.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDiasFalta" : ndiasfaltados.Value = Matrizdatos(xifile, 1)
                        Case "tDiasFalta" : lbltotdiasfalta.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nHorasFalta" : nhorasfaltadas.Value = Matrizdatos(xifile, 1)
                        Case "tHorasFalta" : lbltothorasfalta.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)

                        Case "nDescValor1" : lblnv1.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor1" : lbltotvalor1.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor2" : lblnv2.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor2" : lbltotvalor2.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor3" : lblnv3.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor3" : lbltotvalor3.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor4" : lblnv4.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor4" : lbltotvalor4.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor5" : lblnv5.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor5" : lbltotvalor5.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor6" : lblnv6.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor6" : lbltotvalor6.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor7" : lblnv7.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor7" : lbltotvalor7.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor8" : lblnv8.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor8" : lbltotvalor8.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "nDescValor9" : lblnv9.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                        Case "tDescValor9" : lbltotvalor9.Text = My_Formati(Matrizdatos(xifile, 1), decTot, 1)
                    End Select
                    ' Moves to the next row and resets both flags, so the next element starts
                    ' fresh.
                    xifile += 1 : enditstate = False : readstate = False
                End If
            Loop
            objreader.Close() : Return True : Exit Function
        Catch ex As Exception
            objreader.Close() : MsgBox(ex.Message) : Return False
        End Try
    End Function
    ''' <summary>
    ''' Cancelling unlocks the receipt panels, disables paying and cancelling, and re-enables
    ''' payment preparation. It then returns to the first tab, clears the receipt and locks both
    ''' date pickers.
    ''' </summary>
    Private Sub btnnocancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnnocancel.Click
        BloquearPanelesdeRecibo(False) : Btnpagar1.Enabled = False : tlPrepararpagos.Enabled = True : btnnocancel.Enabled = False
        TabC3.SelectTab(0) : lblestado.Text = "Proceso cancelado" : ClearReciboE() : deldate.Enabled = False : aldate.Enabled = False
    End Sub
    ''' <summary>
    ''' Every key except Enter is replaced with ChrW(0), so nothing can be typed into the combo.
    ''' Enter passes through and moves focus to the start date.
    ''' </summary>
    Private Sub cmbperiodo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmbperiodo.KeyPress
        Select e.KeyChar()
            Case Microsoft.VisualBasic.ChrW(Keys.Return)
            Case Else : e.KeyChar = ChrW(0)
        End Select
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call txtfecini.Focus()
    End Sub
    ''' <summary>
    ''' The period is adjusted first, and the salary is then recalculated from the current cmbsueldo
    ''' text.
    ''' </summary>
    Private Sub cmbperiodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbperiodo.SelectedIndexChanged
        ajustarPeriodo() : ajustarSueldoI(cmbsueldo.Text)
    End Sub
    ''' <summary>
    ''' Enter moves focus along txtrif, txtdir, txttel, txtcorreo, txtobserva and cmbsueldo.
    ''' txtfecini passes it on to chkprv1.
    ''' </summary>
    Private Sub Txtrif_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtrif.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call txtdir.Focus()
    End Sub
    Private Sub Txtdir_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtdir.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call txttel.Focus()
    End Sub
    Private Sub Txttel_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txttel.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call txtcorreo.Focus()
    End Sub
    Private Sub Txtcorreo_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtcorreo.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call txtobserva.Focus()
    End Sub
    Private Sub Txtobserva_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtobserva.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call cmbsueldo.Focus()
    End Sub
    Private Sub Txtfecini_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtfecini.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then Call chkprv1.Focus()
    End Sub
    ''' <summary>
    ''' An ID of 0 returns False without connecting, and so does a failed connection. Any query
    ''' error closes the connection and returns False without a message.
    ''' </summary>
    Private Function GetSueldosID(ByVal instrsueldo As Integer) As Boolean
        If instrsueldo = 0 Then Return False : Exit Function
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False : Exit Function
        Try : MyData = New DataTable : MyCommand.Connection = CoN : MyCommand.CommandText = "select * from emprofile where emprid=" & instrsueldo & ";"
            ' sueldoclear runs after every successful fill, so an ID with no row still returns
            ' True, with the salary controls cleared.
            MyAdapter.SelectCommand = MyCommand : MyAdapter.Fill(MyData) : sueldoclear()
            If MyData.Rows.Count > 0 Then
                lblidsueldos.Text = Val(MyData.Rows(0).Item("emprid").ToString) : txtdetallesueldo.Text = MyData.Rows(0).Item("emprdet").ToString
                ' Stored amounts go through Reemplazardecimales before formatting, as do both
                ' bonus fields.
                txtsueldobase.Text = My_Formati(Reemplazardecimales(MyData.Rows(0).Item("emprtotals").ToString), decTot, 1)
                ndiasxsemana.Value = Val(MyData.Rows(0).Item("emprdiasxsemanas").ToString) : nhorasxdia.Value = Val(MyData.Rows(0).Item("emprhorasxdia").ToString)
                ' Calsuma runs last, after the base salary and both bonuses are in their text
                ' boxes.
                txbono1.Text = My_Formati(Reemplazardecimales(MyData.Rows(0).Item("emprbono1").ToString), decTot, 1) : txbono2i.Text = My_Formati(Reemplazardecimales(MyData.Rows(0).Item("emprbono2").ToString), decTot, 1) : Calsuma()
            End If : Call CN_Close(CoN) : Return True
        Catch ex As Exception : Call CN_Close(CoN) : Return False
        End Try
    End Function
End Class
