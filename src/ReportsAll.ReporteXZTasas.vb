' Two report builders fill the shared Lreports.dbh grid, and each one clears that grid's columns
' and rows first, so whichever runs last decides what the grid shows. Rep_XZ sets the range and
' criterion controls on the RventasNew form and calls its CargarRepDocs. It then copies that
' form's nonzero label totals into a two-column summary with a fiscal section and an operations
' section. Inf_RepTasasChange reads a pipe-delimited service file of rate changes into 18 columns,
' optionally keeping only the rows for one date string. Each builder returns True only when the
' grid ends up with at least one row.
Imports System.Text

Imports System.Drawing.Printing


Imports System.Drawing.Imaging

Imports System.Data.SqlClient
Imports System.Resources
Imports System.Data.OleDb

Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports MySql.Data.MySqlClient
Imports DPFP
Imports DPFP.Capture
Imports DPFP.Verification
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Imports Merchant
Imports System.Text.Encoding
Partial Public Class ReportsAll

    ''' <summary>
    ''' Builds a sales summary for the range fechaa to fechab by loading the data on RventasNew and
    ''' then reading back that form's labels and its Db1 grid. Rows are taken from those controls,
    ''' not from a query made here, so their values depend on what they hold after CargarRepDocs
    ''' runs.
    ''' </summary>
    Friend Function Rep_XZ(ByVal fechaa As String, ByVal fechab As String, ByVal elcriterio As String, ByVal ladatacriterio As String, ByVal Nmoneda As String) As Boolean
        'Mostrando el Reporte de Ventas
        With Lreports
            ' Both columns are rebuilt on every call because Inf_RepTasasChange leaves 18 columns
            ' in the same grid.
            .dbh.Columns.Clear()
            .dbh.Rows.Clear()
            .dbh.Columns.Add(0, "Descripción / Parametro")
            .dbh.Columns.Add(1, "Monto Valor")
            .dbh.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .dbh.Columns(0).Width = 400
            .BorrarAqui()
        End With
        'Aquí Loadremos el Reporte
        RventasNew.Text = "Reporte de Ventas del Rango " & fechaa

        If elcriterio = "" And ladatacriterio = "" Then
            elcriterio = "Todos" : ladatacriterio = ""
        End If
        If elcriterio = "No Aplica" Or elcriterio = "" Then elcriterio = "Todos"

        RventasNew.CmbMoving.Enabled = False
        RventasNew.CmbMoving.Text = "POR RANGO"
        RventasNew.lblCriterio.Text = elcriterio
        RventasNew.TxtCriterio.Text = ladatacriterio
        ' Value is a Date and fechaa is a string, so it is converted implicitly. Text that cannot
        ' be read as a date throws here, and nothing in this method catches it.
        RventasNew.Date1.Value = fechaa
        RventasNew.Date2.Value = fechab

        If RventasNew.CargarRepDocs("Todos", "", fechaa, fechab, "POR RANGO", elcriterio, False, False, Nmoneda, 0) = True Then

            'To show Report
            With Lreports.dbh
                .Rows.Add("*** FISCAL", "")
                ' Val reads only the leading number in the text, so a row appears only when that
                ' number is above zero. For example, "12.50" gives 12.5 and the row is added,
                ' while "0.00", "-3" or text that starts with a symbol gives 0 or less and the row
                ' is skipped. Label text and value are copied as they are shown.
                If Val(RventasNew.lte1.Text) > 0 Then .Rows.Add(RventasNew.lt1.Text, RventasNew.lte1.Text)
                If Val(RventasNew.lte2.Text) > 0 Then .Rows.Add(RventasNew.lt2.Text, RventasNew.lte2.Text)
                If Val(RventasNew.lte3.Text) > 0 Then .Rows.Add(RventasNew.lt3.Text, RventasNew.lte3.Text)
                If Val(RventasNew.lte4.Text) > 0 Then .Rows.Add(RventasNew.lt4.Text, RventasNew.lte4.Text)
                If Val(RventasNew.lte5.Text) > 0 Then .Rows.Add(RventasNew.lt5.Text, RventasNew.lte5.Text)
                If Val(RventasNew.lte6.Text) > 0 Then .Rows.Add(RventasNew.lt6.Text, RventasNew.lte6.Text)
                If Val(RventasNew.lte7.Text) > 0 Then .Rows.Add(RventasNew.lt7.Text, RventasNew.lte7.Text)
                If Val(RventasNew.lte8.Text) > 0 Then .Rows.Add(RventasNew.lt8.Text, RventasNew.lte8.Text)
                If Val(RventasNew.lte9.Text) > 0 Then .Rows.Add(RventasNew.lt9.Text, RventasNew.lte9.Text)
                If Val(RventasNew.lte10.Text) > 0 Then .Rows.Add(RventasNew.lt10.Text, RventasNew.lte10.Text)
                If Val(RventasNew.lte11.Text) > 0 Then .Rows.Add(RventasNew.lt11.Text, RventasNew.lte11.Text)
                If Val(RventasNew.lte12.Text) > 0 Then .Rows.Add(RventasNew.lt12.Text, RventasNew.lte12.Text)
                If Val(RventasNew.lte13.Text) > 0 Then .Rows.Add(RventasNew.lt13.Text, RventasNew.lte13.Text)
                If Val(RventasNew.lte14.Text) > 0 Then .Rows.Add(RventasNew.lt14.Text, RventasNew.lte14.Text)
                If Val(RventasNew.lte15.Text) > 0 Then .Rows.Add(RventasNew.lt15.Text, RventasNew.lte15.Text)
                If Val(RventasNew.lte16.Text) > 0 Then .Rows.Add(RventasNew.lt16.Text, RventasNew.lte16.Text)
                ' A blank row separates the fiscal block from the operations block.
                .Rows.Add("", "")
                '
                .Rows.Add("*** OPERACIONES", "") '
                ' The count is taken from the number of rows in RventasNew's Db1 grid, and it is
                ' added even when it is zero.
                .Rows.Add("Total de Operaciones", RventasNew.Db1.RowCount)

                ' The same Val greater-than-zero rule as in the fiscal block applies to the 24
                ' title and value pairs.
                If Val(RventasNew.LblCampo1.Text) > 0 Then .Rows.Add(RventasNew.LblTit1.Text, RventasNew.LblCampo1.Text)
                If Val(RventasNew.LblCampo2.Text) > 0 Then .Rows.Add(RventasNew.LblTit2.Text, RventasNew.LblCampo2.Text)
                If Val(RventasNew.LblCampo3.Text) > 0 Then .Rows.Add(RventasNew.LblTit3.Text, RventasNew.LblCampo3.Text)
                If Val(RventasNew.LblCampo4.Text) > 0 Then .Rows.Add(RventasNew.LblTit4.Text, RventasNew.LblCampo4.Text)
                If Val(RventasNew.LblCampo5.Text) > 0 Then .Rows.Add(RventasNew.LblTit5.Text, RventasNew.LblCampo5.Text)
                If Val(RventasNew.LblCampo6.Text) > 0 Then .Rows.Add(RventasNew.LblTit6.Text, RventasNew.LblCampo6.Text)
                If Val(RventasNew.LblCampo7.Text) > 0 Then .Rows.Add(RventasNew.LblTit7.Text, RventasNew.LblCampo7.Text)
                If Val(RventasNew.LblCampo8.Text) > 0 Then .Rows.Add(RventasNew.LblTit8.Text, RventasNew.LblCampo8.Text)
                If Val(RventasNew.LblCampo9.Text) > 0 Then .Rows.Add(RventasNew.LblTit9.Text, RventasNew.LblCampo9.Text)
                If Val(RventasNew.LblCampo10.Text) > 0 Then .Rows.Add(RventasNew.LblTit10.Text, RventasNew.LblCampo10.Text)
                If Val(RventasNew.LblCampo11.Text) > 0 Then .Rows.Add(RventasNew.LblTit11.Text, RventasNew.LblCampo11.Text)
                If Val(RventasNew.LblCampo12.Text) > 0 Then .Rows.Add(RventasNew.LblTit12.Text, RventasNew.LblCampo12.Text)
                If Val(RventasNew.LblCampo13.Text) > 0 Then .Rows.Add(RventasNew.LblTit13.Text, RventasNew.LblCampo13.Text)
                If Val(RventasNew.LblCampo14.Text) > 0 Then .Rows.Add(RventasNew.LblTit14.Text, RventasNew.LblCampo14.Text)
                If Val(RventasNew.LblCampo15.Text) > 0 Then .Rows.Add(RventasNew.LblTit15.Text, RventasNew.LblCampo15.Text)
                If Val(RventasNew.LblCampo16.Text) > 0 Then .Rows.Add(RventasNew.LblTit16.Text, RventasNew.LblCampo16.Text)
                If Val(RventasNew.LblCampo17.Text) > 0 Then .Rows.Add(RventasNew.LblTit17.Text, RventasNew.LblCampo17.Text)
                If Val(RventasNew.LblCampo18.Text) > 0 Then .Rows.Add(RventasNew.LblTit18.Text, RventasNew.LblCampo18.Text)
                If Val(RventasNew.LblCampo19.Text) > 0 Then .Rows.Add(RventasNew.LblTit19.Text, RventasNew.LblCampo19.Text)
                If Val(RventasNew.LblCampo20.Text) > 0 Then .Rows.Add(RventasNew.LblTit20.Text, RventasNew.LblCampo20.Text)
                If Val(RventasNew.LblCampo21.Text) > 0 Then .Rows.Add(RventasNew.LblTit21.Text, RventasNew.LblCampo21.Text)
                If Val(RventasNew.LblCampo22.Text) > 0 Then .Rows.Add(RventasNew.LblTit22.Text, RventasNew.LblCampo22.Text)
                If Val(RventasNew.LblCampo23.Text) > 0 Then .Rows.Add(RventasNew.LblTit23.Text, RventasNew.LblCampo23.Text)
                If Val(RventasNew.LblCampo24.Text) > 0 Then .Rows.Add(RventasNew.LblTit24.Text, RventasNew.LblCampo24.Text)
                '
                .Rows.Add("", "")
            End With
        End If
        ' With the rows cleared at the start, this is True only when at least one row was added
        ' after that.
        If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' Loads rate-change records for file suffix nfile into the grid. When fechaexacta is not
    ''' empty, only records whose first field equals it exactly are kept. Returns False when the
    ''' file is missing, when a read or conversion fails, or when no rows result.
    ''' </summary>
    Friend Function Inf_RepTasasChange(nfile As String, fechaexacta As String) As Boolean
        ' The suffix is appended directly to a fixed name. For example, nfile "A" gives RutaMain
        ' plus EmpFolder plus "Servicios\ftch_6A.dat".
        Dim arx As String = RutaMain.ToString & EmpFolder & "Servicios\ftch_6" & nfile & ".dat"
        If My.Computer.FileSystem.FileExists(arx) = False Then Return False
        Dim elstring As New Text.StringBuilder
        'Leyendo el informe
        Lreports.lblmor.Text = ""
        Try

            With Lreports
                'Inicializamos 
                .dbh.Columns.Clear()
                .dbh.Rows.Clear()
                ' The layout is Fecha and Hora, then five groups of Tasa, Cambio A and Cambio B
                ' (columns 2 to 16), then Usuario at 17. These positions match the field indexes
                ' used when rows are added.
                .dbh.Columns.Add(0, "Fecha")
                .dbh.Columns.Add(1, "Hora")
                .dbh.Columns.Add(2, "Tasa")
                .dbh.Columns.Add(3, "Cambio A " & Mone.ToString)

                .dbh.Columns.Add(4, "Cambio B " & Mone.ToString)

                .dbh.Columns.Add(5, "Tasa")
                .dbh.Columns.Add(6, "Cambio A " & Mone.ToString)

                .dbh.Columns.Add(7, "Cambio B " & Mone.ToString)
                .dbh.Columns.Add(8, "Tasa")
                .dbh.Columns.Add(9, "Cambio A " & Mone.ToString)

                .dbh.Columns.Add(10, "Cambio B " & Mone.ToString)
                .dbh.Columns.Add(11, "Tasa")
                .dbh.Columns.Add(12, "Cambio A " & Mone.ToString)
                .dbh.Columns.Add(13, "Cambio B " & Mone.ToString)
                .dbh.Columns.Add(14, "Tasa")
                .dbh.Columns.Add(15, "Cambio A " & Mone.ToString)

                .dbh.Columns.Add(16, "Cambio B " & Mone.ToString)

                .dbh.Columns.Add(17, "Usuario")

                ' Only the Cambio columns are right-aligned. Tasa columns and column 0 keep the
                ' default alignment.
                .dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                .dbh.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .dbh.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            End With
            'La Arma
            FileOpen(1, arx, OpenMode.Input)
            ' The file is read with the VB legacy file functions under file number 1, which is
            ' closed both after the loop and in the Catch.
            While Not EOF(1)
                ' The StringBuilder is emptied and refilled for each line instead of a new one
                ' being created.
                elstring.Length = 0
                elstring.Append(LineInput(1))
                ' The first character of each line is dropped before splitting on "|". For
                ' example, "|d|h|r|..." yields partes(0)="d", partes(1)="h" and partes(2)="r".
                Dim partes() As String = Split(Mid(elstring.ToString, 2), "|")

                'Now Only Set it to Report

                If UBound(partes) > 16 Then
                    Dim Inserta As Boolean = True
                    ' The date filter is a plain string comparison, so it matches only when the
                    ' text is written exactly as stored in the file.
                    If fechaexacta <> "" Then
                        If fechaexacta <> partes(0) Then Inserta = False
                    End If
                    If Inserta Then
                        With Lreports.dbh
                            ' Each Cambio field goes through CDbl, which follows the current
                            ' culture's number format. A field that cannot be converted throws,
                            ' and the Catch returns False, leaving the rows already added in the
                            ' grid. Tasa, date, time and user fields are copied as text.
                            .Rows.Add(partes(0), partes(1), partes(2), My_Formati(CDbl(partes(3)), decTot, 1), My_Formati(CDbl(partes(4)), decTot, 1), partes(5), My_Formati(CDbl(partes(6)), decTot, 1), My_Formati(CDbl(partes(7)), decTot, 1), partes(8), My_Formati(CDbl(partes(9)), decTot, 1), My_Formati(CDbl(partes(10)), decTot, 1), partes(11), My_Formati(CDbl(partes(12)), decTot, 1), My_Formati(CDbl(partes(13)), decTot, 1), partes(14), My_Formati(CDbl(partes(15)), decTot, 1), My_Formati(CDbl(partes(16)), decTot, 1), partes(17))
                        End With
                    End If
                End If
            End While
            'Cerramos
            FileClose(1)
            'AJUSTES FINALES
            SumaRepTasasChangue()
            If Lreports.dbh.RowCount > 0 Then Return True Else Return False
        Catch ex As Exception
            ' The file is closed here as well, so file number 1 is released after a failure.
            FileClose(1)
            Return False
        End Try
    End Function


End Class
