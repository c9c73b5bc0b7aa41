' Loads monthly inventory report files into the shared Lreports.dbh grid, with one function for
' each report layout. Each function builds a .Res path under RutaMain plus EmpFolder. It then
' rebuilds the grid's columns, whose headers embed IVApais and Mone, and reads the tab-separated
' file line by line through file number 1, adding one grid row per line. Cost fields are formatted
' with My_Formati at decTot places before they reach the grid. When at least one row was added,
' each function calls its own totals routine and returns True; an empty result or any exception
' returns False. Both functions use file number 1 and the same grid, so one load must finish
' before the other starts.
Imports System.Text
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports ZXing
Imports ZXing.QrCode
Imports System.Drawing.Drawing2D
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Windows.Forms
Imports System.Array

Partial Public Class ReportsAll

    ''' <summary>
    ''' Fills the grid from the monthly inventory file for nfile. VeroImprimir selects rows by the
    ''' type in field 21: 0 keeps every type except 1, and 1 keeps only type 1. Any other value adds
    ''' no rows, so the function returns False.
    ''' </summary>
    Friend Function Inf_InvMensual(ByVal nfile As String, Optional ByVal VeroImprimir As Single = 0.0) As Boolean
        Dim vfi As Boolean
        Dim rutRd As String
        ' The fR-IN file is preferred. Only when it is missing is the R-IN file used, and vfi
        ' marks that case so the tax split below runs only for R-IN data. If neither file exists,
        ' FileOpen throws and the Catch returns False.
        rutRd = RutaMain.ToString + EmpFolder + "Data\fR-IN" + nfile + ".Res"
        If Not My.Computer.FileSystem.FileExists(rutRd) Then rutRd = RutaMain.ToString + EmpFolder + "Data\R-IN" + nfile + ".Res" : vfi = True
        Dim St As New System.Text.StringBuilder
        Try
            With Lreports.dbh
                ' Clearing columns and rows first discards whatever layout the previous report
                ' left in the shared grid. The 29 columns added here match, by position, the 29
                ' values passed to Rows.Add below.
                .Columns.Clear()
                .Rows.Clear()
                .Columns.Add(0, "Codigo")
                .Columns.Add(1, "Producto")
                .Columns.Add(2, "ID Depart")
                .Columns.Add(3, "Departamento")
                .Columns.Add(4, "ID Provee")
                .Columns.Add(5, "Proveedor")
                .Columns.Add(6, IVApais.ToString)

                .Columns.Add(7, "Inventario Inicial")
                .Columns.Add(8, "Costo Inicial " & Mone.ToString)
                .Columns.Add(9, "Costo Promedio " & Mone.ToString)
                .Columns.Add(10, "Entradas")
                .Columns.Add(11, "Salidas")
                .Columns.Add(12, "Ajustado")
                .Columns.Add(13, "Existencia actual")
                .Columns.Add(14, "Costo Entradas " & Mone.ToString)
                .Columns.Add(15, "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString)
                .Columns.Add(16, "Costo Salidas " & Mone.ToString)
                .Columns.Add(17, "Costo Autoconsumo " & Mone.ToString)
                .Columns.Add(18, "Costo Actual " & Mone.ToString)
                .Columns.Add(19, "Enviado a Sucursal")
                .Columns.Add(20, "Recibido desde Sede")
                .Columns.Add(21, "Tipo")
                .Columns.Add(22, "Total " & IVApais.ToString & " " & Mone.ToString)

                .Columns.Add(23, "Ex. Producida")
                .Columns.Add(24, "Total Producido " & Mone.ToString)
                .Columns.Add(25, "Ex. en Producción")
                .Columns.Add(26, "Total en Producción " & Mone.ToString)

                .Columns.Add(27, "Precio 1 " & Mone.ToString)
                .Columns.Add(28, "Moneda Tipo")

                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            End With
            Dim renglon() As String = New String(40) {}
            ' File number 1 belongs to the runtime's shared file table, so no other code may hold
            ' number 1 open while this loop runs. Finally closes it on every exit path, including
            ' the early Return.
            FileOpen(1, rutRd, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Do While Not EOF(1)
                St.Length = 0
                St.Append(LineInput(1))
                ' Appending 18 tabs before splitting pads short lines with empty trailing fields.
                ' A line with n fields yields n + 18 elements, so a line needs at least 11 fields
                ' for index 28 to exist. Shorter lines raise IndexOutOfRangeException, and the
                ' Catch returns False for the whole load.
                renglon = Split(St.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab _
                               & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, vbTab)

                ' The tax split runs only for the R-IN fallback file and only when yesIva is set.
                ' The rate comes from DevTaxNowValorDbl applied to field 6 and is cut to two
                ' decimals by the Format call before it is used.
                If vfi Then
                    If yesIva Then
                        Dim ivaSDbl As Double = DevTaxNowValorDbl(renglon(6))
                        ' Column 15 is divided by one plus the rate. At 16%, 116 becomes 116
                        ' / 1.16 = 100.
                        renglon(15) = My_Formati(CDbl(renglon(15)) / (1 + CDbl(Format(ivaSDbl, "00.00")) / 100), decTot, 0)
                        ' Column 22 is computed from the already reduced column 15, so these two
                        ' lines must stay in this order. Continuing the example, 100 * 16 / 100
                        ' = 16.
                        renglon(22) = My_Formati(CDbl(renglon(15)) * CDbl(Format(ivaSDbl, "00.00")) / 100, decTot, 0)
                    End If
                End If

                Dim CantProducida, TotProducido As Double
                Dim cantproduccion, Ttoproduccion As Double
                Dim CosProm1 As Double
                Dim CosMone As Integer
                CantProducida = 0
                TotProducido = 0
                cantproduccion = 0
                Ttoproduccion = 0
                CosProm1 = 0
                CosMone = 0
                ' The production fields 23 to 26 are taken only as a group: if any one of them is
                ' not numeric, all four stay 0. Fields 27 and 28 are read only inside this check.
                ' Field 27 is taken only when numeric, and Val turns a blank or non-numeric field
                ' 28 into 0.
                If IsNumeric(renglon(23)) And IsNumeric(renglon(24)) And IsNumeric(renglon(25)) And IsNumeric(renglon(26)) Then
                    CantProducida = renglon(23)
                    TotProducido = renglon(24)
                    cantproduccion = renglon(25)
                    Ttoproduccion = renglon(26)
                    If IsNumeric(renglon(27)) Then CosProm1 = renglon(27)
                    CosMone = Val(renglon(28))
                End If
                ' Val treats a blank type field as 0, so with VeroImprimir 0 such lines are kept,
                ' and with 1 they are dropped.
                Dim vyes As Boolean = False
                If VeroImprimir = 0 Then
                    If Not Val(renglon(21)) = 1 Then vyes = True
                ElseIf VeroImprimir = 1 Then
                    If Val(renglon(21)) = 1 Then vyes = True
                End If
                ' Fields 8, 9, 14 to 18, 20 and 22 go through CDbl with no numeric check. An empty
                ' or non-numeric value in any of them aborts the whole load through the Catch
                ' rather than skipping that line. The production quantities pass 3 to My_Formati
                ' where the cost columns pass decTot.
                If vyes = True Then Lreports.dbh.Rows.Add(renglon(0), renglon(1), renglon(2), renglon(3), renglon(4), renglon(5), renglon(6), renglon(7), _
                                     My_Formati(CDbl(renglon(8)), decTot, 1), My_Formati(CDbl(renglon(9)), decTot, 1), _
                                renglon(10), renglon(11), renglon(12), renglon(13), _
                                      My_Formati(CDbl(renglon(14)), decTot, 1), My_Formati(CDbl(renglon(15)), decTot, 1), _
                                      My_Formati(CDbl(renglon(16)), decTot, 1), My_Formati(CDbl(renglon(17)), decTot, 1), My_Formati(CDbl(renglon(18)), decTot, 1), _
                                      renglon(19), My_Formati(CDbl(renglon(20)), decTot, 1), Val(renglon(21)), My_Formati(CDbl(renglon(22)), decTot, 1), _
                                      My_Formati(CantProducida, 3, 0), My_Formati(TotProducido, decTot, 1), My_Formati(cantproduccion, 3, 0), My_Formati(Ttoproduccion, decTot, 1), _
                                     My_Formati(CosProm1, decTot, 1), CosMone)
            Loop
            ' Totals are computed only when at least one line passed the type filter. Otherwise
            ' the grid keeps its headers with no rows.
            If Lreports.dbh.RowCount > 0 Then Suma_Inf_InvMensual() : Return True Else Return False
        Catch ex As Exception : FileClose(1) : Return False
        Finally : FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Loads the production inventory file fPRDcc-IN for nfile into the grid with a 27-column
    ''' layout. Unlike Inf_InvMensual there is no fallback file, so a missing file returns False
    ''' before the grid or lblmor is touched. Every line in the file becomes a row.
    ''' </summary>
    Friend Function Inf_InvProduccMensual(ByVal nfile As String, Optional ByVal VeroImprimir As Single = 0.0) As Boolean
        Dim rutRd As String
        rutRd = RutaMain.ToString + EmpFolder + "Data\fPRDcc-IN" + nfile + ".Res"
        If Not My.Computer.FileSystem.FileExists(rutRd) Then Return False
        Dim St As New System.Text.StringBuilder
        Try
            Lreports.lblmor.Text = ""
            With Lreports.dbh
                ' The 27 columns here replace the previous layout and line up one-to-one with the
                ' Rows.Add arguments below.
                .Columns.Clear()
                .Rows.Clear()
                .Columns.Add(0, "Codigo")
                .Columns.Add(1, "Producto")
                .Columns.Add(2, "ID Depart")
                .Columns.Add(3, "Departamento")
                .Columns.Add(4, "ID Provee")
                .Columns.Add(5, "Proveedor")
                .Columns.Add(6, IVApais.ToString)

                .Columns.Add(7, "Inventario Inicial")
                .Columns.Add(8, "Costo Inicial " & Mone.ToString)
                .Columns.Add(9, "Costo Promedio " & Mone.ToString)
                .Columns.Add(10, "En Proceso")
                .Columns.Add(11, "Costo Proceso " & Mone.ToString)
                .Columns.Add(12, "Producidos")
                .Columns.Add(13, "Costo Producido " & Mone.ToString)
                .Columns.Add(14, "Entrada Terminados")
                .Columns.Add(15, "Costo Entrada Terminados " & Mone.ToString)
                .Columns.Add(16, "Entrada Compras")
                .Columns.Add(17, "Costo Entrada Compras " & Mone.ToString)
                .Columns.Add(18, "Salidas ventas")
                .Columns.Add(19, "Costo salida ventas " & Mone.ToString)
                .Columns.Add(20, "Total Salidas S/" & IVApais.ToString & " " & Mone.ToString)
                .Columns.Add(21, "Ajustado")
                .Columns.Add(22, "Costo Ajustes " & Mone.ToString)
                .Columns.Add(23, "Exis. Actual")
                .Columns.Add(24, "Costo Exis. Actual " & Mone.ToString)

                .Columns.Add(25, "Tipo")
                .Columns.Add(26, "Total " & IVApais.ToString & " " & Mone.ToString)

                .Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End With
            Dim renglon() As String = New String(33) {}
            FileOpen(1, rutRd, OpenMode.Input, OpenAccess.Default, OpenShare.Default, -1)
            Do While Not EOF(1)
                St.Length = 0
                St.Append(LineInput(1))
                ' Twelve tabs of padding give n + 12 elements for a line with n fields, so at
                ' least 15 fields are needed for index 26 to exist. Shorter lines throw, and the
                ' Catch returns False.
                renglon = Split(St.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab _
                               & vbTab & vbTab & vbTab & vbTab & vbTab, vbTab)
                ' Each cost field later passed to CDbl is reset to 0 when it is not numeric, so
                ' unlike Inf_InvMensual a blank cost does not abort the load. For example, an
                ' empty field 13 becomes 0 and is shown as a zero cost. The quantity fields 10,
                ' 12, 14, 16, 18, 21 and 23 are passed through as unchecked text.
                If Not IsNumeric(renglon(8)) Then renglon(8) = 0
                If Not IsNumeric(renglon(9)) Then renglon(9) = 0
                If Not IsNumeric(renglon(11)) Then renglon(11) = 0
                If Not IsNumeric(renglon(13)) Then renglon(13) = 0
                If Not IsNumeric(renglon(15)) Then renglon(15) = 0
                If Not IsNumeric(renglon(17)) Then renglon(17) = 0
                If Not IsNumeric(renglon(19)) Then renglon(19) = 0
                If Not IsNumeric(renglon(20)) Then renglon(20) = 0
                If Not IsNumeric(renglon(22)) Then renglon(22) = 0
                If Not IsNumeric(renglon(24)) Then renglon(24) = 0
                If Not IsNumeric(renglon(26)) Then renglon(26) = 0
                ' Field 25, the type, is added as raw text here, while Inf_InvMensual converts it
                ' with Val.
                Lreports.dbh.Rows.Add(renglon(0), renglon(1), renglon(2), renglon(3), renglon(4), renglon(5), renglon(6), renglon(7), _
                                     My_Formati(CDbl(renglon(8)), decTot, 1), My_Formati(CDbl(renglon(9)), decTot, 1), _
                               renglon(10), My_Formati(CDbl(renglon(11)), decTot, 1), renglon(12), My_Formati(CDbl(renglon(13)), decTot, 1), _
                      renglon(14), My_Formati(CDbl(renglon(15)), decTot, 1), renglon(16), My_Formati(CDbl(renglon(17)), decTot, 1), _
                      renglon(18), My_Formati(CDbl(renglon(19)), decTot, 1), My_Formati(CDbl(renglon(20)), decTot, 1), _
                      renglon(21), My_Formati(CDbl(renglon(22)), decTot, 1), renglon(23), My_Formati(CDbl(renglon(24)), decTot, 1), _
                      renglon(25), My_Formati(CDbl(renglon(26)), decTot, 1))

            Loop
            ' The file is closed here, before Suma_Inf_ProduccInvMensual runs.
            FileClose(1)
            If Lreports.dbh.RowCount > 0 Then
                Suma_Inf_ProduccInvMensual() : Return True
            Else : Return False
            End If

        Catch ex As Exception
            FileClose(1) : Return False
        Finally
            FileClose(1)
        End Try
    End Function

End Class
