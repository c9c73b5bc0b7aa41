' Loads purchase records from the MySQL view lista_compras into the Dbcompra grid for a chosen
' date window, an application-status criterion and an optional text filter, rebuilding the grid's
' 23 columns on each call. CargarCompras turns the period option into a clause on buy_fechaa,
' appends status and filter clauses, then runs the query through MyCommand, MyAdapter and the CoN
' connection opened by ConectaLe, all held outside the method and reused across calls. Each
' returned row becomes one grid row, colour-coded by Buy_conforma while pb1 tracks progress. The
' connection is then closed and, on success, SumarHistoricos runs.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Data.OleDb
Imports System.Data
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the query and grid fill both succeed; a failed connection or a
    ''' caught exception leaves the default False. MyCriterio1 is compared against the numbers 0, 1
    ''' and 2, so it must hold numeric text.
    ''' </summary>
    Private Function CargarCompras(ByVal fecha1 As String, ByVal fecha2 As String, ByVal MyOpcion1 As String, ByVal MyCriterio1 As String, Optional ByVal ClearRows As Boolean = False) As Boolean
        ' Clearing the columns also drops every row. Each Add uses the number as the column name,
        ' and the column order must match the value order passed to Rows.Add further down.
        Me.Dbcompra.Columns.Clear()
        Me.Dbcompra.Columns.Add(0, "Fecha")
        Me.Dbcompra.Columns.Add(1, "Proveedor")
        Me.Dbcompra.Columns.Add(2, IDpais.ToString)
        Me.Dbcompra.Columns.Add(3, "Documento")
        Me.Dbcompra.Columns.Add(4, "Control")
        Me.Dbcompra.Columns.Add(5, "Referencia")
        Me.Dbcompra.Columns.Add(6, "ID Pro")
        Me.Dbcompra.Columns.Add(7, "Vencimiento")
        Me.Dbcompra.Columns.Add(8, "Moneda")
        Me.Dbcompra.Columns.Add(9, "Estado")
        Me.Dbcompra.Columns.Add(10, "Aplicada")
        Me.Dbcompra.Columns.Add(11, "Total " & Mone.ToString)
        Me.Dbcompra.Columns.Add(12, "Usuario")
        Me.Dbcompra.Columns.Add(13, "Equipo")
        Me.Dbcompra.Columns.Add(14, "Tipo Doc")
        Me.Dbcompra.Columns.Add(15, "Ambito")
        Me.Dbcompra.Columns.Add(16, "T. Pagado " & Mone.ToString)
        Me.Dbcompra.Columns.Add(17, "Tasa Cambio " & Mone.ToString) 'tasa de cambio
        Me.Dbcompra.Columns.Add(18, "T. Otra Moneda")
        Me.Dbcompra.Columns.Add(19, "T. Indiretos")
        Me.Dbcompra.Columns.Add(20, "T. Directos")

        Me.Dbcompra.Columns.Add(21, "Fecha Aplicada")
        Me.Dbcompra.Columns.Add(22, "ID Pagos")


        ' The paid total, indirect total, direct percentage, applied date and payment id stay in
        ' each row but are not shown.
        Me.Dbcompra.Columns(16).Visible = False
        Me.Dbcompra.Columns(19).Visible = False
        Me.Dbcompra.Columns(20).Visible = False
        Me.Dbcompra.Columns(21).Visible = False
        Me.Dbcompra.Columns(22).Visible = False
        Me.Dbcompra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Dbcompra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Dbcompra.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Dbcompra.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Dbcompra.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Dbcompra.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Me.Dbcompra.Columns(0).Width = 80
        Me.Dbcompra.Columns(1).Width = 200
        Me.Dbcompra.Columns(2).Width = 100

        ' lbl26 only gets a default value here; this method never reads it.
        If Me.lbl26.Text = "" Then

            Me.lbl26.Text = "2"
        End If
        Dim Filtro1 As String
        ' Both strings must parse as dates in the current culture. This runs before the Try, so an
        ' invalid value raises an exception to the caller.
        Dim MyDateInicio As Date = CDate(fecha1)
        Dim MyDatefin As Date = CDate(fecha2)
        ' The month options widen the window to whole months. The start moves to day 01 of
        ' fecha1's month, and fecha2's dd/MM/yyyy text goes to Fin_del_Mes for the upper bound.
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            Dim fechaIni As String = "01/" & Format(MyDateInicio.Month, "00") & "/" & MyDateInicio.Year
            Dim FechaFin As String = Fin_del_Mes(Format(MyDatefin.Day, "00") & "/" & Format(MyDatefin.Month, "00") & "/" & MyDatefin.Year)
            ' The date filter uses buy_fechaa, the applied date, while the final ordering uses
            ' buy_fecha.
            Filtro1 = "buy_fechaa BETWEEN '" & FechaFormatedYMD(fechaIni) & "' and '" & FechaFormatedYMD(FechaFin) & "'"

        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            ' The year options run from January 1 of fecha1's year to the Fin_del_Mes result for
            ' December of fecha2's year.
            Dim fechaIni As String = "01/01/" & MyDateInicio.Year
            Dim FechaFin As String = Fin_del_Mes("01/12/" & MyDatefin.Year)
            Filtro1 = "buy_fechaa BETWEEN '" & FechaFormatedYMD(fechaIni) & "' and '" & FechaFormatedYMD(FechaFin) & "'"

        ElseIf MyOpcion1 = "POR RANGO" Then


            ' The range option passes both strings unchanged.
            Filtro1 = " buy_fechaa BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"

        Else
            ' Any other option is treated as a single day: only fecha1 is used and fecha2 is
            ' ignored.
            If Me.cmbmoving.Text = "" Then
                Me.cmbmoving.Text = "HOY"
            End If
            Filtro1 = "buy_fechaa='" & FechaFormatedYMD(fecha1) & "'"
        End If
        '*-*-*-*-*-*-*-*-*-*-*-*-

        tl1.Text = ""
        Dim FiltroAplicadas As String = ""
        ' Criteria 0, 1 and 2 restrict Buy_conforma to that value; any other number removes the
        ' restriction. The label tl1 describes the result.
        Select Case MyCriterio1
            Case 0
                FiltroAplicadas = "and Buy_conforma=0"
                Me.tl1.Text = "Todas las compras sin Aplicar"
            Case 1
                FiltroAplicadas = "and Buy_conforma=1"
                Me.tl1.Text = "Todas las compras Aplicadas"
            Case 2
                FiltroAplicadas = "and Buy_conforma=2"
                Me.tl1.Text = "Todas las compras por Aplicar Luego"
            Case Else
                FiltroAplicadas = ""
                Me.tl1.Text = "Todas las compras"
        End Select

        '*-*-*-*-*-*-*-*-*-*-*-*-
        Dim Aplicacion As String = ""
        ' Only the supplier and duplicate modes wrap the text in % for a substring LIKE. The
        ' document, control and reference modes need an exact match.
        Dim ValorFiltro As String = Me.TxtFiltro.Text
        Select Case Me.LbFiltro.Text
            Case "Por proveedor"
                Aplicacion = " and buy_provnombre like @filtro"
                ValorFiltro = "%" & Me.TxtFiltro.Text & "%"
            Case "Por Documento"
                Aplicacion = " and buy_numerof = @filtro"
            Case "Por Control"
                Aplicacion = " and buy_ncontrol = @filtro"
            Case "Por Referencia"
                Aplicacion = " and buy_codigo = @filtro"
            Case "Por Duplicidad"
                Aplicacion = " and buy_numerof like @filtro"
                ValorFiltro = "%" & Me.TxtFiltro.Text & "%"
            Case Else
                Aplicacion = ""
        End Select
        '*-*-*-*-*-*-*-*-*-*-*-*-
        If Me.lblContadoCredito.Text = "Crédito" Then
            Aplicacion = Aplicacion & " and buy_conforma=1"
        ElseIf Me.lblContadoCredito.Text = "Contado" Then
            Aplicacion = Aplicacion & " and buy_conforma=0"
        End If
        '*-*-*-*-*-*-*-*-*-*-*-*-
        pb1.Value = 0

        ' On a failed connection the grid keeps its fresh columns but no rows, and the function
        ' returns False.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then


            Exit Function
        End If
        ' A new table on each call keeps earlier results from building up in MyData.
        MyData = New DataTable
        MyCommand.Connection = CoN
        pb1.Value = 0
        ' Only the filter text travels as a parameter. The date and status pieces are concatenated
        ' text.
        MyCommand.CommandText = "select * from lista_compras where " & Filtro1 & FiltroAplicadas & Aplicacion & " Order By buy_fecha Desc;"
        ' The command object is reused, so parameters from the previous call must be removed
        ' before @filtro is added again. @filtro is added even when no clause refers to it.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@filtro", ValorFiltro)

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dbcompra.Rows.Clear()
            ' The progress bar maximum equals the row count, and pb1.Value walks from 0 to
            ' count-1.
            pb1.Maximum = MyData.Rows.Count
            If MyData.Rows.Count > 0 Then
                For i = 0 To MyData.Rows.Count - 1
                    ' Text is converted implicitly to Double. A non-numeric value throws and lands
                    ' in the Catch.
                    Dim mytasa As Double = MyData.Rows(i).Item("buy_tasacambio").ToString
                    Dim mytasaMoneda As Double = 0
                    ' Val yields 0 for non-numeric currency codes before DevMonedaSTR maps them.
                    Dim monedaI As String = DevMonedaSTR(Val(MyData.Rows(i).Item("Buy_moneda").ToString))
                    Dim myTotalOrig As Double = MyData.Rows(i).Item("Buy_total").ToString
                    Dim idcompra As Integer = Val(MyData.Rows(i).Item("buypagoscode").ToString)
                    '-*-*-
                    Dim porcent As Double = 0
                    Dim FechaAplicada As String = FechaFormatedCustomFromYMD(MyData.Rows(i).Item("Buy_fechaa").ToString)
                    Dim [mybase] As Double = MyData.Rows(i).Item("Buy_basea1").ToString
                    ' The direct percentage is computed only when Buy_basea1 is positive. It
                    ' compares the three freight amounts plus Buy_baseimport against that base;
                    ' otherwise it stays 0.
                    If [mybase] > 0 Then
                        Dim f1 As Double = MyData.Rows(i).Item("Buy_flete1").ToString
                        Dim f2 As Double = MyData.Rows(i).Item("Buy_flete2").ToString
                        Dim f3 As Double = MyData.Rows(i).Item("Buy_flete3").ToString
                        Dim fi As Double = MyData.Rows(i).Item("Buy_baseimport").ToString
                        Dim totalGastos As Double = f1 + f2 + f3 + fi
                        porcent = DevPorcentDos([mybase], totalGastos)
                    End If
                    ' The total is converted to the other currency by dividing by the rate. For
                    ' example, a total of 500 at rate 4 gives 125 in column 18. A rate of 0 or
                    ' less leaves 0, which avoids dividing by zero.
                    If mytasa > 0 Then
                        mytasaMoneda = myTotalOrig / mytasa
                    End If

                    ' The values fill columns 0 to 22 in order. The rate goes into column 17 raw,
                    ' while the amounts go through My_Formati with decTot decimals.
                    Me.Dbcompra.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(i).Item("buy_fecha").ToString), _
                                   MyData.Rows(i).Item("buy_provnombre").ToString, _
                                   MyData.Rows(i).Item("buy_provrif").ToString, _
                                   MyData.Rows(i).Item("buy_numerof").ToString, _
                                   MyData.Rows(i).Item("buy_ncontrol").ToString, _
                                   MyData.Rows(i).Item("buy_codigo").ToString, _
                                   MyData.Rows(i).Item("buy_idprov").ToString, _
                                   FechaFormatedCustomFromYMD(MyData.Rows(i).Item("buy_fechavence").ToString), _
                                   monedaI, _
                                   DevSatusCompraSTR(Val(MyData.Rows(i).Item("Buy_status").ToString)), _
                                   DevSatusAplicationSTR(Val(MyData.Rows(i).Item("Buy_conforma").ToString)), _
                                   My_Formati(myTotalOrig, decTot, 1), _
                                   MyData.Rows(i).Item("Buy_usuario").ToString, _
                                   MyData.Rows(i).Item("Buy_equipo").ToString, _
                                   TipoDocCompraGastosSTR(Val(MyData.Rows(i).Item("Buy_doc").ToString)), _
                                   LoDevAmbitoSTR(Val(MyData.Rows(i).Item("Buy_ambito").ToString)), _
                                   My_Formati(MyData.Rows(i).Item("Buy_pagado").ToString, decTot, 1), _
                                   mytasa, My_Formati(mytasaMoneda, decTot, 1), _
                                    My_Formati(MyData.Rows(i).Item("Buy_indirects").ToString, decTot, 1), _
                                    My_Formati(porcent, decTot, 1), FechaAplicada, idcompra _
                                   )

                    pb1.Value = i
                    ' Only the first three cells are coloured, using RowCount-1 for the row just
                    ' added. Conforma 1 is white, 2 is light cyan, and any other value is light
                    ' blue.
                    If Val(MyData.Rows(i).Item("Buy_conforma").ToString) = 1 Then
                        Me.Dbcompra(0, Me.Dbcompra.RowCount - 1).Style.BackColor = Color.White

                        Me.Dbcompra(1, Dbcompra.RowCount - 1).Style.BackColor = _
             Color.White

                        Me.Dbcompra(2, Dbcompra.RowCount - 1).Style.BackColor = _
             Color.White
                    ElseIf Val(MyData.Rows(i).Item("Buy_conforma").ToString) = 2 Then

                        Me.Dbcompra(0, Me.Dbcompra.RowCount - 1).Style.BackColor = Color.LightCyan
                        Me.Dbcompra(1, Dbcompra.RowCount - 1).Style.BackColor = Color.LightCyan
                        Me.Dbcompra(2, Dbcompra.RowCount - 1).Style.BackColor = Color.LightCyan
                    Else
                        Me.Dbcompra(0, Me.Dbcompra.RowCount - 1).Style.BackColor = Color.LightBlue
                        Me.Dbcompra(1, Dbcompra.RowCount - 1).Style.BackColor = Color.LightBlue
                        Me.Dbcompra(2, Dbcompra.RowCount - 1).Style.BackColor = Color.LightBlue
                    End If

                Next
                pb1.Value = 0

            End If

            ' The connection is closed before SumarHistoricos runs.
            CN_Close(CoN)

            SumarHistoricos()
            CargarCompras = True
        Catch ex As Exception
            ' On error the grid may keep the rows added before the failure, and the function still
            ' returns False.
            CN_Close(CoN)
            MessageBox.Show(ex.Message, "Compras", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


End Class
