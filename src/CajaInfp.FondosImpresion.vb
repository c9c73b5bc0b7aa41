' Manages a cash-station form's reconciliation, cash-fund and report actions. A saved
' reconciliation file can be loaded into DbHistoricCuadre. Session buttons are set from a status
' code. Each DbCuadre row's counted amount is checked against a per-payment total summed from the
' ispagos table. Fund increase, decrease and withdrawal go through confirmation and modal dialogs,
' and each one refreshes the form through TraerDatosdeOperadoresyEquipos. Export and print read
' the shared Ydondestoy value to pick the grid: 1 transactions, 2 cash denominations, 3 shift
' history, 5 reconciliation history, anything else the current reconciliation.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math
Imports MySql.Data.MySqlClient


Partial Public Class CajaInfp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when the file is missing or reading fails. On success it returns True even if
    ''' no line matched, and the grid is cleared first in every case.
    ''' </summary>
    Friend Function AbrirInfOHistoricNew(nfechaA As String, nCombinaUserStation As String) As Boolean
        DbHistoricCuadre.Rows.Clear()
        Dim nnnom As String
        ' Removes slashes, colons, hyphens, spaces, dots and every letter a, p and m, so the
        ' date-time text becomes the digit run used in the file name.
        nnnom = nfechaA.Replace("/", "").Replace(":", "").Replace("-", "").Replace("a", "").Replace("p", "").Replace("m", "").Replace(" ", "").Replace(".", "")
        nnnom = nnnom.Trim()

        ' The file name is "wNOpe_", then the user/station combination, then the digit run, with
        ' extension .hab, under the company's Servicios folder.
        Dim anomifile As String = RutaMain.ToString() & EmpFolder & "Servicios\" & "wNOpe_" & nCombinaUserStation & nnnom & ".hab"
        If My.Computer.FileSystem.FileExists(anomifile) = False Then
            Return False
        End If
        Try
            ' Uses VB file number 1, which is closed on both the success and the exception path so
            ' the number is free for the next call.
            FileOpen(1, anomifile, OpenMode.Input)

            Do While Not EOF(1)
                Dim ll As String = LineInput(1)
                ' Only lines starting with this marker character hold data; the rest of the line
                ' is split on the pipe character.
                If Microsoft.VisualBasic.Left(ll, 1) = "Ã" Then
                    Dim Auxrss() As String = Split(Mid(ll, 2), "|")
                    ' Lines with five fields or fewer are skipped.
                    If UBound(Auxrss) > 4 Then
                        ' Fields 0 to 3 fill columns 0 to 3, column 4 gets the error image, and
                        ' fields 4 and 5 go to columns 5 and 6; any fields after index 5 are
                        ' ignored.
                        Dim nrow As Integer = DbHistoricCuadre.Rows.Add(Auxrss(0), Auxrss(1), Auxrss(2), Auxrss(3), My.Resources._error, Auxrss(4), Auxrss(5))
                        ' Field 4 is the stored status text, so only rows saved as exactly "OK"
                        ' get the accept image in column 4.
                        If Auxrss(4) = "OK" Then
                            DbHistoricCuadre.Rows(nrow).Cells(4).Value = My.Resources.accept
                        End If
                    End If
                End If
            Loop
            FileClose(1)
            ' Runs only after every line is loaded, so it works on the complete grid.
            SumaCuadreHist()
            Return True
        Catch ex As Exception
            ' Rows added before the failure stay in the grid.
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' All three session buttons are disabled first, and each status branch then turns back on only
    ''' the ones that apply.
    ''' </summary>
    Public Sub StatusOperadoresLocal(ByVal inlll As Short)
        tlstart.Enabled = False
        tlend.Enabled = False
        tlpausa.Enabled = False
        ' When this check reports the station as in use, the label says so and all three buttons
        ' stay disabled, whatever inlll holds.
        Dim mOsttionj = ObtieneStatusSesionEstacionPrevius(CmbEstation.Text, CmbOperador.Text)
        If mOsttionj = True Then
            lblSessonActive.Text = "Estacion en Uso"
            Exit Sub
        End If
        ' Code 99 leaves every button disabled and skips CambiaStatusTexto.
        If inlll = 99 Then
            lblSessonActive.Text = "No Determinada"
        Else
            ' 1 active: end and pause. 0 finished: start as "Iniciar". 2 paused: start as
            ' "Continuar" plus end. Any other code: start as "Nueva".
            If inlll = 1 Then
                tlend.Enabled = True
                tlpausa.Enabled = True
                lblSessonActive.Text = "Activa"
            ElseIf inlll = 0 Then
                tlstart.Enabled = True
                tlstart.Text = "Iniciar"
                lblSessonActive.Text = "Finalizada"
            ElseIf inlll = 2 Then
                tlstart.Enabled = True
                tlend.Enabled = True
                tlstart.Text = "Continuar"
                lblSessonActive.Text = "en Pausa"
            Else
                tlstart.Enabled = True
                tlstart.Text = "Nueva"
                lblSessonActive.Text = "Disponible"
            End If
            CambiaStatusTexto()
        End If
    End Sub

    Public Sub CambiaStatusTexto()
        ' Val turns non-numeric or empty text into 0, which falls to the "Finalizado" branch
        ' together with every value other than 1 and 2.
        Dim mmun As Double = Val(lblstatusoperador.Text)
        If mmun = 1 Then
            LblStatusText.Text = "Iniciado"
            LblStatusText.ForeColor = Color.DarkGreen
        ElseIf mmun = 2 Then
            LblStatusText.Text = "En Pausa"
            LblStatusText.ForeColor = Color.Red
        Else
            LblStatusText.Text = "Finalizado"
            LblStatusText.ForeColor = Color.Black
        End If
    End Sub

    Private Sub Tlupdate_Click(sender As Object, e As EventArgs) Handles tlupdate.Click
        ' Refreshing is allowed only while the reconciliation edit button is enabled.
        If TlEditCuadre.Enabled = False Then
            Exit Sub
        End If
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
    End Sub

    ''' <summary>
    ''' Returns -1 when the connection fails or fecha1 is empty; if fecha2 is empty the range
    ''' becomes the single day fecha1.
    ''' </summary>
    Private Function ObtenerMontodeMedio(ByVal Myusurio As String, ByVal IDCaja As Integer, ByVal IDPago As Integer, ByVal fecha1 As String, ByVal fecha2 As String, ByVal idMOneda As Byte) As Double
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return -1
        End If
        If fecha1 = "" Then Return -1
        If fecha2 = "" Then fecha2 = fecha1
        Dim ffechHa As Date = CDate(fecha1)
        Dim ffechHa2 As Date = CDate(fecha2)
        Dim Txfechaextrainer As String = " and sdatepayme BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"
        Dim ExtraPago As String = ""
        ' Payment id 0 also limits the rows to sdetb 'SALDOFAVC'.
        If IDPago = 0 Then
            ExtraPago = " and sdetb='SALDOFAVC'"
        End If
        Dim txcajero As String = " and suser=@suser"
        If Myusurio = "No Aplica" Or Myusurio = "Todos" Or Myusurio = "" Then
            txcajero = ""
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Filters by payment id, station id, currency id, stipodoc below 6 and the sdatepayme
        ' range, reusing the shared MyCommand, MyAdapter and MyData.
        MyCommand.CommandText = "select smoneda,smontoa,smontob,sdebehaber from ispagos where sidvinccpay=" & IDPago & " and stipodoc<6 " & " and sidequipo=" & IDCaja & " and smoneda=" & idMOneda & Txfechaextrainer & txcajero & ExtraPago
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@suser", Myusurio)
        MyAdapter.SelectCommand = MyCommand
        Dim mondd As Double = 0
        Dim mamontotTaz As Double = 0
        Dim nss As Integer
        Dim SdMont As Double
        Dim cusd As Boolean
        Dim ssignote As String
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                For nss = 0 To (MyData.Rows.Count - 1)
                    Dim wmoneda As String = DevMonedaSTR(CInt(MyData.Rows(nss)("smoneda").ToString))
                    SdMont = CDbl(MyData.Rows(nss)("smontob").ToString())
                    cusd = CBool(MyData.Rows(nss)("sdebehaber").ToString())
                    ssignote = ""
                    ' A true sdebehaber negates smontob by putting a minus sign in front of its
                    ' text before converting back. For example, 100 (false) and 30 (true) sum to
                    ' 100 - 30 = 70.
                    If cusd = True Then
                        ssignote = "-"
                    End If
                    mondd = mondd + CDbl(ssignote & CStr(SdMont))
                Next
            End If
            CN_Close(CoN)
            ' mamontotTaz is set only here, so an exception anywhere in the Try returns 0 rather
            ' than a partial sum.
            mamontotTaz = mondd
            Return mamontotTaz
        Catch ex As Exception
            CN_Close(CoN)
            Return mamontotTaz
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds columns 4 to 6 of every DbCuadre row and the overall verdict. The indicator is
    ''' reset to error and "Sin Comprobar" before the rows are checked.
    ''' </summary>
    Private Sub ComprobarLaCosa()
        pict1.Image = My.Resources._error
        lblcomprueba.Text = "Sin Comprobar"
        Dim Mtotal As Double = 0
        Dim Mtotaltrue As Double = 0
        Dim idCaj As Integer = 0
        ' With no operator selected the station id stays 0 and goes into the query as is.
        If CmbOperador.Text <> "" Then
            idCaj = GetIdNombreCaja(CmbEstation.Text)
        End If
        Dim i As Integer
        For i = 0 To (DbCuadre.Rows.Count - 1)
            Dim Monto As Double = 0
            ' Column 3 is the counted amount and becomes 0 when not numeric. Column 2 is the
            ' currency name and column 0 the payment id.
            If IsNumeric(DbCuadre.Item(3, i).Value) Then
                Monto = Me.DbCuadre.Item(3, i).Value
            End If
            Dim smoneda As String = Me.DbCuadre.Item(2, i).Value
            ' The first 10 characters of the session start label serve as both ends of the range,
            ' so only that one day's payments are summed.
            Dim sdate As String = Microsoft.VisualBasic.Left(lblinicia.Text, 10)
            Dim Mcalculado As Double = ObtenerMontodeMedio(CmbOperador.Text, idCaj, Val(Me.DbCuadre.Item(0, i).Value), sdate, sdate, DevMonedaID(smoneda))

            Dim mstasus = "OK"

            ' Both sides are rounded to decTot with the 0 form before comparing; the 1 form is
            ' used only for the text put into cells and messages.
            Mcalculado = My_Formati(Mcalculado, decTot, 0)
            Monto = My_Formati(Monto, decTot, 0)

            ' Negative results, including the -1 returned on connection failure, count as 0
            ' expected.
            If Mcalculado < 0 Then
                Mcalculado = 0
            End If
            Me.DbCuadre.Rows(i).Cells(5).Value = My_Formati(Mcalculado, decTot, 1)
            Try
                If Mcalculado = Monto Then
                    Me.DbCuadre.Rows(i).Cells(4).Value = My.Resources.accept
                Else
                    Me.DbCuadre.Rows(i).Cells(4).Value = My.Resources._error
                    ' Counted above expected reads "Sobran", below reads "Faltan". For example,
                    ' 120 counted against 100 expected shows "Sobran 20".
                    If Mcalculado < Monto Then
                        mstasus = "Sobran " + My_Formati(Monto - Mcalculado, decTot, 1)
                    Else
                        mstasus = "Faltan " + My_Formati(Mcalculado - Monto, decTot, 1)
                    End If
                End If
            Catch ex As Exception

            End Try
            Mtotal = Mtotal + Monto
            Mtotaltrue = Mtotaltrue + Mcalculado
            Me.DbCuadre.Rows(i).Cells(6).Value = mstasus
        Next
        Dim sestaOK As Boolean = False
        ' Only the column totals are compared, so a row over by 10 and another short by 10 still
        ' give "Excelente"; empty grids or a counted total of 0 always give "Con Detalles".
        If Me.DbCuadre.Rows.Count > 0 Then
            If Mtotal > 0 Then
                If Mtotal = Mtotaltrue Then
                    sestaOK = True

                End If
            End If
        End If
        If sestaOK = True Then
            pict1.Image = My.Resources.accept
            lblcomprueba.Text = "Excelente"
        Else
            pict1.Image = My.Resources._error
            lblcomprueba.Text = "Con Detalles"
        End If
    End Sub

    Private Sub AumentarFondoDeCaja(ByVal Nmoneda As Byte)
        ' A zero or non-numeric session id means no active session.
        If Val(lblidsesion.Text) = 0 Then
            MsgBox("¡No existe una Sesión activa!", MsgBoxStyle.Exclamation, "Sesión no Activa")
            Exit Sub
        End If
        Dim nnn = MsgBox("¿Confirme que desea Aumentar el Fondo fijo de Caja en " & DevMonedaSTR(Nmoneda) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aumentar fondo de fijo de caja en " & DevMonedaSTR(Nmoneda))
        If nnn = MsgBoxResult.No Then
            Exit Sub
        End If
        ' Continues only when HrespA is True after Seguro runs.
        Seguro(111, "Aumentar fondo de caja")
        If HrespA = False Then
            Exit Sub
        End If
        MsgBox("!El monto de fondo de caja a determinar es de caracter nominal informativo!", MsgBoxStyle.Exclamation, "Fondo fijo de caja")
        ' Mode 1 of the adjustment dialog, labelled with the currency name and with zero for both
        ' amounts; the form reloads after the dialog closes.
        TdeudaAjuste.SetInfoData(1, 0, "Establecer fondo de caja", "Monto Total", "Monto Limite", DevMonedaSTR(Nmoneda), 0, 0, False, True, 0)
        TdeudaAjuste.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Places the amount in one of three currency slots and zeroes the other two: 1 goes to
    ''' CmontoDolar, 2 to CmontoDolarFANT, and any other code to CmontoPesos. esimbol is passed
    ''' through unchanged.
    ''' </summary>
    Friend Function Set_Aumentar_DisminuirFondoCaja(ByVal NtipoMonedal As Byte, ByVal NmontoAdd As Double, esimbol As Char, DescriptionStr As String) As Boolean
        Dim CmontoPesos As Double = 0
        Dim CmontoDolar As Double = 0
        Dim CmontoDolarFANT As Double = 0
        If NtipoMonedal = 1 Then
            CmontoDolar = NmontoAdd
        ElseIf NtipoMonedal = 2 Then
            CmontoDolarFANT = NmontoAdd
        Else
            CmontoPesos = NmontoAdd
        End If

        Dim Resultado As Boolean = False
        If AddFondoaCajaEquipo(CmbEstation.Text, CmbOperador.Text, esimbol, CmontoPesos, CmontoDolar, CmontoDolarFANT, DescriptionStr) = True Then
            Resultado = True
        End If
        ' True only when AddFondoaCajaEquipo reports success.
        Return Resultado
    End Function

    Private Sub DisminuirFondoDeCaja(ByVal Nmoneda As Byte)
        If Val(lblidsesion.Text) = 0 Then
            MsgBox("¡No existe una Sesión activa!", MsgBoxStyle.Exclamation, "Sesión no Activa")
            Exit Sub
        End If
        Dim YVendedor As String = CmbOperador.Text
        If YVendedor = "" Then
            MsgBox("¡No hay ningún Usuario Vinculado!", MsgBoxStyle.Exclamation, "Sin usuario vinculado")
            Exit Sub
        End If
        Dim SinFondo As Boolean = False
        ' The starting value from txtfondocaja1 is replaced in every branch below. Box 2 is read
        ' for currency 1, box 3 for currency 2, and box 1 for any other code.
        Dim MontoDisp As Double = CDbl(txtfondocaja1.Text)
        If Nmoneda = 1 Then
            If CDbl(txtfondocaja2.Text) = 0 Then
                SinFondo = True
            End If
            MontoDisp = CDbl(txtfondocaja2.Text)
        ElseIf Nmoneda = 2 Then
            If CDbl(txtfondocaja3.Text) = 0 Then
                SinFondo = True
            End If
            MontoDisp = CDbl(txtfondocaja3.Text)
        Else
            If CDbl(txtfondocaja1.Text) = 0 Then
                SinFondo = True
            End If
            MontoDisp = CDbl(txtfondocaja1.Text)
        End If

        ' A zero fund in the chosen currency stops here, before any confirmation or authorization
        ' is asked.
        If SinFondo = True Then
            MsgBox("¡No hay fondo de caja " & DevMonedaSTR(Nmoneda) & " disponible para disminuir!", MsgBoxStyle.Exclamation, "Monto inválido")
            Exit Sub
        End If

        Dim nnn = MsgBox("¿Confirme que desea Disminuir el Fondo fijo de Caja en " & DevMonedaSTR(Nmoneda) & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aumentar fondo fijo de caja en " & DevMonedaSTR(Nmoneda))
        If nnn = MsgBoxResult.No Then
            Exit Sub
        End If
        Seguro(111, "Disminuir fondo de caja")
        If HrespA = False Then
            Exit Sub
        End If

        ' Mode 2 of the adjustment dialog, with the available fund passed as the current balance
        ' shown to the user.
        TdeudaAjuste.SetInfoData(2, 0, "Disminuir fondo fijo de caja", "Monto a Disminuir", "Saldo Actual", DevMonedaSTR(Nmoneda), 0, MontoDisp, False, True, 0)
        TdeudaAjuste.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Needs both an active session and a linked operator before the expense dialog opens. The
    ''' dialog receives the station, the operator, the main form's date label and the base currency.
    ''' </summary>
    Private Sub RetirarSaldoExtraordinario()
        If Val(lblidsesion.Text) = 0 Then
            MsgBox("¡No existe una Sesión activa!", MsgBoxStyle.Exclamation, "Sesión no Activa")
            Exit Sub
        End If

        Dim YVendedor As String = CmbOperador.Text
        If YVendedor = "" Then
            MsgBox("¡No hay ningún Usuario Vinculado!", MsgBoxStyle.Exclamation, "Sin usuario vinculado")
            Exit Sub
        End If

        EgresoGastoExt.SetDatosIniciales(False, CmbEstation.Text, CmbOperador.Text, Main.LblFecaja.Text, Mone.ToString)
        EgresoGastoExt.ShowDialog()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        Exit Sub
    End Sub
    Private Sub Tlexport_Click(sender As Object, e As EventArgs) Handles tlexport.Click
        ' Empty grids end the export before the save dialog opens; the Select repeats this check
        ' for every view.
        If Ydondestoy = 1 And DbTrasancciones.Rows.Count = 0 Then
            Exit Sub
        End If
        If Ydondestoy = 2 And Dbcash.Rows.Count = 0 Then
            Exit Sub
        End If

        Select Case Ydondestoy
            Case 1
                If DbTrasancciones.Rows.Count = 0 Then
                    Exit Sub
                End If
            Case 2
                If Dbcash.Rows.Count = 0 Then
                    Exit Sub
                End If
            Case 3
                If DbHistoric.Rows.Count = 0 Then
                    Exit Sub
                End If
            Case 5
                If DbHistoricCuadre.Rows.Count = 0 Then
                    Exit Sub
                End If
            Case Else
                If DbCuadre.Rows.Count = 0 Then
                    Exit Sub
                End If
        End Select

        Dim Sf As New SaveFileDialog
        Sf.Title = "Exportar Informe "
        ' Both filter choices are exported with the same arguments, a tab separator included,
        ' whichever extension is picked.
        Sf.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Dim isExcel As Boolean = False
        Try
            If Sf.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim okanter As Boolean = True

                Select Case Ydondestoy
                    Case 1
                        If DbTrasancciones.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        isExcel = ExportarReporteS(DbTrasancciones, "Transacciones de Estación " & CmbEstation.Text & " " & CmbOperador.Text, Sf.FileName, "", vbTab, False)
                    Case 2
                        If Dbcash.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        isExcel = ExportarReporteS(Dbcash, "Calculo de Billetes " & CmbEstation.Text & " " & CmbOperador.Text, Sf.FileName, "", vbTab, False)
                    Case 3
                        isExcel = ExportarReporteS(DbHistoric, "Histórico de Turnos " & CmbEstation.Text & " " & CmbOperador.Text, Sf.FileName, "", vbTab, False)

                    Case 5
                        isExcel = ExportarReporteS(DbHistoricCuadre, "Cuadre Histórico de Caja " & CmbEstation.Text & " " & CmbOperador.Text, Sf.FileName, "", vbTab, False)
                    Case Else
                        isExcel = ExportarReporteS(DbCuadre, "Cuadre de Caja " & CmbEstation.Text & " " & CmbOperador.Text, Sf.FileName, "", vbTab, False)
                End Select

                If isExcel = True Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, "No Encontrado")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Maps the view to a report index (1→0, 2→2, 3→3, 5→4, else→1) and skips empty grids; npan
    ''' picks the print type.
    ''' </summary>
    Private Sub MakePrint(ByVal npan As Byte)
        Dim iprint As Boolean
        iprint = True
        Select Case Ydondestoy
            Case 1
                If DbTrasancciones.Rows.Count = 0 Then
                    Exit Sub
                End If
                ImprimirAlla(0, iprint, npan)
            Case 2
                If Dbcash.Rows.Count = 0 Then
                    Exit Sub
                End If
                ImprimirAlla(2, iprint, npan)
            Case 3
                If DbHistoric.Rows.Count = 0 Then
                    Exit Sub
                End If
                ImprimirAlla(3, iprint, npan)
            Case 5
                If DbHistoricCuadre.Rows.Count = 0 Then
                    Exit Sub
                End If
                ImprimirAlla(4, iprint, npan)
            Case Else
                If DbCuadre.Rows.Count = 0 Then
                    Exit Sub
                End If
                ImprimirAlla(1, iprint, npan)
        End Select
    End Sub

    ''' <summary>
    ''' Types 1 and 2 go to the compact layout and type 3 to the fiscal printer; any other type uses
    ''' the full page layout below. The report index numbering matches the Select cases in
    ''' ImprimirFiscal.
    ''' </summary>
    Sub ImprimirAlla(ByVal i As Short, ByVal iNorma As Boolean, ByVal tipeprint As Byte)
        If tipeprint = 1 Then
            ImprimirAllaMini(i, iNorma, tipeprint)
            Exit Sub
        ElseIf tipeprint = 2 Then
            ImprimirAllaMini(i, iNorma, tipeprint)
            Exit Sub
        ElseIf tipeprint = 3 Then
            ImprimirFiscal(i)
            Exit Sub
        End If
        Dim cols() As Integer
        Dim cols2() As Integer
        Dim fmt() As Integer
        Dim fmt2() As Integer
        Dim maxcol As Boolean = False
        Dim allCells() As String
        Dim rallcells() As Integer
        Dim OP As New OpcionPrint
        ' Pipe-separated header lines with station, operator and session start and end.
        Dim textA As String = "Estación: " & CmbEstation.Text & "|Operador: " & CmbOperador.Text & "|Inicio: " & lblinicia.Text & "|Finalización: " & lbltermina.Text & "|"
        If i = 0 Then
            cols = {0, 1, 2, 3}
            cols2 = {400, 70, 120, 120}
            ' In every report fmt2 is cols2 shifted one place right with a leading 0, and fmt
            ' marks the amount columns with 1.
            fmt2 = {0, 400, 70, 120}
            fmt = {0, 0, 1, 1}
            ' The transactions footer carries the entry and exit totals in all three currencies.
            allCells = {"Entradas: " & lblentra1.Text & " " & Mone.ToString & " / " & lblentra2.Text & " " & Monex1.ToString & " / " & lblentra3.Text & " " & Monex2.ToString, "Salidas: " & lblsale1.Text & " " & Mone.ToString & " / " & lblsale2.Text & " " & Monex1.ToString & " / " & lblsale3.Text & " " & Monex2.ToString & " **** ", "", ""}
            rallcells = {300, 380, 0, 0}
            OP.MadeReportPrinted(iNorma, DbTrasancciones, DbTrasancciones.RowCount - 1, "Transacciones de " & CmbOperador.Text & " - " & CmbOperador.Text, textA,
                                 7, 8, maxcol, cols, cols2, fmt2, fmt, allCells, rallcells, 0, False)
        ElseIf i = 1 Then
            ' Reconciliation reports print columns 1, 2, 3, 5 and 6, leaving out the payment id
            ' and the status image.
            cols = {1, 2, 3, 5, 6}
            cols2 = {300, 50, 100, 100, 150}
            fmt2 = {0, 300, 50, 100, 100}
            fmt = {0, 0, 1, 1, 0}
            allCells = {"", "", "", "", ""}
            rallcells = {300, 50, 100, 100, 150}
            OP.MadeReportPrinted(iNorma, DbCuadre, DbCuadre.RowCount - 1, "Cuadre de caja " & CmbOperador.Text & " - " & CmbOperador.Text, textA,
                                 7, 8, maxcol, cols, cols2, fmt2, fmt, allCells, rallcells, 0, False)
        ElseIf i = 2 Then
            cols = {0, 1, 2}
            cols2 = {200, 100, 100}
            fmt2 = {0, 200, 100}
            fmt = {0, 1, 1}
            allCells = {"", lblcantbilletes.Text, LblTotaldenomina.Text}
            rallcells = {200, 100, 100}
            OP.MadeReportPrinted(iNorma, Dbcash, Dbcash.RowCount - 1, "Denominación " & CmbMedio.Text, textA,
                                  7, 8, maxcol, cols, cols2, fmt2, fmt, allCells, rallcells, 0, False)
        ElseIf i = 3 Then
            cols = {0, 1, 2}
            cols2 = {200, 200, 200}
            fmt2 = {0, 200, 200}
            fmt = {0, 0, 0}
            allCells = {"", "", ""}
            rallcells = {200, 100, 100}
            OP.MadeReportPrinted(iNorma, DbHistoric, DbHistoric.RowCount - 1, "Histórico de Turnos " & CmbOperador.Text & " - " & CmbOperador.Text, textA,
                                 7, 8, maxcol, cols, cols2, fmt2, fmt, allCells, rallcells, 0, False)
        ElseIf i = 4 Then
            cols = {1, 2, 3, 5, 6}
            cols2 = {300, 50, 100, 100, 150}
            fmt2 = {0, 300, 50, 100, 100}
            fmt = {0, 0, 1, 1, 0}
            allCells = {"", "", "", "", ""}
            rallcells = {300, 50, 100, 100, 150}
            OP.MadeReportPrinted(iNorma, DbHistoricCuadre, DbHistoricCuadre.RowCount - 1, "Historico Cuadre de caja " & CmbOperador.Text & " - " & CmbOperador.Text, textA,
                                7, 8, maxcol, cols, cols2, fmt2, fmt, allCells, rallcells, 0, False)
        End If
    End Sub

    Sub ImprimirAllaMini(ByVal i As Short, ByVal iNorma As Boolean, ByVal tipeprint As Byte)
        Dim cols() As Integer
        Dim cols2() As Integer
        Dim fmt() As Integer
        Dim fmt2() As Integer
        ' Title and subtitle sizes default to 8 and 7. Each report can lower them, and type 2
        ' narrows the column widths further.
        Dim nTitl As Integer = 8
        Dim nsubt As Integer = 7
        Dim textA As String = "Estación: " & CmbEstation.Text & "|Operador: " & CmbOperador.Text & "|Inicio: " & lblinicia.Text & "|Finalización: " & lbltermina.Text & "|"
        Dim OP As New OpcionPrint
        If i = 0 Then
            nTitl = 7
            nsubt = 6
            cols = {0, 1, 2, 3}
            cols2 = {230, 50, 100, 100}
            fmt = {0, 0, 1, 1}
            If tipeprint > 1 Then
                cols2 = {150, 40, 90, 90}
                nTitl = 6
                nsubt = 5
            End If

            ' fmt2 is built from the chosen cols2, so the narrower type 2 widths carry through.
            fmt2 = {0, cols2(0), cols2(1), cols2(2)}
            OP.MadeReportPrinted_Mini(DbTrasancciones, "Transacciones", textA, nTitl, nsubt, cols, cols2, fmt2, fmt, tipeprint)
        ElseIf i = 1 Then
            ' The compact reconciliation layout drops the expected-amount column 5 and prints
            ' counted amount and status only.
            cols = {1, 2, 3, 6}
            cols2 = {250, 40, 100, 100}
            fmt = {0, 0, 1, 1}
            If tipeprint > 1 Then
                cols2 = {150, 40, 80, 80}
                nTitl = 7
                nsubt = 6
            End If
            fmt2 = {0, cols2(0), cols2(1), cols2(2)}
            OP.MadeReportPrinted_Mini(DbCuadre, "Cuadre de caja", textA, nTitl, nsubt, cols, cols2, fmt2, fmt, tipeprint)
        ElseIf i = 2 Then
            cols = {0, 1, 2}
            cols2 = {80, 100, 100}
            fmt = {0, 0, 1}
            If tipeprint > 1 Then
                cols2 = {50, 70, 70}
                nTitl = 7
                nsubt = 6
            End If

            fmt2 = {0, cols2(0), cols2(1)}
            OP.MadeReportPrinted_Mini(Dbcash, "Denominación Efectivo", textA, nTitl, nsubt, cols, cols2, fmt2, fmt, tipeprint)
        ElseIf i = 3 Then
            cols = {0, 1, 2}
            cols2 = {100, 100, 80}
            fmt = {0, 0, 1}
            If tipeprint > 1 Then
                cols2 = {70, 70, 50}
                nTitl = 7
                nsubt = 6
            End If

            fmt2 = {0, cols2(0), cols2(1)}
            OP.MadeReportPrinted_Mini(DbHistoric, "Histórico de Turnos", textA, nTitl, nsubt, cols, cols2, fmt2, fmt, tipeprint)
        ElseIf i = 4 Then
            cols = {1, 2, 3, 6}
            cols2 = {250, 40, 100, 100}
            fmt = {0, 0, 1, 1}
            If tipeprint > 1 Then
                cols2 = {150, 40, 80, 80}
                nTitl = 7
                nsubt = 6
            End If
            fmt2 = {0, cols2(0), cols2(1), cols2(2)}
            OP.MadeReportPrinted_Mini(DbHistoricCuadre, "Hist. Cuadre de caja ", textA, nTitl, nsubt, cols, cols2, fmt2, fmt, tipeprint)
        End If
    End Sub

    ''' <summary>
    ''' tipeprint here is the report index from ImprimirAlla, not a print type. cols and fmt are
    ''' replaced in each case, with one fmt figure per printed column, and ImpFact names the target
    ''' printer.
    ''' </summary>
    Sub ImprimirFiscal(ByVal tipeprint As Byte)
        Dim cols() As Integer = {0, 1, 3, 5}
        Dim fmt() As Integer = {0, 1, 3, 5}
        Dim title As String = ""
        Dim textA As String = "Estación: " & CmbEstation.Text & "|Operador: " & CmbOperador.Text & "|Inicio: " & lblinicia.Text & "|Finalización: " & lbltermina.Text & "|"
        Dim M_Fisc As New Fiscales
        Select Case tipeprint
            Case 1
                title = "CUADRE DE CAJA"
                cols = {1, 2, 3, 5, 6}
                fmt = {40, 10, 20, 20, 10}
                M_Fisc.Set_PrintCosas(ImpFact.ToString, textA, title, cols, fmt, DbCuadre)
            Case 2
                title = "DENOMINACIÓN DE BILLETES"
                cols = {0, 1, 2}
                fmt = {60, 20, 20}
                M_Fisc.Set_PrintCosas(ImpFact.ToString, textA, title, cols, fmt, Dbcash)
            Case 3
                title = "HISTORICO DE TURNOS"
                cols = {0, 1, 2}
                fmt = {60, 20, 20}
                M_Fisc.Set_PrintCosas(ImpFact.ToString, textA, title, cols, fmt, DbHistoric)
            Case 4
                title = "CUADRE DE CAJA HISTORICO"
                cols = {1, 2, 3, 5, 6}
                fmt = {40, 10, 20, 20, 10}
                M_Fisc.Set_PrintCosas(ImpFact.ToString, textA, title, cols, fmt, DbHistoricCuadre)
            Case Else
                title = "TRANSACCIONES"
                cols = {0, 1, 2, 3}
                fmt = {40, 10, 20, 20}
                M_Fisc.Set_PrintCosas(ImpFact.ToString, textA, title, cols, fmt, DbTrasancciones)
        End Select
    End Sub

    Private Sub ImpresionNormalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImpresionNormalToolStripMenuItem.Click
        ' Normal print.
        MakePrint(0)
    End Sub

    Private Sub ImpresiónMinimaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImpresiónMinimaToolStripMenuItem.Click
        ' Compact print, type 1.
        MakePrint(1)
    End Sub

    Private Sub EquipoFiscalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EquipoFiscalToolStripMenuItem.Click
        ' Fiscal printer, type 3.
        MakePrint(3)
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Compact print, type 2, with narrower columns and smaller fonts.
        MakePrint(2)
    End Sub

End Class
