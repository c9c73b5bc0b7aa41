' Saves and reloads the purchase lines held in the DbProductos grid as a tab-separated .dat file
' in the Servicios folder, and both methods build the same path from RutaMain, EmpFolder and the
' given name. GuardaCompraDatos writes one line per grid row. AbrirComprafile reads such a file
' back into the grid. A line whose first field is "*" is taken as already in the grid's column
' layout. Any other line is treated as an older layout and remapped column by column, and then
' both kinds get the same defaults and number formatting.
Imports System.IO
Imports MySql.Data.MySqlClient

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    Function GuardaCompraDatos(ByVal nfile As String) As Boolean

        Dim local As String = ModMain.RutaMain.ToString + EmpFolder + "Servicios\" + nfile + ".dat"
        Try

            ' Output mode creates or overwrites the file, and file number 1 is shared with both
            ' FileClose calls below.
            FileOpen(1, local, OpenMode.Output)


            Dim ic, ir As Integer
            Dim sb As New System.Text.StringBuilder

            For ir = 0 To DbProductos.Rows.Count - 1
                sb.Length = 0
                For ic = 0 To DbProductos.Columns.Count - 1
                    ' Every cell, including the last, is followed by a tab, so a row of N columns
                    ' splits back into N+1 fields; the & operator writes a Nothing cell as empty
                    ' text.
                    sb.Append(DbProductos.Item(ic, ir).Value & vbTab)
                Next
                PrintLine(1, sb.ToString)

            Next
            FileClose(1)

            GuardaCompraDatos = True

        Catch ex As Exception
            ' Releases file number 1 so a failed save does not leave it open for the next call,
            ' and the caller only sees False.
            FileClose(1)
            GuardaCompraDatos = False
        End Try
    End Function

    Public Function AbrirComprafile(ByVal nfile As String) As Boolean

        Dim localfile = ModMain.RutaMain.ToString + EmpFolder + "Servicios\" + nfile + ".dat"

        If Not My.Computer.FileSystem.FileExists(localfile) Then Return False

        ' The grid is emptied before reading, so a read that fails midway returns False with only
        ' the rows added up to that point.
        DbProductos.Rows.Clear() ' Limpiamos Grid Productos

        Try
            Using tstStreamReader As New System.IO.StreamReader(localfile, System.Text.Encoding.UTF8)
            Dim linea As String = ""

            ' ReadLine returns Nothing at end of file, which ends the loop after the inner check
            ' skips that final value.
            Do Until linea Is Nothing
                linea = tstStreamReader.ReadLine()

                Dim i As Integer

                If Not linea Is Nothing Then
                    Dim Texto(60) As String
                    ' Thirty extra tabs are appended so that trailing fields absent from shorter
                    ' lines split out as empty strings; Split replaces the array declared above.
                    Texto = Split(linea & StrDup(30, vbTab), vbTab)
                    Dim TextoC(57) As String

                    If Texto(0) = "*" Then

                        ' Copies indexes 0 to 56 only, so index 57 is left unset.
                        For i = 0 To UBound(TextoC) - 1
                            TextoC(i) = Texto(i)
                        Next

                        ' VB compares an unset string as equal to "", so these defaults also fill
                        ' slots that were never assigned: column 34 becomes "UNIDAD" and columns
                        ' 35 and 36 become 1.
                        If TextoC(34) = "" Then TextoC(34) = "UNIDAD"
                        If TextoC(35) = "" Then TextoC(35) = 1
                        If TextoC(36) = "" Then TextoC(36) = "1"

                        If TextoC(41) = "" Then TextoC(41) = 0 ' 1..version
                        If TextoC(44) = "" Then TextoC(44) = 0
                        If TextoC(45) = "" Then TextoC(45) = 0
                        If TextoC(46) = "" Then TextoC(46) = 0

                    Else

                        ' In the older layout the "*" marker is added in column 0 and the old
                        ' fields shift. For example, old field 0 goes to column 1, old fields 5 to
                        ' 7 go to columns 4 to 6, and old fields 3 and 4 move to columns 22 and
                        ' 23. Once saved again, these rows start with "*" and load through the
                        ' branch above.
                        TextoC(0) = "*"
                        TextoC(1) = Texto(0)
                        TextoC(2) = Texto(1)
                        TextoC(3) = Texto(2)
                        TextoC(4) = Texto(5)
                        TextoC(5) = Texto(6)
                        TextoC(6) = Texto(7)

                        ' Columns 7 to 9 have no old counterpart and start at 0.
                        TextoC(7) = 0
                        TextoC(8) = 0
                        TextoC(9) = 0

                        TextoC(10) = Texto(8)
                        TextoC(11) = Texto(9)
                        TextoC(12) = Texto(10)
                        TextoC(13) = Texto(11)
                        TextoC(14) = Texto(12)
                        TextoC(15) = Texto(13)

                        TextoC(16) = Texto(14)

                        TextoC(17) = Texto(15)

                        TextoC(18) = Texto(29)
                        TextoC(19) = Texto(30)
                        ' Column 20 takes the form's current Mone value rather than anything read
                        ' from the file.
                        TextoC(20) = Mone.ToString
                        TextoC(21) = 0 ' ftcG

                        TextoC(22) = Texto(3)
                        TextoC(23) = Texto(4)
                        TextoC(24) = Texto(16)
                        TextoC(25) = Texto(17)
                        TextoC(26) = Texto(18)
                        TextoC(27) = Texto(19)
                        TextoC(28) = Texto(20)
                        TextoC(29) = Texto(21)
                        TextoC(30) = Texto(22)
                        TextoC(31) = Texto(23)
                        TextoC(32) = Texto(24)
                        TextoC(33) = Texto(25)

                        TextoC(34) = Texto(26)
                        TextoC(35) = Texto(27)
                        TextoC(36) = Texto(28)

                        If TextoC(34) = "" Then TextoC(34) = "UNIDAD"
                        If TextoC(35) = "" Then TextoC(35) = 1
                        If TextoC(36) = "" Then TextoC(36) = "1"

                        TextoC(37) = Texto(31)
                        TextoC(38) = Texto(32)
                        TextoC(39) = Texto(33)
                        TextoC(40) = Texto(34)

                        ' Column 41 is reset to 0 and columns 42 and 43 are emptied whatever the
                        ' file held. Columns 44 to 46 were never assigned here, so the checks
                        ' below set them to 0.
                        TextoC(41) = 0 ' 1..version
                        TextoC(42) = ""
                        TextoC(43) = ""


                        If TextoC(44) = "" Then TextoC(44) = 0
                        If TextoC(45) = "" Then TextoC(45) = 0
                        If TextoC(46) = "" Then TextoC(46) = 0

                    End If
                    ' For both layouts, empty or unset columns 48 to 55 become the string "0".
                    If TextoC(48) = "" Then TextoC(48) = 0
                    If TextoC(49) = "" Then TextoC(49) = 0
                    If TextoC(50) = "" Then TextoC(50) = 0
                    If TextoC(51) = "" Then TextoC(51) = 0
                    If TextoC(52) = "" Then TextoC(52) = 0
                    If TextoC(53) = "" Then TextoC(53) = 0
                    If TextoC(54) = "" Then TextoC(54) = 0
                    If TextoC(55) = "" Then TextoC(55) = 0

                    ' Only values that IsNumeric accepts are passed to My_Formati with decTot, so
                    ' non-numeric text in these columns stays as it was.
                    If IsNumeric(TextoC(4)) Then TextoC(4) = My_Formati(TextoC(4), decTot, 1)
                    If IsNumeric(TextoC(5)) Then TextoC(5) = My_Formati(TextoC(5), decTot, 1)
                    If IsNumeric(TextoC(6)) Then TextoC(6) = My_Formati(TextoC(6), decTot, 1)
                    If IsNumeric(TextoC(7)) Then TextoC(7) = My_Formati(TextoC(7), decTot, 1)
                    If IsNumeric(TextoC(8)) Then TextoC(8) = My_Formati(TextoC(8), decTot, 1)
                    If IsNumeric(TextoC(9)) Then TextoC(9) = My_Formati(TextoC(9), decTot, 1)
                    If IsNumeric(TextoC(10)) Then TextoC(10) = My_Formati(TextoC(10), decTot, 1)
                    If IsNumeric(TextoC(11)) Then TextoC(11) = My_Formati(TextoC(11), decTot, 1)
                    If IsNumeric(TextoC(12)) Then TextoC(12) = My_Formati(TextoC(12), decTot, 1)
                    If IsNumeric(TextoC(13)) Then TextoC(13) = My_Formati(TextoC(13), decTot, 1)
                    If IsNumeric(TextoC(14)) Then TextoC(14) = My_Formati(TextoC(14), decTot, 1)
                    If IsNumeric(TextoC(15)) Then TextoC(15) = My_Formati(TextoC(15), decTot, 1)
                    If IsNumeric(TextoC(16)) Then TextoC(16) = My_Formati(TextoC(16), decTot, 1)
                    If IsNumeric(TextoC(17)) Then TextoC(17) = My_Formati(TextoC(17), decTot, 1)
                    If IsNumeric(TextoC(18)) Then TextoC(18) = My_Formati(TextoC(18), decTot, 1)
                    If IsNumeric(TextoC(19)) Then TextoC(19) = My_Formati(TextoC(19), decTot, 1)
                    If IsNumeric(TextoC(41)) Then TextoC(41) = My_Formati(TextoC(41), decTot, 1)
                    If IsNumeric(TextoC(44)) Then TextoC(44) = My_Formati(TextoC(44), decTot, 1)
                    If IsNumeric(TextoC(45)) Then TextoC(45) = My_Formati(TextoC(45), decTot, 1)
                    If IsNumeric(TextoC(46)) Then TextoC(46) = My_Formati(TextoC(46), decTot, 1)

                    ' Rows.Add takes the array as one value per column, in order.
                    DbProductos.Rows.Add(TextoC)
                End If


            Loop
            tstStreamReader.Close()
            tstStreamReader.Dispose()
            End Using
            Return True
        Catch ex As Exception

            ' Any exception while reading or mapping ends the load with False.
            Return False
        End Try

    End Function

End Class
