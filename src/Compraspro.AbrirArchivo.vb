' Loads a saved purchase document from a tab-separated ".dat" file into the db3 grid, one row per
' line. It accepts two line layouts: lines whose first field is "*" are copied across field by
' field, and other lines are remapped from an older column order. Both layouts then get defaults
' for empty fields and numeric reformatting before each row is added. The grid is cleared only
' once the file is known to exist, and the function returns True only when every line has been
' read without an exception.
Imports MySql.Data.MySqlClient
Imports Clinicas.ModMain
Imports Clinicas.ModPublic
Imports System.IO
Imports System.Drawing.Printing
Imports DFiscalCOM
Imports System.Text
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports PrtFiscal_DevPrSeInst
Imports TfhkaNet.IF
Imports DTPDFiscalCOM

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Public Function AbrirComprafile(ByVal nfile As String) As Boolean
        ' The path is RutaMain, then EmpFolder, then "Servicios\" and the name with ".dat" added;
        ' for example, nfile "123" gives ...Servicios\123.dat.
        Dim file As String = RutaMain.ToString() & EmpFolder & "Servicios" & "\" & nfile & ".dat"
        If Not My.Computer.FileSystem.FileExists(file) Then
            ' Returning here leaves db3 untouched, because the clear below runs only for an
            ' existing file.
            Return False
        End If
        db3.Rows.Clear()

        Try
            Using reader_file As New StreamReader(file, System.Text.Encoding.UTF8)
            Dim Linea As String = ""

            Do
                Linea = reader_file.ReadLine
                If Not Linea Is Nothing Then
                    Dim Info2() As String = New String(60) {}
                    ' The 30 extra tabs make Split return at least 31 entries, so trailing fields
                    ' that are absent read as "". For example, a 10-field line yields 40 entries.
                    ' A legacy line needs at least 5 real fields to reach Info2(34), and a "*"
                    ' line needs at least 26 to reach Info2(55); shorter lines throw and end in
                    ' the Catch.
                    Info2 = Split(Linea + StrDup(30, vbTab), vbTab)
                    ' Info holds 57 values; only as many as db3 has columns go into the row.
                    Dim Info() As String = New String(56) {}
                    ' A leading "*" marks the current layout, whose fields already sit in their
                    ' final positions.
                    If Info2(0) = "*" Then
                        For K As Integer = 0 To UBound(Info) - 1
                            Info(K) = Info2(K)
                        Next
                        If Info(34) = "" Then Info(34) = "UNIDAD"
                        If Info(35) = "" Then Info(35) = 1
                        If Info(36) = "" Then Info(36) = "1"
                        If Info(41) = "" Then Info(41) = 0 'sin exento
                        If Info(44) = "" Then Info(44) = 0 'sin exento
                        If Info(45) = "" Then Info(45) = 0 'sin exento
                        If Info(46) = "" Then Info(46) = 0 's/unidad
                    Else
                        ' Legacy lines are given the "*" marker too, and their fields are shifted
                        ' one place right, so every row in db3 has the same shape.
                        Info(0) = "*"
                        Info(1) = Info2(0)
                        Info(2) = Info2(1)
                        Info(3) = Info2(2)
                        Info(4) = Info2(5)
                        Info(5) = Info2(6)
                        Info(6) = Info2(7)
                        'descuentos
                        Info(7) = 0
                        Info(8) = 0
                        Info(9) = 0
                        Info(10) = Info2(8)
                        Info(11) = Info2(9)
                        Info(12) = Info2(10)
                        Info(13) = Info2(11)
                        Info(14) = Info2(12)
                        Info(15) = Info2(13)
                        Info(16) = Info2(14)
                        Info(17) = Info2(15)
                        Info(18) = Info2(29)
                        Info(19) = Info2(30)

                        ' The currency slot is not read from legacy lines; it takes the value Mone
                        ' holds at load time.
                        Info(20) = Mone.ToString()
                        Info(21) = 0
                        Info(22) = Info2(3)
                        Info(23) = Info2(4)
                        Info(24) = Info2(16)
                        Info(25) = Info2(17)
                        Info(26) = Info2(18)
                        Info(27) = Info2(19)
                        Info(28) = Info2(20)
                        Info(29) = Info2(21)
                        Info(30) = Info2(22)
                        Info(31) = Info2(23)
                        Info(32) = Info2(24)
                        Info(33) = Info2(25)
                        Info(34) = Info2(26)
                        Info(35) = Info2(27)
                        Info(36) = Info2(28)
                        If Info(34) = "" Then Info(34) = "UNIDAD"
                        If Info(35) = "" Then Info(35) = 1
                        If Info(36) = "" Then Info(36) = "1"
                        'exento
                        Info(37) = Info2(31)
                        Info(38) = Info2(32)
                        Info(39) = Info2(33)
                        Info(40) = Info2(34)
                        ' In legacy lines, positions 41 to 43 are always zero or blank. Positions
                        ' 44 to 46 were never assigned in this branch, so the checks below always
                        ' set them to 0.
                        Info(41) = 0
                        Info(42) = ""
                        Info(43) = "" 'asiento x articulos
                        'cta
                        If Info(44) = "" Then Info(44) = 0 'sin exento
                        If Info(45) = "" Then Info(45) = 0 'sin exento
                        If Info(46) = "" Then Info(46) = 0 's/unidad
                    End If
                    ' These defaults apply to both layouts. In legacy rows, positions 48 to 54 are
                    ' never filled, so they always end up as 0.
                    If Info(48) = "" Then Info(48) = 0
                    If Info(49) = "" Then Info(49) = 0
                    If Info(50) = "" Then Info(50) = 0
                    If Info(51) = "" Then Info(51) = 0 'en base de datos se estaba inventando articulo con código 0
                    If Info(52) = "" Then Info(52) = 0 'inv
                    If Info(53) = "" Then Info(53) = 0
                    If Info(54) = "" Then Info(54) = 0

                    ' Only values that pass IsNumeric are reformatted through My_Formati with
                    ' decTot; text in these slots is kept as read. Position 20 is skipped here.
                    If IsNumeric(Info(4)) Then Info(4) = My_Formati(Info(4), decTot, 1)
                    If IsNumeric(Info(5)) Then Info(5) = My_Formati(Info(5), decTot, 1)
                    If IsNumeric(Info(6)) Then Info(6) = My_Formati(Info(6), decTot, 1)
                    If IsNumeric(Info(7)) Then Info(7) = My_Formati(Info(7), decTot, 1)
                    If IsNumeric(Info(8)) Then Info(8) = My_Formati(Info(8), decTot, 1)
                    If IsNumeric(Info(9)) Then Info(9) = My_Formati(Info(9), decTot, 1)
                    If IsNumeric(Info(10)) Then Info(10) = My_Formati(Info(10), decTot, 1)
                    If IsNumeric(Info(11)) Then Info(11) = My_Formati(Info(11), decTot, 1)
                    If IsNumeric(Info(12)) Then Info(12) = My_Formati(Info(12), decTot, 1)
                    If IsNumeric(Info(13)) Then Info(13) = My_Formati(Info(13), decTot, 1)
                    If IsNumeric(Info(14)) Then Info(14) = My_Formati(Info(14), decTot, 1)
                    If IsNumeric(Info(15)) Then Info(15) = My_Formati(Info(15), decTot, 1)
                    If IsNumeric(Info(16)) Then Info(16) = My_Formati(Info(16), decTot, 1)
                    If IsNumeric(Info(17)) Then Info(17) = My_Formati(Info(17), decTot, 1)
                    If IsNumeric(Info(18)) Then Info(18) = My_Formati(Info(18), decTot, 1)
                    If IsNumeric(Info(19)) Then Info(19) = My_Formati(Info(19), decTot, 1)
                    If IsNumeric(Info(21)) Then Info(21) = My_Formati(Info(21), decTot, 1)
                    If IsNumeric(Info(41)) Then Info(41) = My_Formati(Info(41), decTot, 1)
                    If IsNumeric(Info(44)) Then Info(44) = My_Formati(Info(44), decTot, 1)
                    If IsNumeric(Info(45)) Then Info(45) = My_Formati(Info(45), decTot, 1)
                    If IsNumeric(Info(46)) Then Info(46) = My_Formati(Info(46), decTot, 1)
                    ' When db3 has more columns than Info, the extra cells stay Nothing.
                    ReDim Preserve Info(db3.ColumnCount - 1)
                    db3.Rows.Add(Info)
                End If
            Loop Until Linea Is Nothing
            reader_file.Close()
            reader_file.Dispose()
            ' Reaching this line means every line in the file was added. On an exception, the rows
            ' added before the failing line stay in db3 while the function returns False.
            Return True
            End Using
        Catch ex As Exception
            ' Any read error, or a line too short for its layout, ends the load here.
            Return False
        End Try
    End Function
End Class
