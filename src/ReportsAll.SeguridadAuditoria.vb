' Fills the shared Lreports.dbh grid with rows read either from log files or from the nauditoria
' table. Each method first clears the grid's columns and rows and defines its own headings, then
' adds one grid row per source record. The file readers open file number 1 with FileOpen and
' LineInput, split each line on a tab or a pipe, and in two cases keep only lines matching an
' exact date and user. The two database readers connect through ConectaLe, run a date-range query
' on the shared MyCommand, MyAdapter and MyData objects, and close CoN afterwards. A False result
' means a missing file, a thrown error, a failed connection or, for the database reports only, no
' rows found.
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Web.Script.Serialization
Imports TfhkaNet.IF.VE
Imports TfhkaNet.IF

Partial Public Class ReportsAll


    ''' <summary>
    ''' Reads the tab-separated log under the Cuentas folder and shows fields 0 to 5 of each kept
    ''' line; an empty fechaexacta or usuarioexacto disables that filter.
    ''' </summary>
    Friend Function Inf_Seguridad(nfile As String, fechaexacta As String, usuarioexacto As String) As Boolean

        Dim archivo As String = RutaMain.ToString + EmpFolder + "Cuentas\" + "log" + nfile + ".log"
        Dim registro1 As New StringBuilder


        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Hora")
            Lreports.dbh.Columns.Add(2, "Usuario")
            Lreports.dbh.Columns.Add(3, "Usuario Diario")
            Lreports.dbh.Columns.Add(4, "Equipo")
            Lreports.dbh.Columns.Add(5, "Descripción")
            Lreports.dbh.Columns(5).Width = 300
            ' The file's existence is not checked first, so a missing file throws here and the
            ' Catch returns False.
            FileOpen(1, archivo, OpenMode.Input)
            Dim reg() As String = New String(6) {}
            Do While Not EOF(1)
                registro1.Length = 0
                registro1.Append(LineInput(1))
                ' Each line needs at least six tab-separated fields; a shorter line makes reg(5)
                ' throw, which ends the whole read with False.
                reg = Strings.Split(registro1.ToString, vbTab)
                Dim uno As Boolean = True
                ' The date is matched as an exact string against field 0, so it must be written in
                ' the same format as the log.
                If fechaexacta <> "" Then
                    If fechaexacta = reg(0) Then
                        uno = True
                    Else
                        uno = False
                    End If
                End If

                ' This check can only clear uno, never set it, so both filters must pass: with
                ' fechaexacta "01/02/2023" and usuarioexacto "ana", a line dated that day by
                ' "luis" is dropped.
                If usuarioexacto <> "" Then
                    If usuarioexacto <> reg(2) Then
                        uno = False
                    End If
                End If
                If uno = True Then
                    Lreports.dbh.Rows.Add(reg(0), reg(1), reg(2), reg(3), reg(4), reg(5))
                End If
            Loop
            Lreports.BorrarAqui()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try


    End Function


    ''' <summary>
    ''' Reads the pipe-separated log under the RutaLocal Data folder, nine fields per line, with the
    ''' same exact date and user filters as Inf_Seguridad.
    ''' </summary>
    Friend Function Inf_TrazasLog(nfile As String, fechaexacta As String, usuarioexacto As String) As Boolean

        Dim archivo As String = RutaLocal.ToString + EmpFolder + "Data\Lhohg" + nfile + ".log"

        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Hora")
            Lreports.dbh.Columns.Add(2, "Acción")
            Lreports.dbh.Columns.Add(3, "Interno")
            Lreports.dbh.Columns.Add(4, "Detalles")
            Lreports.dbh.Columns.Add(5, "Equipo")
            Lreports.dbh.Columns.Add(6, "usuarioW")
            Lreports.dbh.Columns.Add(7, "Estación")
            Lreports.dbh.Columns.Add(8, "OperadorTurno")

            FileOpen(1, archivo, OpenMode.Input)

            Dim linea As String = ""
            Dim reg() As String

            Do While Not EOF(1)
                linea = LineInput(1)
                reg = Split(linea, "|")

                Dim uno As Boolean = True
                If fechaexacta <> "" Then
                    If fechaexacta = reg(0) Then
                        uno = True
                    Else
                        uno = False
                    End If
                End If

                ' The user filter compares field 8, shown under OperadorTurno, not field 6, shown
                ' as usuarioW.
                If usuarioexacto <> "" Then
                    If usuarioexacto <> reg(8) Then
                        uno = False
                    End If
                End If

                If uno = True Then
                    ' A line with fewer than nine pipe-separated fields throws on reg(8), and the
                    ' Catch returns False.
                    Lreports.dbh.Rows.Add(reg(0), reg(1), reg(2), reg(3), reg(4), reg(5), reg(6), reg(7), reg(8))
                End If
            Loop
            Lreports.BorrarAqui()

            Return True

        Catch ex As Exception
            FileClose(1)
            Return False

        Finally
            FileClose(1)

        End Try


    End Function

    ''' <summary>
    ''' Lists every line of a pipe-separated temporary file, with no filtering.
    ''' </summary>
    Friend Function Inf_auditoriadeCambios(nfile As String) As Boolean
        Dim rr As String = FileIO.SpecialDirectories.Temp & "\"
        Dim tmpFi As New Correo
        ' The file name comes from the hash that Correo.ObtenerHashSHA256 returns for "lh", nfile
        ' and RifEmpresa, so the same period and company always map to the same file in the user's
        ' temp folder.
        Dim filS As String = rr & tmpFi.ObtenerHashSHA256("lh" + nfile + RifEmpresa.ToString) & ".tmp"
        Dim linea As String = ""
        Dim reg() As String

        ' Returns before the grid is touched, so on a missing file the grid keeps whatever the
        ' previous report left in it.
        If My.Computer.FileSystem.FileExists(filS) = False Then
            Return False
        End If

        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Hora")
            Lreports.dbh.Columns.Add(2, "Modulo")
            Lreports.dbh.Columns.Add(3, "Proceso")
            Lreports.dbh.Columns.Add(4, "Detalles")
            Lreports.dbh.Columns.Add(5, "Equipo")
            Lreports.dbh.Columns.Add(6, "Usuario")
            Lreports.dbh.Columns.Add(7, "Estación")
            Lreports.dbh.Columns.Add(8, "OperadorTurno")


            FileOpen(1, filS, OpenMode.Input)

            Do While Not EOF(1)
                linea = LineInput(1)
                reg = Split(linea, "|")

                Dim uno As Boolean = True
                ' uno is always True here, so every line is added.
                If uno = True Then
                    Lreports.dbh.Rows.Add(reg(0), reg(1), reg(2), reg(3), reg(4), reg(5), reg(6), reg(7), reg(8))
                End If
            Loop
            Lreports.BorrarAqui()

            Return True

        Catch ex As Exception
            FileClose(1)
            Return False

        Finally
            FileClose(1)

        End Try
    End Function

    ''' <summary>
    ''' Reads tab-separated lines from the file under the Servicios folder and shows six fields per
    ''' line with no filtering.
    ''' </summary>
    Friend Function Inf_ErroresFact(nfile As String) As Boolean

        Dim archivo As String = RutaMain.ToString + EmpFolder + "Servicios\" + "iprocs" + nfile + ".jpg"

        ' As with the temp file, a missing file returns False and leaves the grid unchanged.
        If My.Computer.FileSystem.FileExists(archivo) = False Then
            Return False
        End If
        Dim registro1 As New StringBuilder


        Try
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Fecha")
            Lreports.dbh.Columns.Add(1, "Hora")
            Lreports.dbh.Columns.Add(2, "Proceso")
            Lreports.dbh.Columns.Add(3, "Documento")
            Lreports.dbh.Columns.Add(4, "Pedido Nro.")
            Lreports.dbh.Columns.Add(5, "Traza")
            Lreports.dbh.Columns(2).Width = 150
            FileOpen(1, archivo, OpenMode.Input)
            Dim reg() As String = New String(6) {}
            Do While Not EOF(1)
                registro1.Length = 0
                registro1.Append(LineInput(1))
                reg = Strings.Split(registro1.ToString, vbTab)

                ' Each line must have at least six tab-separated fields, otherwise the read ends
                ' with False.
                Lreports.dbh.Rows.Add(reg(0), reg(1), reg(2), reg(3), reg(4), reg(5))

            Loop
            Lreports.BorrarAqui()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try


    End Function

    ''' <summary>
    ''' Lists nauditoria rows between two dates that recorded a positive nregistros.
    ''' </summary>
    Friend Function Inf_auditoriaBaseDatosOutside(ndatex1 As String, ndatex2 As String) As Boolean

        ' Exit Function returns the Boolean default False, and the grid keeps its previous
        ' contents.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Exit Function
        End If

        ' The columns are rebuilt before the query runs, so a failed query still leaves an empty
        ' grid with this report's headings.
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Hora")
        Lreports.dbh.Columns.Add(2, "Tabla - Error")
        Lreports.dbh.Columns.Add(3, "Registros Afectados")
        Lreports.dbh.Columns.Add(4, "Usuario de Turno")
        Lreports.dbh.Columns.Add(5, "Descripción del problema")
        Lreports.BorrarAqui()

        MyData = New DataTable
        MyCommand.Connection = CoN

        ' BETWEEN includes both end dates, and newest dates come first; the dates are passed as
        ' parameters after FechaFormatedYMD converts them.
        MyCommand.CommandText = "select * from nauditoria where nfecha BETWEEN @fecha1 and " +
            "@fecha2 and nregistros>0 order by nfecha desc"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", ModMain.FechaFormatedYMD(ndatex1))
        MyCommand.Parameters.AddWithValue("@fecha2", ModMain.FechaFormatedYMD(ndatex2))
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To MyData.Rows.Count - 1
                    Lreports.dbh.Rows.Add(ModMain.FechaFormatedCustomFromYMD(MyData.Rows(i).Item("nfecha").ToString()), MyData.Rows(i).Item("ntime").ToString(), MyData.Rows(i).Item("ntabla").ToString(), MyData.Rows(i).Item("nregistros").ToString(), MyData.Rows(i).Item("nusuarioguardia").ToString(), MyData.Rows(i).Item("ntabaudithas").ToString())
                Next

                Lreports.lbl1.Text = "Registros encontrados "
                ' After the For loop, i equals the row count: with 3 rows the loop runs 0 to 2 and
                ' exits with i = 3.
                Lreports.lblp1.Text = i
            End If
            ' The connection is closed on both the success path and the Catch path.
            CN_Close(CoN)
            ' Unlike the file readers, an empty result returns False even though the query
            ' succeeded.
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Same flow as Inf_auditoriaBaseDatosOutside, but selects only rows whose nregistros is
    ''' exactly -1, and the headings name processes instead of tables.
    ''' </summary>
    Friend Function Inf_auditoriaBaseDatosOutsideCriticos(ndatex1 As String, ndatex2 As String) As Boolean


        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Exit Function
        End If

        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Fecha")
        Lreports.dbh.Columns.Add(1, "Hora")
        Lreports.dbh.Columns.Add(2, "Proceso en Curso")
        Lreports.dbh.Columns.Add(3, "Procesos Afectados")
        Lreports.dbh.Columns.Add(4, "Usuario de Turno")
        Lreports.dbh.Columns.Add(5, "Descripción del problema")
        Lreports.BorrarAqui()

        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select * from nauditoria where nfecha BETWEEN @fecha1 and " +
            "@fecha2 and nregistros=-1 order by nfecha desc"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@fecha1", ModMain.FechaFormatedYMD(ndatex1))
        MyCommand.Parameters.AddWithValue("@fecha2", ModMain.FechaFormatedYMD(ndatex2))
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To MyData.Rows.Count - 1
                    ' Writes the fixed text "NA" in the affected-processes column instead of
                    ' nregistros, which is -1 for every selected row.
                    Lreports.dbh.Rows.Add(ModMain.FechaFormatedCustomFromYMD(MyData.Rows(i).Item("nfecha").ToString()), MyData.Rows(i).Item("ntime").ToString(), MyData.Rows(i).Item("ntabla").ToString(), "NA", MyData.Rows(i).Item("nusuarioguardia").ToString(), MyData.Rows(i).Item("ntabaudithas").ToString())
                Next
                Lreports.lbl1.Text = "Registros encontrados "
                Lreports.lblp1.Text = i
            End If
            CN_Close(CoN)
            ' Returns False when no rows matched, so the caller cannot tell an empty range from a
            ' failed query.
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function


End Class
