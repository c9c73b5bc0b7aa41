' Loads and displays the cash-register session for a chosen station and operator. Grid layouts are
' built first, then the station and operator lists are read from MySQL.
' TraerDatosdeOperadoresyEquipos reads the matching sesions row into labels and text boxes. From
' those values it derives file names and loads plain-text files into three grids: the balance rows
' (wNOpe_*.hab), the day's transactions (Altrxs_*.hab) and the monthly operator history
' (wHisUser_*.htu). Every file routine here uses VB file number 1 and closes it on both success
' and error, so these routines must not run nested.
Imports MySql.Data.MySqlClient
Partial Public Class CajaInfp
    Inherits System.Windows.Forms.Form

    Private Sub CajaInfp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each group of three labels shows the three currency names Mone, Monex1 and Monex2, and
        ' the menu items below are captioned with them.
        Label62.Text = Mone.ToString
        Label48.Text = Monex1.ToString
        Label37.Text = Monex2.ToString
        Label17.Text = Mone.ToString
        Label11.Text = Monex1.ToString
        Label10.Text = Monex2.ToString
        Label6.Text = Mone.ToString
        Label5.Text = Monex1.ToString
        Label4.Text = Monex2.ToString

        Label42.Text = Mone.ToString
        Label34.Text = Monex1.ToString
        Label44.Text = Monex2.ToString

        Mnu1.Text = "En Moneda " & Mone.ToString
        Mnu2.Text = "En Moneda " & Monex1.ToString
        Mnu3.Text = "En Moneda " & Monex2.ToString
        Mnu1i.Text = "En Moneda " & Mone.ToString
        Mnu2i.Text = "En Moneda " & Monex1.ToString
        Mnu3i.Text = "En Moneda " & Monex2.ToString

        ' When a secondary currency's text is empty, its menu entries in both menus are hidden,
        ' leaving only the currencies that exist.
        If Monex1.ToString = "" Then Mnu2.Visible = False
        If Monex2.ToString = "" Then Mnu3.Visible = False

        If Monex1.ToString = "" Then Mnu2i.Visible = False
        If Monex2.ToString = "" Then Mnu3i.Visible = False

        lblSessonActive.Text = ""

        ' Column setup must come before any loading, because the load routines add rows by column
        ' position.
        MiLocalConfig()
        ' When there is exactly one station or one operator, the list routines preselect it. That
        ' gives TraerDatosdeOperadoresyEquipos non-empty arguments on load; otherwise it returns
        ' at once.
        ListarEstaciones()
        ListarOperadores()
        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)
        ' This runs after TraerDatosdeOperadoresyEquipos, which may already have called
        ' BloquearTodo(True), so False is the last value applied during Load.
        BloquearTodo(False)
        Me.Location = New System.Drawing.Point(3, 5)
        SumaCuadre()
        If Pfiscal = True Then
            EquipoFiscalToolStripMenuItem.Enabled = True
        End If

        Nomostrar(LimitarUsuarios(1000))
    End Sub

    Sub ListarEstaciones()
        ' The connection string is built from shared globals, in the same way in every routine of
        ' this form that reads the database.
        Dim CadenaConSerNewA As New MySqlConnectionStringBuilder

        CadenaConSerNewA.Server = Ser_localHost
        CadenaConSerNewA.Database = DBGlobal
        CadenaConSerNewA.UserID = UserD3xDRoot
        CadenaConSerNewA.Password = PassD3xDRoot
        CadenaConSerNewA.ConnectionTimeout = TimeOutMainSql

        CmbEstation.Items.Clear()
        Try
            Using cnx As New MySqlConnection(CadenaConSerNewA.ToString)
                cnx.Open()
                Const Sql As String = "select nequipo from stations order by nequipo asc"
                Dim MyCmd As New MySqlCommand(Sql, cnx)
                ' Stations are added in ascending nequipo order. A database error shows the
                ' message in a box and leaves whatever items were already added.
                Using sdr As MySqlDataReader = MyCmd.ExecuteReader()
                    While sdr.Read()
                        CmbEstation.Items.Add(sdr.GetString("nequipo"))
                    End While
                    cnx.Close()
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Estaciones")
        End Try

        ' This check sits outside the Try, so it also runs after a failed read. In that case the
        ' list holds zero or a partial set of items.
        If CmbEstation.Items.Count = 1 Then
            CmbEstation.Text = CmbEstation.Items.Item(0)
        End If
    End Sub

    Sub ListarOperadores()
        Dim CadenaConSerNewA As New MySqlConnectionStringBuilder

        CadenaConSerNewA.Server = Ser_localHost
        CadenaConSerNewA.Database = DBGlobal
        CadenaConSerNewA.UserID = UserD3xDRoot
        CadenaConSerNewA.Password = PassD3xDRoot
        CadenaConSerNewA.ConnectionTimeout = TimeOutMainSql

        CmbOperador.Items.Clear()

        Try
            Using cnx As New MySqlConnection(CadenaConSerNewA.ToString)
                cnx.Open()
                Const Sql As String = "select user from usuarios order by user asc"
                Dim MyCmd As New MySqlCommand(Sql, cnx)
                Using sdr As MySqlDataReader = MyCmd.ExecuteReader()
                    While sdr.Read()
                        CmbOperador.Items.Add(sdr.GetString("user"))
                    End While
                    cnx.Close()
                End Using
            End Using
            ' Unlike the station list, the single-operator preselect runs only when the read
            ' succeeded.
            If CmbOperador.Items.Count = 1 Then
                CmbOperador.Text = CmbOperador.Items.Item(0)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Operadores")
        End Try

    End Sub

    Private Sub MiLocalConfig()

        Dbcash.Columns.Clear()

        ' Columns are keyed "0", "1", "2" and so on, so each key matches its index. Code elsewhere
        ' addresses cells by these numbers.
        Dbcash.Columns.Add("0", "Cantidad de Billetes")
        Dbcash.Columns.Add("1", "Valor de Billetes")
        Dbcash.Columns.Add("2", "Total Valor")

        Dbcash.Columns.Item(0).Width = 200

        Dbcash.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcash.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcash.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        'DbTransacciones config
        DbTrasancciones.Columns.Clear()

        DbTrasancciones.Columns.Add("0", "Descripción")
        DbTrasancciones.Columns.Add("1", "Moneda")
        DbTrasancciones.Columns.Add("2", "Entradas")
        DbTrasancciones.Columns.Add("3", "Salidas")

        DbTrasancciones.Columns.Item(0).Width = 360

        DbTrasancciones.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasancciones.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' DbCuadre has seven columns, and index 4 is an image status column. GuardarInfONew skips
        ' index 4, and AbrirInfONew puts an image back into it, so the order of these columns must
        ' stay as it is.
        Dim ImgErr2 As New DataGridViewImageColumn

        DbCuadre.Columns.Clear()
        DbCuadre.Columns.Add("0", "Id")
        DbCuadre.Columns.Add("1", "Medio de Pago")
        DbCuadre.Columns.Add("2", "Moneda")
        DbCuadre.Columns.Add("3", "Monto Valor")

        ImgErr2.Name = "4"
        ImgErr2.HeaderText = "St."

        DbCuadre.Columns.Add(ImgErr2)
        DbCuadre.Columns.Add("5", "Monto Verificado")
        DbCuadre.Columns.Add("6", "Resultado")

        DbCuadre.Columns(4).Width = 40
        DbCuadre.Columns(1).Width = 250

        DbCuadre.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbCuadre.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DbCuadre.Rows.Clear()
        DbHistoric.Columns.Clear()

        DbHistoric.Columns.Add("0", "Inicio")
        DbHistoric.Columns.Add("1", "Fin")
        DbHistoric.Columns.Add("2", "Estacion")
        DbHistoric.Columns.Add("3", "Operador")

        DbHistoric.Columns.Item(0).Width = 150
        DbHistoric.Columns.Item(1).Width = 150


        ' DbHistoricCuadre uses the same seven-column layout as DbCuadre, with its own image
        ' column instance.
        Dim ImgErr4 As New DataGridViewImageColumn
        ImgErr4.Name = "4"
        ImgErr4.HeaderText = "St."

        DbHistoricCuadre.Columns.Clear()
        DbHistoricCuadre.Columns.Add("0", "Id")
        DbHistoricCuadre.Columns.Add("1", "Medio de Pago")
        DbHistoricCuadre.Columns.Add("2", "Moneda")
        DbHistoricCuadre.Columns.Add("3", "Monto Valor")
        DbHistoricCuadre.Columns.Add(ImgErr4)
        DbHistoricCuadre.Columns.Add("5", "Monto Verificado")
        DbHistoricCuadre.Columns.Add("6", "Resultado")

        DbHistoricCuadre.Columns.Item(1).Width = 250

        DbHistoricCuadre.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbHistoricCuadre.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DbHistoricCuadre.Rows.Clear()


    End Sub

    Sub LimpiarCTrls()
        lblSessonActive.Text = ""
        ' lblstatusoperador is reset to "99". If no session row is found afterwards, Val turns it
        ' into 99 for StatusOperadoresLocal.
        lblidsesion.Text = 0
        lblinicia.Text = ""
        lbltermina.Text = ""
        lblstatusoperador.Text = "99"
        tlupdate.Enabled = False
    End Sub

    ''' <summary>
    ''' The three fund boxes hold one amount per currency, in the same order as Mone, Monex1 and
    ''' Monex2.
    ''' </summary>
    Sub LimpiarFondosFijos()
        txtfondocaja1.Text = 0
        txtfondocaja2.Text = 0
        txtfondocaja3.Text = 0
    End Sub

    Private Function TraerDatosdeOperadoresyEquipos(ByVal Nestation As String, ByVal ElOperador As String) As Boolean
        ' With no station or no operator nothing is cleared or loaded, and the function returns
        ' False.
        If Nestation = "" Or ElOperador = "" Then
            Return False
        End If

        Dim ResultadofUNCION As Boolean = False

        Dim CadenaConSerNewA As New MySqlConnectionStringBuilder
        CadenaConSerNewA.Server = Ser_localHost
        CadenaConSerNewA.Database = DBGlobal
        CadenaConSerNewA.UserID = UserD3xDRoot
        CadenaConSerNewA.Password = PassD3xDRoot
        CadenaConSerNewA.ConnectionTimeout = TimeOutMainSql


        ' The controls are cleared before the query, so an operator with no sesions row is shown
        ' as blank fields with status 99.
        LimpiarCTrls()
        LimpiarFondosFijos()

        Try

            Using cnx1 As New MySqlConnection(CadenaConSerNewA.ToString)
                cnx1.Open()
                Dim Consulta As String = "select * from sesions where sestacion=@sestacion and" & _
                " susuario=@susuario"

                Dim MyCMd1 As New MySqlCommand(Consulta, cnx1)
                MyCMd1.Parameters.AddWithValue("@sestacion", Nestation)
                MyCMd1.Parameters.AddWithValue("@susuario", ElOperador)

                Using sdr1 As MySqlDataReader = MyCMd1.ExecuteReader()
                    ' If more than one row matches, each row overwrites the controls, so the last
                    ' row read wins. The result becomes True only when at least one row was read.
                    While sdr1.Read()
                        lblidsesion.Text = sdr1.GetInt32("sids")
                        lblstatusoperador.Text = sdr1.GetInt32("sstatus")
                        txtfondocaja1.Text = My_Formati(sdr1.GetDouble("sfondo1"), decTot, 1)
                        txtfondocaja2.Text = My_Formati(sdr1.GetDouble("sfondo2"), decTot, 1)
                        txtfondocaja3.Text = My_Formati(sdr1.GetDouble("sfondo3"), decTot, 1)

                        Dim fechainI As DateTime = sdr1.GetDateTime("sinicio")
                        Dim fechaFinI As DateTime = sdr1.GetDateTime("sfin")

                        ' The start date is written as dd/MM/yyyy HH:mm:ss. AbrirInfONew later
                        ' strips it to the 14 digits ddMMyyyyHHmmss to build the balance file
                        ' name.
                        Dim Nfechainicia As String = fechainI.ToString("dd/MM/yyyy HH:mm:ss")
                        Dim NfechaTermina As String = fechaFinI.ToString("dd/MM/yyyy HH:mm:ss")

                        lblinicia.Text = Nfechainicia
                        lbltermina.Text = NfechaTermina

                        ' A date whose first ten characters are 01/01/1999 is shown as blank
                        ' instead of as a date.
                        If Microsoft.VisualBasic.Left(lblinicia.Text, 10) = "01/01/1999" Then lblinicia.Text = ""
                        If Microsoft.VisualBasic.Left(lbltermina.Text, 10) = "01/01/1999" Then lbltermina.Text = ""

                        tlupdate.Enabled = True
                        ResultadofUNCION = True
                    End While
                    cnx1.Close()
                End Using
            End Using


            ' The session key is the plain concatenation of station and operator, for example EST1
            ' and OP2 give EST1OP2. The transaction and history files are matched on this key.
            Dim NombreSesion As String = Nestation & ElOperador

            ' These loads run even when no row was found. With an empty lblinicia, the balance
            ' file name becomes just wNOpe_ plus the key plus .hab.
            AbrirInfONew(lblinicia.Text, NombreSesion)
            SumaCuadre()
            AbrirTransNew(Nestation & ElOperador)
            StatusOperadoresLocal(Val(lblstatusoperador.Text))
            AbrirHistoricOperador(Main.LblFecaja.Text, NombreSesion)

            If CmbEstation.Text <> "" Then
                BloquearTodo(True)
            End If


            Return ResultadofUNCION
        Catch ex As Exception
            Return False
        End Try
    End Function


    Function ComprobarCodigoRepetido(ByVal ecod As String) As Boolean
        Dim i As Integer
        Dim encontrado As Boolean = False
        ' An empty code counts as already present, so callers treat it like a duplicate.
        If ecod = "" Then Return True
        ' Every row's Id cell (column 0) is compared with the code, and the scan does not stop at
        ' the first match.
        For i = 0 To DbCuadre.Rows.Count - 1
            If DbCuadre.Item(0, i).Value = ecod Then
                encontrado = True
            End If
        Next
        Return encontrado
    End Function

    Private Sub Tlexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlexit.Click
        Me.Close()
        ' Dispose follows Close, so the form instance cannot be shown again.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Cancelling puts the toolbar back into browse mode and then reloads everything from the
    ''' database and the files. Edits made in DbCuadre that were not saved are replaced by the file
    ''' contents.
    ''' </summary>
    Private Sub Tlcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlcancel.Click
        TlEditCuadre.Enabled = True
        tlrestar.Enabled = True
        tlaumentar.Enabled = True
        BtnAddMedio.Enabled = False
        TlRemoveUNo.Enabled = False
        TlRemoveAll.Enabled = False
        tlcheck.Enabled = False
        tlcancel.Enabled = False
        Panel7.Enabled = False
        lblwhat.Text = "Ninguna Acción"

        TraerDatosdeOperadoresyEquipos(CmbEstation.Text, CmbOperador.Text)

    End Sub

    Private Function OtrasVentanasAbiertas() As Boolean
        ' At most two open forms are allowed. A third one triggers the warning and a True result,
        ' which asks the caller to stop.
        Dim ncantidadventanas As Int16 = Val(My.Application.OpenForms.Count)
        If ncantidadventanas > 2 Then
            MsgBox("¡Debe cerrar todas las otras ventanas Abiertas antes de Ejecutar esta Operación!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Operadores")
            OtrasVentanasAbiertas = True
        Else
            OtrasVentanasAbiertas = False
        End If
    End Function

#Region "Funciones Históricas de Operadores"

    Function PreparaHistOperador(ByVal elusuario As String, ByVal Parametros As String) As Boolean
        Dim LaFecha As Date
        ' The month and year come from the date text on Main. CDate runs outside the Try, so text
        ' that is not a date throws to the caller.
        LaFecha = CDate(Main.LblFecaja.Text)

        Try
            ' The month is not zero-padded, so March gives 3 followed by the four-digit year. The
            ' user key is appended after the year.
            Dim NomArcHis As String = RutaMain.ToString & EmpFolder & "Servicios\" & "wHisUser_" & LaFecha.Month & LaFecha.Year & elusuario & ".htu"
            FileOpen(1, NomArcHis, OpenMode.Append)
            ' Each entry is added to the end of the file with a leading Ã marker, which
            ' AbrirHistoricOperador removes with Mid before splitting.
            PrintLine(1, "Ã" & Parametros)
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function

    Private Function AbrirHistoricOperador(ByVal nfecha1 As String, ByVal elusuario As String) As Boolean
        DbHistoric.Rows.Clear()
        Try
            Dim LaFecha As Date
            ' Date text that is not a valid date returns False, and the history grid stays empty.
            If IsDate(nfecha1) = True Then
                LaFecha = CDate(nfecha1)
            Else
                Return False
            End If

            Dim NomArcHis As String = RutaMain.ToString & EmpFolder & "Servicios\" & "wHisUser_" & LaFecha.Month & LaFecha.Year & elusuario & ".htu"
            If My.Computer.FileSystem.FileExists(NomArcHis) = False Then
                Return False
            Else
                FileOpen(1, NomArcHis, OpenMode.Input)
                Dim i As Int16
                Dim linea As String
                Dim antilinea As String
                Dim cortes() As String
                i = 0
                ' The first character of each line is dropped without being checked. Fields split
                ' on | go to Inicio, Fin, Estacion and Operador in that order, and lines with no |
                ' are skipped.
                Do While Not EOF(1)
                    linea = LineInput(1)
                    antilinea = Mid(linea, 2)
                    cortes = Split(antilinea, "|")
                    If UBound(cortes) > 0 Then
                        DbHistoric.Rows.Add(cortes(0), cortes(1), cortes(2), cortes(3))
                    End If
                Loop
                FileClose(1)
                Return True
            End If
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function


#End Region

#Region "Archivos Nuevo Cuadre"

    Friend Function AbrirTransNew(ByVal nCombinaUserStation As String) As Boolean
        DbTrasancciones.Rows.Clear()
        Dim LaFechaSon As Date = CDate(Main.LblFecaja.Text)
        ' The transaction file is one per day, named with a zero-padded day and month and the full
        ' year, separated by hyphens.
        Dim NArchivo As String = RutaMain.ToString & EmpFolder & "Servicios\" & _
        "Altrxs_" & Format(LaFechaSon.Day, "00") & "-" & Format(LaFechaSon.Month, "00") & "-" & LaFechaSon.Year & ".hab"
        ' Totals are recalculated right after the grid is cleared, so they also match when the
        ' day's file does not exist.
        SumarTrans()
        If Not My.Computer.FileSystem.FileExists(NArchivo) Then
            Return False
        Else
            Try
                FileOpen(1, NArchivo, OpenMode.Input)
                Do While Not EOF(1)
                    Dim linea As String = LineInput(1)
                    ' Only lines beginning with Ü that split into at least nine fields are read.
                    If Microsoft.VisualBasic.Left(linea, 1) = "Ü" Then
                        Dim cortes() As String = Split(Mid(linea, 2), "|")
                        If UBound(cortes) > 7 Then
                            Dim nDecision As Boolean = False
                            ' A line belongs to this session when field 3 alone equals the key, or
                            ' when field 2 followed by field 3 equals it. This covers lines that
                            ' store station and operator in separate fields.
                            If cortes(3) = nCombinaUserStation Then
                                nDecision = True
                            Else
                                Dim nCombinaAlt As String = cortes(2) & cortes(3)
                                If nCombinaUserStation = nCombinaAlt Then
                                    nDecision = True
                                End If
                            End If

                            If nDecision = True Then
                                Dim Entrada As String
                                Dim Salida As String
                                ' Field 0 sets the direction, and field 6 holds the amount. A
                                ' value CDbl cannot read throws, and the catch returns False,
                                ' keeping the rows added so far.
                                If cortes(0) = "-" Then
                                    Entrada = My_Formati(CDbl(cortes(6)), decTot, 1)
                                    Salida = ""
                                Else
                                    Entrada = ""
                                    Salida = My_Formati(CDbl(cortes(6)), decTot, 1)
                                End If

                                ' Salida is passed before Entrada. A line marked "-" therefore
                                ' shows its amount in column 3 (Salidas), and any other line shows
                                ' it in column 2 (Entradas).
                                DbTrasancciones.Rows.Add(cortes(4), cortes(5), Salida, Entrada)
                            End If
                        End If
                    End If
                Loop
                FileClose(1)
                SumarTrans()
                Return True
            Catch ex As Exception
                FileClose(1)
                Return False
            End Try
        End If
    End Function

    Private Function GuardarInfONew(ByVal nfechaa As String, ByVal nCombinaUserStation As String) As Boolean
        Dim nfechaan As String
        ' The date text loses its separators, spaces, periods and lowercase a, p and m. A
        ' dd/MM/yyyy HH:mm:ss value becomes ddMMyyyyHHmmss. AbrirInfONew applies the same steps
        ' and must stay identical, or saved files will not be found.
        nfechaan = nfechaa.Replace("/", "").Replace(":", "").Replace("-", "").Replace("a", "").Replace("p", "").Replace("m", "").Replace(" ", "").Replace(".", "")
        nfechaan = nfechaan.Trim
        Dim Narc As String = RutaMain.ToString & EmpFolder & "Servicios\" & "wNOpe_" & nCombinaUserStation.Trim & nfechaan.Trim & ".hab"
        Try
            ' Output mode replaces the whole file, so the file always matches the grid rows at the
            ' time of saving.
            FileOpen(1, Narc, OpenMode.Output)
            Dim i As Integer
            For i = 0 To DbCuadre.Rows.Count - 1
                Dim nline As String
                ' Columns 0 to 3 and 5 and 6 are written, and the image column is skipped. Every
                ' value ends with |, so six values split back into seven parts and pass the UBound
                ' > 4 check when read.
                nline = _
                DbCuadre.Item(0, i).Value & "|" & _
                DbCuadre.Item(1, i).Value & "|" & _
                DbCuadre.Item(2, i).Value & "|" & _
                DbCuadre.Item(3, i).Value & "|" & _
                DbCuadre.Item(5, i).Value & "|" & _
                DbCuadre.Item(6, i).Value & "|"
                PrintLine(1, "Ã" & nline)
            Next i
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function

    Friend Function AbrirInfONew(ByVal nfechaa As String, ByVal nCombinaUserStation As String) As Boolean
        ' The grid is cleared first, so if the file is missing or unreadable the balance grid is
        ' left empty.
        DbCuadre.Rows.Clear()
        Dim nfechaan As String
        nfechaan = nfechaa.Replace("/", "").Replace(":", "").Replace("-", "").Replace("a", "").Replace("p", "").Replace("m", "").Replace(" ", "").Replace(".", "")
        nfechaan = nfechaan.Trim
        Dim Narc As String = RutaMain.ToString & EmpFolder & "Servicios\" & "wNOpe_" & nCombinaUserStation.Trim & nfechaan.Trim & ".hab"
        If Not My.Computer.FileSystem.FileExists(Narc) Then
            Return False
        Else
            Try
                FileOpen(1, Narc, OpenMode.Input)
                Do While Not EOF(1)
                    Dim linea As String = LineInput(1)
                    If Microsoft.VisualBasic.Left(linea, 1) = "Ã" Then
                        Dim cortes() As String = Split(Mid(linea, 2), "|")
                        ' At least six fields are needed. The _error image is put into column 4
                        ' between the amount and the verified amount, which restores the layout
                        ' that MiLocalConfig builds.
                        If UBound(cortes) > 4 Then
                            DbCuadre.Rows.Add(cortes(0), cortes(1), cortes(2), cortes(3), My.Resources._error, cortes(4), cortes(5))
                        End If
                    End If
                Loop
                FileClose(1)
                ' Totals are recalculated only after a successful read. The missing-file and error
                ' paths return without calling SumaCuadre.
                SumaCuadre()
                Return True
            Catch ex As Exception
                FileClose(1)
                Return False
            End Try
        End If
    End Function


#End Region

End Class
