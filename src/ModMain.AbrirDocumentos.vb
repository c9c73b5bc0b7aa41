' Loads a stored sales document, its line items and order lines into the Emisiones form and into
' grids given by the caller. MostrarMyDocumento reads a header from ventas and fills the form's
' labels. It then closes the connection and calls AbrirVentaNews, which fills Emisiones.db1 from
' docventas. After that it runs Emisiones.CargarPagos, and Emisiones.AutosumaEmisiones only when
' lines were found. ECargarPedido copies pedidos rows into a grid, and AbrirVentaVOLD rebuilds db1
' from a line-encrypted .low file. The database methods share the module-level CoN, MyCommand,
' MyAdapter and MyData, so each opens with ConectaLe and closes with CN_Close before the next one
' runs.
Imports System.IO
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Data.Common
Imports System.Net.Mail
Imports System.Web.Script.Serialization
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Security.Cryptography

Partial Module ModMain
#Region "PROCEDIMIENTOS AGREGADOS EN BLANCO"

#Region "MODIFY 9 DE MARZO DEL 2021 NUEVO FORMATO HACIEDA"


    ''' <summary>
    ''' Adds one grid row for each pedidos record whose jid matches, in the column order set by
    ''' ELocal_inicia. The grid is cleared only when at least one record is found, so with no match
    ''' it keeps its rows and the result is still True. Only an exception returns False.
    ''' </summary>
    Public Function ECargarPedido(eNumero As String, enquelugar As Object, Optional prdes As Double = 0) As Boolean
        ' Exit Function leaves the Boolean at its default, so a failed connection returns False.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Val keeps only the leading number: "12abc" gives 12 and text with no digits gives 0, so
        ' only a number is placed in the SQL text.
        MyCommand.CommandText = "select jid, jfecha, jcant, jcode, jdescribe, jprecio, jsub_total, jiva, jmedida, jgarantia, jdepartamento, jextras, jseriales, jcosto, jdesc1, jcomision, jidcliente, jotra1, jvende, jiden, joblig, jidtipo, jlote, jvacio2, jubica, jtalla, jcolor from pedidos where jid =" & Val(eNumero) & ";"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim correnombre As New DataGridView
                ' enquelugar must hold a DataGridView; any other object makes this conversion
                ' throw, and the Catch returns False. The New grid created above is discarded.
                correnombre = enquelugar
                correnombre.Rows.Clear()
                ' A grid that already has its columns keeps its layout; only a grid with fewer
                ' than two columns gets set up.
                If correnombre.ColumnCount < 2 Then
                    ELocal_inicia(correnombre)
                End If
                Dim l1 As Integer
                For l1 = 0 To MyData.Rows.Count - 1
                    ' The values follow grid column order. jiva is turned into a tax name and
                    ' joblig goes through CBool, so "1" or "True" works but an empty value throws
                    ' and the method returns False. The fifteenth cell is always left empty.
                    correnombre.Rows.Add(MyData.Rows(l1).Item("jcant").ToString, MyData.Rows(l1).Item("jcode").ToString, MyData.Rows(l1).Item("jdescribe").ToString, Reemplazardecimales(MyData.Rows(l1).Item("jprecio").ToString), Reemplazardecimales(MyData.Rows(l1).Item("jsub_total").ToString), DevTaxNameSTR(Val(MyData.Rows(l1).Item("jiva").ToString)), MyData.Rows(l1).Item("jmedida").ToString, MyData.Rows(l1).Item("jgarantia").ToString, MyData.Rows(l1).Item("jdepartamento").ToString, MyData.Rows(l1).Item("jextras").ToString, MyData.Rows(l1).Item("jseriales").ToString, Reemplazardecimales(MyData.Rows(l1).Item("jcosto").ToString), CBool(MyData.Rows(l1).Item("joblig").ToString), MyData.Rows(l1).Item("jidtipo").ToString, "", Val(MyData.Rows(l1).Item("jubica").ToString), Reemplazardecimales(MyData.Rows(l1).Item("jdesc1").ToString), Reemplazardecimales(MyData.Rows(l1).Item("jcomision").ToString), MyData.Rows(l1).Item("jlote").ToString, Val(MyData.Rows(l1).Item("jtalla").ToString), Val(MyData.Rows(l1).Item("jcolor").ToString))
                Next
                CN_Close(CoN)
                Return True
            Else
                CN_Close(CoN)
                Return True
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds Emisiones.db1 from the docventas lines that match the order number, a numeric code
    ''' that DevTipoDocumentoSoloPagosByte derives from the type text Ante, and the sale date.
    ''' Returns True only when at least one line was added.
    ''' </summary>
    Friend Function AbrirVentaNews(Npedido As Integer, Ante As String, Ndate As String, Ntasa As Double) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        Dim Abierto As Integer = DevTipoDocumentoSoloPagosByte(Ante)
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        ' The two integers are written into the SQL text. The date goes in as a parameter after
        ' FechaFormatedYMD turns it into year-month-day form.
        MyCommand.CommandText = "select * from docventas where dv_idpedido=" & Npedido & " and dv_freenow=" & Abierto & " and dv_dateseals=@dv_dateseals"
        MyCommand.Parameters.AddWithValue("@dv_dateseals", FechaFormatedYMD(Ndate))
        MyAdapter.SelectCommand = MyCommand
        Try
            ' Both grids are emptied before the query runs, so a failed or empty lookup leaves
            ' them blank.
            ELocal_inicia(Emisiones.db1)
            Emisiones.db1.Rows.Clear()
            Emisiones.Db2.Rows.Clear()
            MyAdapter.Fill(MyData)
            ' The shared command is emptied here so that the next method using MyCommand does not
            ' inherit @dv_dateseals.
            MyCommand.Parameters.Clear()
            Dim eldocumento As String = ""
            Dim yustexisteeltrele As Boolean = False
            If MyData.Rows.Count > 0 Then
                For l1 As Integer = 0 To MyData.Rows.Count - 1
                    ' Indices 0 to 33 give 34 cells, one for each db1 column in order.
                    Dim nrow(33) As String
                    Dim qtyEnBD As Double = Reemplazardecimales(MyData.Rows(l1).Item("dv_qty").ToString)
                    nrow(0) = qtyEnBD 'cant
                    nrow(1) = MyData.Rows(l1).Item("dv_code").ToString
                    nrow(2) = MyData.Rows(l1).Item("dv_details").ToString

                    Dim enpunit As Double = Reemplazardecimales(MyData.Rows(l1).Item("dv_priceunit").ToString)
                    ' The stored subtotal is not read. It is recomputed as unit price times
                    ' quantity, for example 2.5 × 4 = 10, and then passed through My_Formati with
                    ' decTot decimals.
                    Dim ensubtot As Double = My_Formati(enpunit * qtyEnBD, decTot, 0)

                    nrow(3) = My_Formati(enpunit, decTot, 1)
                    nrow(4) = My_Formati(ensubtot, decTot, 1)

                    Dim inttaxid As Integer = Val(MyData.Rows(l1).Item("dv_taxid").ToString)
                    Dim intmedida As Integer = Val(MyData.Rows(l1).Item("dv_medida").ToString)
                    Dim iddepartamen As Integer = Val(MyData.Rows(l1).Item("dv_iddeparta").ToString)

                    ' Tax and unit ids are shown by name, while the department and sub-department
                    ' stay as numeric ids.
                    nrow(5) = DevTaxNameSTR(inttaxid)
                    nrow(6) = DevUniMedidaStr(intmedida)
                    nrow(7) = MyData.Rows(l1).Item("dv_garantia").ToString
                    nrow(8) = iddepartamen
                    nrow(9) = MyData.Rows(l1).Item("dv_extras").ToString
                    nrow(10) = MyData.Rows(l1).Item("dv_seriales").ToString

                    Dim engcosto As Double = Reemplazardecimales(MyData.Rows(l1).Item("dv_costo").ToString)
                    nrow(11) = My_Formati(engcosto, decTot, 1)

                    nrow(12) = Val(MyData.Rows(l1).Item("dv_obliga").ToString)
                    nrow(13) = Val(MyData.Rows(l1).Item("dv_cce").ToString)
                    ' Lot dates are stored in year-month-day form and converted back to the
                    ' display format.
                    nrow(14) = FechaFormatedCustomFromYMD(MyData.Rows(l1).Item("dv_vencelote").ToString)
                    nrow(15) = Val(MyData.Rows(l1).Item("dv_ubica").ToString)
                    nrow(16) = Reemplazardecimales(MyData.Rows(l1).Item("dv_dctos").ToString)
                    nrow(17) = Reemplazardecimales(MyData.Rows(l1).Item("dv_comision").ToString)
                    nrow(18) = MyData.Rows(l1).Item("dv_lotes").ToString
                    nrow(19) = FechaFormatedCustomFromYMD(MyData.Rows(l1).Item("dv_fechalote").ToString)
                    nrow(20) = Val(MyData.Rows(l1).Item("dv_talla").ToString)
                    nrow(21) = Val(MyData.Rows(l1).Item("dv_color").ToString)
                    nrow(22) = MyData.Rows(l1).Item("dv_empaque").ToString
                    nrow(23) = Reemplazardecimales(MyData.Rows(l1).Item("dv_qtyemp").ToString)
                    nrow(24) = MyData.Rows(l1).Item("dv_utcode").ToString
                    nrow(25) = Reemplazardecimales(MyData.Rows(l1).Item("dv_taxvalue").ToString)
                    nrow(26) = Val(MyData.Rows(l1).Item("dv_msellers").ToString)
                    nrow(27) = Val(MyData.Rows(l1).Item("dv_thirds").ToString)
                    nrow(28) = MyData.Rows(l1).Item("dv_ref").ToString
                    Dim idsupdep As Integer = Val(MyData.Rows(l1).Item("dv_idsupdep").ToString)
                    nrow(29) = idsupdep
                    nrow(30) = Reemplazardecimales(MyData.Rows(l1).Item("dv_devueltos").ToString)
                    nrow(31) = Val(MyData.Rows(l1).Item("dv_idthirds").ToString) 'Idthirds
                    Dim dblQtypiezas As Double = 0
                    ' An empty or non-numeric dv_qtypiezas would make CDbl throw, so it falls back
                    ' to 0.
                    If IsNumeric(MyData.Rows(l1).Item("dv_qtypiezas").ToString) Then dblQtypiezas = CDbl(MyData.Rows(l1).Item("dv_qtypiezas").ToString)
                    nrow(32) = ""
                    nrow(33) = dblQtypiezas
                    Emisiones.db1.Rows.Add(nrow)
                    yustexisteeltrele = True
                Next
            End If
            CN_Close(CoN)
            Return yustexisteeltrele
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refills Emisiones.db1 from a text file in which each line is one sale line, tab-separated
    ''' after UnEncryptStr decrypts it. The dated folder under Ventas is created if it does not
    ''' exist.
    ''' </summary>
    Friend Function AbrirVentaVOLD(nfile As String, ante As String, ndate As String) As Boolean
        If My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder & "Ventas\" & ndate) = False Then
            My.Computer.FileSystem.CreateDirectory(RutaMain.ToString & EmpFolder & "Ventas\" & ndate)
        End If
        ' The first path joins ndate, ante and nfile directly after Ventas\. If no file exists
        ' there, the same name without ndate is tried.
        Dim ArchiElegi = RutaMain.ToString & EmpFolder & "Ventas\" & ndate & ante & nfile & ".low"
        If My.Computer.FileSystem.FileExists(ArchiElegi) = False Then
            ArchiElegi = RutaMain.ToString & EmpFolder & "Ventas\" & ante & nfile & ".low"
        End If
        Dim cademi As New Text.StringBuilder
        Try
            ELocal_inicia(Emisiones.db1)
            Emisiones.db1.Rows.Clear()
            Emisiones.Db2.Rows.Clear()
            ' File number 1 is fixed, and both exits close it.
            FileOpen(1, ArchiElegi, OpenMode.Input)
            While Not EOF(1)
                cademi.Length = 0
                cademi.Append(UnEncryptStr(LineInput(1), "1082"))
                ' Twenty-five tabs are appended so that short lines still reach the highest index
                ' read. For example, a line with 6 fields (5 tabs) splits into 31 parts, indices 0
                ' to 30.
                Dim cols() As String = Split(cademi.ToString & StrDup(25, vbTab), vbTab)
                ' This array has 31 cells, against the 34 built by AbrirVentaNews, so the last db1
                ' columns get no value from it.
                Dim nrow(30) As String
                nrow(0) = cols(0) 'cant
                nrow(1) = cols(1) 'code
                nrow(2) = cols(2) 'describe
                nrow(3) = My_Formati(cols(3), decTot, 1) 'precio
                nrow(4) = My_Formati(cols(4), decTot, 1) 'subfinal
                nrow(5) = cols(5) 'IVAX
                nrow(6) = cols(6) 'medida
                nrow(7) = cols(7) 'garantia
                nrow(8) = cols(8) 'deptem
                nrow(9) = cols(9) 'extrass
                nrow(10) = cols(10) 'seriales
                ' Cost, discount, commission and the values at indices 27 and 30 become 0 when
                ' they are not numeric, so the grid receives a number.
                If Not IsNumeric(cols(11)) Then cols(11) = 0
                nrow(11) = cols(11) 'cost
                nrow(12) = Val(cols(12)) 'oblig
                nrow(13) = cols(13) 'grupox
                nrow(14) = cols(14) 'lote
                nrow(15) = cols(15) 'fecha_lote
                If Not IsNumeric(cols(16)) Then cols(16) = 0 'dc1
                nrow(16) = cols(16)
                If Not IsNumeric(cols(17)) Then cols(17) = 0
                nrow(17) = cols(17) 'comisi
                nrow(18) = cols(18) 'vacio2
                nrow(19) = cols(19) 'ubicacion
                nrow(20) = Val(cols(20)) 'talla
                nrow(21) = Val(cols(21)) 'color
                nrow(22) = Val(cols(22)) 'empa
                nrow(23) = cols(23) 'qtype
                nrow(24) = cols(24) 'utcode
                nrow(25) = cols(25) 'TaxV
                nrow(26) = Val(cols(26))
                If Not IsNumeric(cols(27)) Then cols(27) = 0
                nrow(27) = cols(27)
                nrow(28) = cols(28) 'ref
                nrow(29) = cols(29)
                If Not IsNumeric(cols(30)) Then cols(30) = 0
                nrow(30) = cols(30)
                Emisiones.db1.Rows.Add(nrow)
            End While
            ' Every line was read without error, so the file is closed and True is returned.
            FileClose(1)
            Return True
        Catch ex As Exception
            ' Any error while reading or adding lines closes file 1 and returns False. The grids
            ' may already be cleared or partly filled at that point.
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Finds a ventas header by order number, document number, type and optional date, and shows it
    ''' on Emisiones. It then loads the document's lines and payments. Returns True when a header
    ''' was found, even if no lines follow.
    ''' </summary>
    Friend Function MostrarMyDocumento(npedido As String, ndoc As String, eltipo As String, FechaSearch As String, PorPedido As Boolean, NuevoFormato As Byte) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        Dim FiltrarTipos As String = ""
        ' An empty or "0" value means the order number is not used as a filter.
        If npedido.Length > 0 Then
            If npedido = "0" Then
            Else
                FiltrarTipos = "fpedid =@fpedid"
                MyCommand.Parameters.AddWithValue("@fpedid", npedido)
            End If
        End If
        If ndoc.Length > 0 Then
            If ndoc = "0" Then
            Else
                ' A clause longer than six characters means the order filter is already present,
                ' so the number filter is joined with "and".
                If FiltrarTipos.Length > 6 Then
                    FiltrarTipos += " and fnumero =@fnumero"
                Else
                    FiltrarTipos = "fnumero =@fnumero"
                End If
                MyCommand.Parameters.AddWithValue("@fnumero", ndoc)
            End If
        End If
        ' Every search is limited to the document type eltipo.
        FiltrarTipos += " and ftipo =@ftipo"
        MyCommand.Parameters.AddWithValue("@ftipo", eltipo)
        Dim BuscarxFecha As String = ""
        ' The date filter is added only when FechaSearch is not empty, and it is converted to
        ' year-month-day form to match fdate.
        If Not FechaSearch = "" Then
            BuscarxFecha = " and fdate=@fdate"
            MyCommand.Parameters.AddWithValue("@fdate", FechaFormatedYMD(FechaSearch))
        End If
        ' All the values that vary reach the query as parameters, not as text.
        MyCommand.CommandText = "select * from ventas where " & FiltrarTipos & BuscarxFecha & ""
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim eldocumento As String = ""
            Dim yustexisteeltrele As Boolean = False
            Dim tipoF As String = "FCT"
            If MyData.Rows.Count > 0 Then

                ' Only the first matching row is shown; any other rows are ignored.
                Emisiones.lfecha.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("fdate").ToString())
                Emisiones.lvence.Text = MyData.Rows(0).Item("fvencimiento").ToString()
                Emisiones.lhora.Text = MyData.Rows(0).Item("fhora").ToString()
                Emisiones.lequipo.Text = MyData.Rows(0).Item("fequipo").ToString()
                Emisiones.ltipo.Text = MyData.Rows(0).Item("ftipo").ToString()
                Emisiones.lblpedido.Text = MyData.Rows(0).Item("fpedid").ToString()
                eldocumento = MyData.Rows(0).Item("fpedid").ToString()

                Emisiones.ldoc.Text = MyData.Rows(0).Item("fnumero").ToString()
                Emisiones.lcondicion.Text = MyData.Rows(0).Item("fcondicion").ToString()
                Emisiones.lusuario.Text = MyData.Rows(0).Item("fuser").ToString()
                Emisiones.lblidcliente.Text = MyData.Rows(0).Item("fclienteid").ToString()
                Emisiones.lblcliente.Text = MyData.Rows(0).Item("fclienten").ToString()
                Emisiones.lctrl.Text = MyData.Rows(0).Item("fnfact2").ToString()
                Emisiones.lserial.Text = MyData.Rows(0).Item("ffctcontrol").ToString()
                Emisiones.lblrif.Text = MyData.Rows(0).Item("fclienterif").ToString()
                Emisiones.lbldir.Text = MyData.Rows(0).Item("fclientedir").ToString()
                Emisiones.lbltel.Text = MyData.Rows(0).Item("fclientetele").ToString()
                Emisiones.lbltel.Tag = Emisiones.lbltel.Text

                Emisiones.lblidvende.Text = Val(MyData.Rows(0).Item("fidvende").ToString())
                Emisiones.lblvendedor.Text = MyData.Rows(0).Item("fvende").ToString()
                Emisiones.lblcipaciente.Text = MyData.Rows(0).Item("ftransporte").ToString()
                Emisiones.lblbultos.Text = MyData.Rows(0).Item("fcajas").ToString()
                ' CDbl throws on an empty or non-numeric value. The Catch then returns False and
                ' leaves the labels partly filled.
                Emisiones.lblprr.Text = CDbl(MyData.Rows(0).Item("fprec").ToString())
                Emisiones.lblPorcenDescGlogalFCT.Text = CDbl(MyData.Rows(0).Item("fpdesc").ToString())
                Emisiones.lbligtf.Text = CDbl(MyData.Rows(0).Item("fespec").ToString())
                Emisiones.lbleuuid.Text = MyData.Rows(0).Item("fuuid").ToString()
                Emisiones.lblcheckpos.Text = Val(MyData.Rows(0).Item("fcheckpos").ToString)

                Emisiones.lblmoneda.Text = MyData.Rows(0).Item("fmoneda").ToString
                Emisiones.lbltasacambio1.Text = CDbl(MyData.Rows(0).Item("fameri").ToString)

                ' An empty currency falls back to Mone, and a non-numeric rate becomes 0.
                If MyData.Rows(0).Item("fmoneda").ToString = "" Then Emisiones.lblmoneda.Text = Mone.ToString
                If Not IsNumeric(Emisiones.lbltasacambio1.Text) Then Emisiones.lbltasacambio1.Text = 0
                ' Both branches copy the rate. For Monex1 the text is copied as it is; otherwise
                ' it goes through CDbl first.
                If Emisiones.lblmoneda.Text = Monex1.ToString Then
                    Emisiones.lblvtasaCambioX.Text = Emisiones.lbltasacambio1.Text
                Else
                    Emisiones.lblvtasaCambioX.Text = CDbl(Emisiones.lbltasacambio1.Text)
                End If
                If Not IsNumeric(Emisiones.lblvtasaCambioX.Text) Then Emisiones.lblvtasaCambioX.Text = 0

                Emisiones.lblidterceros.Text = Val(MyData.Rows(0).Item("idnamethirds").ToString()) 'id De Terceros 

                ' The type sets the tab caption and whether the affected document and its date are
                ' shown. Any type other than these four keeps tipoF at "FCT".
                If MyData.Rows(0).Item("ftipo").ToString() = "FCT" Then

                    Emisiones.TabPage1.Text = "Detalles de Factura"
                    Emisiones.lafec.Text = ""
                    Emisiones.ldateafec.Text = ""

                    tipoF = "FCT"

                ElseIf MyData.Rows(0).Item("ftipo").ToString() = "NCD" Then

                    Emisiones.TabPage1.Text = "Detalles de Nota de Credito"
                    Emisiones.ldateafec.Text = MyData.Rows(0).Item("fvencimiento").ToString()
                    Emisiones.lafec.Text = MyData.Rows(0).Item("fnafec").ToString()
                    tipoF = "NCD"

                ElseIf MyData.Rows(0).Item("ftipo").ToString() = "NDB" Then

                    Emisiones.TabPage1.Text = "Detalles de Nota de Debito"
                    Emisiones.ldateafec.Text = MyData.Rows(0).Item("fvencimiento").ToString()
                    Emisiones.lafec.Text = MyData.Rows(0).Item("fnafec").ToString()
                    tipoF = "NDB"

                ElseIf MyData.Rows(0).Item("ftipo").ToString() = "NTE" Then

                    Emisiones.TabPage1.Text = "Detalles de Nota de Entrega"
                    Emisiones.ldateafec.Text = MyData.Rows(0).Item("fvencimiento").ToString()
                    Emisiones.lafec.Text = MyData.Rows(0).Item("fnafec").ToString()
                    tipoF = "NTE"

                End If

                Emisiones.lblcartaA.Text = ""
                Emisiones.lblfechacarta.Text = ""
                Emisiones.lblnpaciente.Text = ""
                Emisiones.lblhistoria.Text = ""
                Emisiones.lblinterv.Text = ""

                ' fmensaje holds fields separated by "£", and at least four are needed. Each field
                ' is used only if it is longer than two characters. For example,
                ' "CA15£0102£X12£H999" fills the letter, its date, the patient and the record,
                ' while lblinterv stays empty.
                Dim elmensaje As String = MyData.Rows(0).Item("fmensaje").ToString()
                If elmensaje <> "" Then
                    Dim partesMensaje() As String = Split(elmensaje, "£")
                    If UBound(partesMensaje) > 2 Then
                        If partesMensaje(0).Length > 2 Then Emisiones.lblcartaA.Text = partesMensaje(0)
                        If partesMensaje(1).Length > 2 Then Emisiones.lblfechacarta.Text = partesMensaje(1)
                        If partesMensaje(2).Length > 2 Then Emisiones.lblnpaciente.Text = partesMensaje(2)
                        If partesMensaje(3).Length > 2 Then Emisiones.lblhistoria.Text = partesMensaje(3)
                        If UBound(partesMensaje) > 3 AndAlso partesMensaje(4).Length > 2 Then Emisiones.lblinterv.Text = partesMensaje(4)
                    End If
                End If

                ' A missing letter, or the placeholder text, also clears the intervention and the
                ' letter date.
                If Emisiones.lblcartaA.Text = "" Or Emisiones.lblcartaA.Text = "Carta Aval" Then
                    Emisiones.lblinterv.Text = ""
                    Emisiones.lblfechacarta.Text = ""
                    Emisiones.lblcartaA.Text = ""
                End If

                ' A missing patient id, or the placeholder text, also clears the record and
                ' patient name.
                If Emisiones.lblcipaciente.Text = "" Or Emisiones.lblcipaciente.Text = "Cédula Paciente" Then
                    Emisiones.lblhistoria.Text = ""
                    Emisiones.lblnpaciente.Text = ""
                    Emisiones.lblcipaciente.Text = ""
                End If

                Emisiones.LblNuevoFormato.Text = NuevoFormato

                yustexisteeltrele = True
            End If
            ' The connection is closed before AbrirVentaNews, which reopens it and reuses the
            ' shared command and adapter.
            CN_Close(CoN)
            If yustexisteeltrele = True Then
                ' The order number text is converted to Integer for the call. The date shown on
                ' screen is passed, and AbrirVentaNews converts it back to year-month-day form.
                ' CargarPagos always runs, but totals are computed only when lines were loaded.
                Dim AbriDXX0 = AbrirVentaNews(eldocumento, tipoF, Emisiones.lfecha.Text, Emisiones.lblvtasaCambioX.Text)
                Emisiones.CargarPagos()
                If AbriDXX0 = True Then
                    Emisiones.AutosumaEmisiones()
                End If
            End If
            Return yustexisteeltrele
        Catch ex As Exception
            ' On failure the shared command is emptied and the connection closed, so the next
            ' method starts with no stale parameters.
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function

#End Region
#End Region
End Module
