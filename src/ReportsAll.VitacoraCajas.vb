' Turns the day's cash-register text files into report data. One method rebuilds the shared
' Lreports.dbh grid with one row per matching line, and its columns are payment methods in up to
' three currencies. The other three read day files and return pipe-separated text, one
' CRLF-terminated line per record, for callers to split. All four use legacy file number 1, so two
' of them must not run at the same time, and each closes it on both the normal and the Catch path.
' A missing file yields False or an empty string instead of an exception.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports Clinicas.ModMain
Imports System.IO.Ports
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window

Partial Public Class ReportsAll
    ''' <summary>
    ''' Reads rpfullallxf10_&lt;nfile&gt;.Res, lays out the grid with 26 columns and adds a row for
    ''' each line kept by the user filter. An empty nuserm keeps every line. Otherwise ilop 0
    ''' compares it with field 3 and any other ilop value compares it with field 2.
    ''' </summary>
    Friend Function Inf_RepVitacoPorCajasUserMoneyI(ByVal nfile As String, ByVal nuserm As String, ByVal ilop As Int16) As Boolean
        ' The path is plain concatenation, so EmpFolder has to end with a separator for
        ' "Servicios\" to land inside it.
        Dim ncarpeta As String = ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\rpfullallxf10_" & nfile & ".Res"
        If Not My.Computer.FileSystem.FileExists(ncarpeta) Then Return False
        Dim sb As New StringBuilder
        Lreports.lblmor.Text = ""
        Try
            With Lreports.dbh
                ' Columns are cleared as well as rows, so each call fully replaces whatever layout
                ' an earlier report left in the shared grid.
                .Columns.Clear()
                .Rows.Clear()
                .Columns.Add(0, "Fecha")
                .Columns.Add(1, "Concepto")

                .Columns.Add(2, "Fondo Caja " & Mone.ToString)
                .Columns.Add(3, "Fondo Caja " & Monex1.ToString)
                .Columns.Add(4, "Fondo Caja " & Monex2.ToString)

                .Columns.Add(5, "Efectivo " & Mone.ToString)
                .Columns.Add(6, "Efectivo " & Monex1.ToString)
                .Columns.Add(7, "Efectivo " & Monex2.ToString)

                .Columns.Add(8, "T. Débito " & Mone.ToString)
                .Columns.Add(9, "T. Débito " & Monex1.ToString)
                .Columns.Add(10, "T. Débito " & Monex2.ToString)

                .Columns.Add(11, "T. Crédito " & Mone.ToString)
                .Columns.Add(12, "T. Crédito " & Monex1.ToString)
                .Columns.Add(13, "T. Crédito " & Monex2.ToString)

                .Columns.Add(14, "Transferencias " & Mone.ToString)
                .Columns.Add(15, "Transferencias " & Monex1.ToString)
                .Columns.Add(16, "Transferencias " & Monex2.ToString)

                .Columns.Add(17, "Por Cobrar " & Mone.ToString)
                .Columns.Add(18, "Notas de Crédito " & Mone.ToString)

                .Columns.Add(19, "Cheques " & Mone.ToString)
                .Columns.Add(20, "Retenciones " & Mone.ToString)

                .Columns.Add(21, "No definido " & Mone.ToString)

                .Columns.Add(22, "Simbolo ")

                .Columns.Add(23, "Pago Movil " & Mone.ToString)
                .Columns.Add(24, "Pago Movil " & Monex1.ToString)
                .Columns.Add(25, "Pago Movil " & Monex2.ToString)

                ' Every amount column is right-aligned. Columns 0, 1 and 22 keep the default
                ' alignment because they receive date, concept and the raw field 0 text.
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With

            FileOpen(1, ncarpeta, OpenMode.Input)

            While Not EOF(1)
                Dim recarry(29) As String
                sb.Length = 0
                sb.Append(LineInput(1))
                ' Mid drops the first character of the line before splitting on "|". Split returns
                ' a new array, so the size given to recarry above has no effect.
                recarry = Split(Mid(sb.ToString(), 2), "|")

                Dim nActiveName As Boolean = False
                ' A first field of "**" means the line carries one extra leading field, and the
                ' next 30 fields are shifted down so both layouts share the same indexes. For
                ' example, "#**|A|B|..." gives pname(0)="A" and pname(1)="B". Such a line needs at
                ' least 31 fields after the marker; otherwise the index error ends the whole
                ' report with False.
                If recarry(0) = "**" Then
                    nActiveName = True
                End If

                Dim pname(29) As String
                If nActiveName = True Then
                    pname(0) = recarry(1)
                    pname(1) = recarry(2)
                    pname(2) = recarry(3)
                    pname(3) = recarry(4)
                    pname(4) = recarry(5)
                    pname(5) = recarry(6)
                    pname(6) = recarry(7)
                    pname(7) = recarry(8)
                    pname(8) = recarry(9)
                    pname(9) = recarry(10)
                    pname(10) = recarry(11)
                    pname(11) = recarry(12)
                    pname(12) = recarry(13)
                    pname(13) = recarry(14)
                    pname(14) = recarry(15)
                    pname(15) = recarry(16)
                    pname(16) = recarry(17)
                    pname(17) = recarry(18)
                    pname(18) = recarry(19)
                    pname(19) = recarry(20)
                    pname(20) = recarry(21)
                    pname(21) = recarry(22)
                    pname(22) = recarry(23)
                    pname(23) = recarry(24)
                    pname(24) = recarry(25)
                    pname(25) = recarry(26)
                    pname(26) = recarry(27)
                    pname(27) = recarry(28)
                    pname(28) = recarry(29)
                    pname(29) = recarry(30)
                Else
                    ' Without the marker the split array is used as is, so pname refers to the
                    ' same array rather than a copy.
                    pname = recarry
                End If
                Dim Conc As Boolean = True

                ' For example, with nuserm="ANA" and ilop=0, only lines whose field 3 is exactly
                ' "ANA" reach the grid. The comparison is case-sensitive.
                If nuserm <> "" Then
                    If ilop = 0 Then
                        If nuserm <> pname(3) Then Conc = False
                    Else
                        If nuserm <> pname(2) Then Conc = False
                    End If
                End If

                Dim pcobrar As Double = 0
                Dim ncredito As Double = 0
                Dim tsimbolo As Double = 0

                ' Fields 25 to 27 fall back to 0 when not numeric. Fields 5 to 24 below go
                ' straight through CDbl, so one non-numeric value there aborts the report and
                ' returns False.
                If IsNumeric(pname(25)) Then pcobrar = CDbl(pname(25))
                If IsNumeric(pname(26)) Then ncredito = CDbl(pname(26))
                If IsNumeric(pname(27)) Then tsimbolo = CDbl(pname(27))
                ' The column mapping is: field 1 is the date, field 4 the concept, fields 5 to 24
                ' fill columns 2 to 21, field 0 fills column 22, and fields 25 to 27 fill columns
                ' 23 to 25. Every amount is formatted with decTot decimals.
                If Conc Then Lreports.dbh.Rows.Add(pname(1), pname(4), My_Formati(CDbl(pname(5)), decTot, 1), My_Formati(CDbl(pname(6)), decTot, 1), My_Formati(CDbl(pname(7)), decTot, 1), My_Formati(CDbl(pname(8)), decTot, 1), My_Formati(CDbl(pname(9)), decTot, 1), My_Formati(CDbl(pname(10)), decTot, 1), My_Formati(CDbl(pname(11)), decTot, 1), My_Formati(CDbl(pname(12)), decTot, 1), My_Formati(CDbl(pname(13)), decTot, 1), My_Formati(CDbl(pname(14)), decTot, 1), My_Formati(CDbl(pname(15)), decTot, 1), My_Formati(CDbl(pname(16)), decTot, 1), My_Formati(CDbl(pname(17)), decTot, 1), My_Formati(CDbl(pname(18)), decTot, 1), My_Formati(CDbl(pname(19)), decTot, 1), My_Formati(CDbl(pname(20)), decTot, 1), My_Formati(CDbl(pname(21)), decTot, 1), My_Formati(CDbl(pname(22)), decTot, 1), My_Formati(CDbl(pname(23)), decTot, 1), My_Formati(CDbl(pname(24)), decTot, 1), pname(0), My_Formati(CDbl(pcobrar), decTot, 1), My_Formati(CDbl(ncredito), decTot, 1), My_Formati(CDbl(tsimbolo), decTot, 1))

            End While

            FileClose(1)

            ' SumaRepMoneyVitacora runs only after every matching row is in the grid and the file
            ' is closed.
            SumaRepMoneyVitacora()

            ' The result reflects the grid as SumaRepMoneyVitacora leaves it.
            If Lreports.dbh.RowCount > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns movements for one user or station from Altrxs_&lt;date&gt;.hab, where every "/" in
    ''' nfecha becomes "-" (so "a/b/c" gives "Altrxs_a-b-c.hab"). Only lines starting with "Ü" that
    ''' have more than eight fields after the marker are read.
    ''' </summary>
    Public Function GetUserTransSess(ByVal nCombinaUserStation As String, ByVal nfecha As String) As String
        Dim ncarpeta As String = ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\Altrxs_" & Replace(nfecha, "/", "-") & ".hab"
        If Not My.Computer.FileSystem.FileExists(ncarpeta) Then Return ""
        Try
            FileOpen(1, ncarpeta, OpenMode.Input)
            Dim nrec As String = ""
            While Not EOF(1)
                Dim linentrada As String
                linentrada = LineInput(1)
                If Left(linentrada, 1) = "Ü" Then
                    Dim recarry() As String
                    recarry = Split(Mid(linentrada, 2), "|")
                    If UBound(recarry) > 7 Then
                        Dim ninclu As Boolean = False
                        ' A line matches when field 3 alone equals the key, or when fields 2 and 3
                        ' joined do. For example, field 2 "C1" and field 3 "ANA" match either
                        ' "ANA" or "C1ANA".
                        If recarry(3) = nCombinaUserStation Then
                            ninclu = True
                        Else
                            Dim cVariant As String = recarry(2) & recarry(3)
                            If nCombinaUserStation = cVariant Then ninclu = True
                        End If
                        If ninclu = True Then
                            Dim mutime As String
                            Dim mdtime As String
                            ' Field 0 "-" puts the formatted field 6 amount in the fourth output
                            ' slot and 0 in the third; any other value does the reverse. The zero
                            ' is written as the plain text "0", not formatted with decTot.
                            If recarry(0) = "-" Then
                                mdtime = My_Formati(CDbl(recarry(6)), decTot, 1)
                                mutime = 0
                            Else
                                mdtime = 0
                                mutime = My_Formati(CDbl(recarry(6)), decTot, 1)
                            End If
                            ' Each output line is field 4|field 5|first amount|second amount.
                            nrec = nrec & recarry(4) & "|" & recarry(5) & "|" & mutime & "|" & mdtime & vbCrLf
                        End If
                    End If
                End If
            End While
            FileClose(1)
            Return nrec

        Catch ex As Exception
            FileClose(1)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads &lt;nfile without "/" and "-"&gt;&lt;nuserm&gt;pvitus.pvt from Cuentas\VitUs\. For
    ''' example, nfile "01/02-03" with nuserm "ANA" gives "010203ANApvitus.pvt". The folder is
    ''' created first, so a call with no file leaves an empty folder and returns "".
    ''' </summary>
    Function GetUserOtherPay(ByVal nuserm As String, ByVal nfile As String, ByVal nexacta As String, ByVal ilop As Int16) As String
        Dim nlocalfile As String = ModMain.RutaMain.ToString & ModMain.EmpFolder & "Cuentas\VitUs\"
        If Not My.Computer.FileSystem.DirectoryExists(nlocalfile) Then
            My.Computer.FileSystem.CreateDirectory(nlocalfile)
        End If

        Dim ncarpeta As String = nlocalfile & Replace(Replace(nfile, "/", ""), "-", "") & nuserm & "pvitus.pvt"

        If Not My.Computer.FileSystem.FileExists(ncarpeta) Then Return ""
        Dim sb As New StringBuilder
        Try
            FileOpen(1, ncarpeta, OpenMode.Input)
            Dim nrec As String = ""
            While Not EOF(1)
                Dim nName(15) As String
                Dim cUserca As String
                Dim cUserc As String
                Dim cUserSta As String
                Dim cCliente As String
                Dim ntipo As String
                Dim nmonto As Double
                Dim nnota As Double
                Dim ncambio As Double
                Dim voucher_num As String
                Dim nprecodigo As String
                Dim cExtra1 As String
                Dim cExtra2 As String

                sb.Length = 0
                sb.Append(LineInput(1))
                ' Records are split on the four-character separator "|i¢|" after the first
                ' character is dropped. Fields 0 to 14 are read on every line, and fields 8, 11
                ' and 12 are converted with CDbl even when ilop is 3. A line with fewer fields or
                ' a non-numeric value there makes the whole result "".
                nName = Split(Mid(sb.ToString(), 2), "|i¢|")
                Dim Conc As Boolean = True
                ' A non-empty nexacta keeps only lines whose field 0 equals it exactly, applied
                ' together with the ilop filter below.
                If nexacta <> "" Then
                    If nexacta <> nName(0) Then Conc = False
                End If

                cUserca = nName(0)
                cUserc = nName(1)
                cUserSta = nName(4)
                cCliente = nName(9)
                ntipo = nName(7)
                nprecodigo = nName(5)
                voucher_num = nName(10)
                nmonto = CDbl(nName(8))
                nnota = CDbl(nName(11))
                ncambio = CDbl(nName(12))
                cExtra1 = nName(13)
                cExtra2 = nName(14)

                ' ilop selects the record code in field 2 through Val, so "12x" counts as 12.
                ' Value 0 means 12 excluding Pago Movil, 1 means 13, 2 means 14, and 3 means 12
                ' only with Pago Movil. The Pago Movil test uppercases field 4. Any other ilop
                ' value applies no code filter.
                If ilop = 0 Then
                    If Val(nName(2)) <> 12 Then Conc = False
                    If UCase(nName(4)) = "PAGO MOVIL" Then Conc = False
                ElseIf ilop = 1 Then
                    If Val(nName(2)) <> 13 Then Conc = False

                ElseIf ilop = 2 Then
                    If Val(nName(2)) <> 14 Then Conc = False

                ElseIf ilop = 3 Then
                    If Val(nName(2)) <> 12 Then Conc = False
                    If UCase(nName(4)) <> "PAGO MOVIL" Then Conc = False

                    ' Pago Movil lines use a different layout: station comes from field 0, client
                    ' from 4, type from 8, code from 6, voucher from 9 and amount from 5. cUserca
                    ' and cUserc still come from fields 0 and 1.
                    cUserSta = nName(0)
                    cCliente = nName(4)
                    ntipo = nName(8)
                    nprecodigo = nName(6)
                    voucher_num = nName(9)
                    nmonto = CDbl(nName(5))
                    nnota = CDbl(nName(11))
                    ncambio = CDbl(nName(12))
                    cExtra1 = nName(13)
                    cExtra2 = nName(14)
                End If

                If Conc Then
                    Dim cSigno As String
                    Dim mtime As String
                    mtime = "Ingreso"
                    cSigno = ""
                    ' Field 3 "-" labels the line Egreso and prefixes "-" to the formatted amount
                    ' only. Any other value gives Ingreso with no sign.
                    If nName(3) = "-" Then
                        cSigno = "-"
                        mtime = "Egreso"
                    End If
                    ' Each output line has 13 pipe-separated values: field 0, field 1,
                    ' Ingreso/Egreso, station, client, type, code, voucher, signed amount, the two
                    ' formatted extra amounts, and the two extra text fields.
                    nrec = nrec & cUserca & "|" & cUserc & "|" & mtime & "|" & cUserSta & "|" & cCliente & "|" & ntipo & "|" & nprecodigo & "|" & voucher_num & "|" & cSigno & My_Formati(nmonto, decTot, 1) & "|" & My_Formati(nnota, decTot, 1) & "|" & My_Formati(ncambio, decTot, 1) & "|" & cExtra1 & "|" & cExtra2 & vbCrLf
                End If
            End While

            FileClose(1)
            Return nrec

        Catch ex As Exception
            FileClose(1)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Reads NOpe_&lt;user&gt;&lt;date&gt;.hab, with "/" in the date turned into "-". The name
    ''' "Caja Unica" maps to an empty user, so its file is NOpe_&lt;date&gt;.hab.
    ''' </summary>
    Public Function GetUserCuadreCaja(ByVal nuserlo As String, ByVal nfecha As String) As String
        If nuserlo = "Caja Unica" Then nuserlo = ""
        Dim ncarpeta As String = ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\NOpe_" & nuserlo & Replace(nfecha, "/", "-") & ".hab"
        If Not My.Computer.FileSystem.FileExists(ncarpeta) Then Return ""
        Try
            FileOpen(1, ncarpeta, OpenMode.Input)
            Dim nrec As String = ""
            While Not EOF(1)
                Dim linentrada As String
                linentrada = LineInput(1)
                ' Lines starting with "Ã" are skipped.
                If Left(linentrada, 1) = "Ã" Then

                ElseIf Left(linentrada, 1) = "Ü" Then
                    Dim recarry() As String
                    ' These lines split on "ø" rather than "|". At least 16 fields are required,
                    ' and anything past field 15 is dropped. Output is "x21|" followed by fields 0
                    ' to 15 joined with "|", so a "|" inside a field would shift the caller's
                    ' split.
                    recarry = Split(Mid(linentrada, 2), "ø")
                    If UBound(recarry) > 14 Then
                        nrec = nrec & "x21|" & recarry(0) & "|" & recarry(1) & "|" & recarry(2) & "|" & recarry(3) & "|" & recarry(4) & "|" & recarry(5) & "|" & recarry(6) & "|" & recarry(7) & "|" & recarry(8) & "|" & recarry(9) & "|" & recarry(10) & "|" & recarry(11) & "|" & recarry(12) & "|" & recarry(13) & "|" & recarry(14) & "|" & recarry(15) & vbCrLf
                    End If
                Else
                    Dim recarry() As String
                    ' Any other line, including one with an unexpected first character, loses that
                    ' character and needs at least three "ø" fields. An empty line gives a single
                    ' field and is skipped.
                    recarry = Split(Mid(linentrada, 2), "ø")
                    If UBound(recarry) > 1 Then
                        ' Output is "x22|" followed by the first three fields joined by "*~".
                        ' Every "|" inside them becomes "Çç", so the record stays one field after
                        ' a pipe split.
                        nrec = nrec & "x22|" & Replace(recarry(0), "|", "Çç") & "*~" & Replace(recarry(1), "|", "Çç") & "*~" & Replace(recarry(2), "|", "Çç") & vbCrLf
                    End If

                End If

            End While
            FileClose(1)
            Return nrec

        Catch ex As Exception
            FileClose(1)
            Return ""
        End Try
    End Function


End Class
