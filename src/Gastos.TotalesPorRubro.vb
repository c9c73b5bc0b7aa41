Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    Public Function PreparaCosas(Fecha1 As String, Fecha2 As String, MyOpcion1 As String) As Boolean
        Dim fecha1DB As String, fecha2DB As String

        HistoricoB_Suma()
        DBPrepara.Columns.Clear()

        DBPrepara.Columns.Add(0, "Fecha")
        DBPrepara.Columns.Add(1, "Proveedor")
        DBPrepara.Columns.Add(2, IDpais.ToString)
        DBPrepara.Columns.Add(3, "Descripción")
        DBPrepara.Columns.Add(4, "Docmto. #")
        DBPrepara.Columns.Add(5, "Control #")
        DBPrepara.Columns.Add(6, "Referencia")
        DBPrepara.Columns.Add(7, "Total " & Mone.ToString)
        DBPrepara.Columns.Add(8, "Total " & Monex1.ToString)
        DBPrepara.Columns.Add(9, "T. Cambio " & Mone.ToString)

        DBPrepara.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        DBPrepara.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DBPrepara.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dim Fecha_1 As Date = Fecha1
        Dim Fecha_2 As Date = Fecha2
        Dim wMonedaReport As String

        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            fecha1DB = "01/" + Format(Fecha_1.Month, "00") + "/" + CStr(Fecha_1.Year)
            fecha2DB = Fin_del_Mes(Format(Fecha_2.Day, "00") + "/" + Format(Fecha_2.Month, "00") + "/" + CStr(Fecha_2.Year))
            wMonedaReport = "gfechaa BETWEEN '" & FechaFormatedYMD(fecha1DB) & "' and '" + FechaFormatedYMD(fecha2DB) + "'"
        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            fecha1DB = "01/01/" & CStr(Fecha_1.Year)
            fecha2DB = Fin_del_Mes("01/12/" + CStr(Fecha_2.Year))
            wMonedaReport = "gfechaa BETWEEN '" & FechaFormatedYMD(fecha1DB) & "' and '" + FechaFormatedYMD(fecha2DB) + "'"
        ElseIf MyOpcion1 = "POR RANGO" Then
            wMonedaReport = "gfechaa BETWEEN '" & FechaFormatedYMD(Fecha1) & "' and '" + FechaFormatedYMD(Fecha2) + "'"
        Else
            If cmbmoving.Text = "" Then cmbmoving.Text = "HOY"
            wMonedaReport = "gfechaa='" & FechaFormatedYMD(Fecha1) & "'"
        End If

        If lblpordonde.Text = "Fiscales" Then
            wMonedaReport = wMonedaReport & " and gfiscal =1"
        ElseIf lblpordonde.Text = "No fiscales" Then
            wMonedaReport = wMonedaReport & " and gfiscal =0"
        End If

        If cmbtiposall.Text = "0 - Todos" Or cmbtiposall.Text = "" Then
        Else
            wMonedaReport = wMonedaReport + " and gstatus='" & Replace(Replace(Microsoft.VisualBasic.Left(cmbtiposall.Text, 15), "\", "\\"), "'", "''") & "'"
        End If

        tl1.Text = ""
        pb1.Value = 0

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            PreparaCosas = False
            Exit Function
        End If
        MyData = New DataTable

        MyCommand.Connection = CoN
        pb1.Value = 0
        MyCommand.CommandText = "select * from lista_gastos where " + wMonedaReport + " order by gstatus asc,gfecha asc"
        MyAdapter.SelectCommand = MyCommand

        Try
            MyAdapter.Fill(MyData)

            DBPrepara.Rows.Clear()
            pb1.Maximum = MyData.Rows.Count

            Dim StatusHizo As String = ""
            Dim TotalHizoBs As Double = 0
            Dim TotalHizoDls As Double = 0
            Dim TotalHizoPesos As Double = 0
            Dim TotalFilasSuma As Integer = 0
            Dim PuedeGuardar As Boolean = False

            If MyData.Rows.Count > 0 Then
                For f1 As Integer = 0 To MyData.Rows.Count - 1
                    Dim StatusFac As String = MyData.Rows(f1)("gstatus").ToString
                    Dim TotalFac As Double = CDbl(MyData.Rows(f1)("gbtotal").ToString)
                    Dim TotalFac1 As Double = 0
                    Dim Monedita As String = DevMonedaSTR(Val(MyData.Rows(f1)("gmoneda").ToString))
                    Dim ValorCambioPV As Double = My_Formati(CDbl(MyData.Rows(f1)("gtasacambio").ToString), decTot, 1)

                    If Monedita <> Mone.ToString Then
                        TotalFac1 = PriceInDifMoneyDownS(TotalFac, ValorCambioPV)
                    End If

                    If StatusHizo = "" And f1 = 0 Then
                        StatusHizo = StatusFac
                        DBPrepara.Rows.Add("", "", "", "<Bfont=5>" & StatusHizo, "", "", "", "", "", "")
                    End If

                    If StatusHizo <> StatusFac Then
                        Dim TcambioPROM As Double = TotalHizoPesos / TotalFilasSuma
                        Dim TBsPROM As Double = PriceInDifMoneyDownS(TotalHizoBs, TcambioPROM)

                        DBPrepara.Rows.Add("", "", "", "<Bfont=1>Totales " & StatusHizo, "", "", "", My_Formati(TotalHizoBs, decTot, 1), My_Formati(TBsPROM, decTot, 1), My_Formati(TcambioPROM, decTot, 1))
                        DBPrepara.Rows.Add("", "", "", "", "", "", "", "", "", "")

                        StatusHizo = StatusFac
                        DBPrepara.Rows.Add("", "", "", "<Bfont=5>" & StatusHizo, "", "", "", "", "", "")
                        TotalHizoDls += TotalHizoBs
                        TotalHizoBs = 0
                        TotalHizoPesos = 0
                        TotalFilasSuma = 0
                    End If

                    TotalHizoBs += TotalFac
                    TotalHizoPesos += ValorCambioPV
                    TotalFilasSuma += 1

                    DBPrepara.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(f1)("gfecha").ToString), MyData.Rows(f1)("gprovnombre").ToString, MyData.Rows(f1)("gprovrif").ToString, MyData.Rows(f1)("gdescribe").ToString, MyData.Rows(f1)("gnumerof").ToString, MyData.Rows(f1)("gncontrol").ToString, MyData.Rows(f1)("gref").ToString, My_Formati(TotalFac, decTot, 1), My_Formati(TotalFac1, decTot, 1), My_Formati(ValorCambioPV, decTot, 1))

                    If f1 = MyData.Rows.Count - 1 Then
                        Dim TcambioPROM As Double = TotalHizoPesos / TotalFilasSuma
                        Dim TBsPROM As Double = PriceInDifMoneyDownS(TotalHizoBs, TcambioPROM)

                        DBPrepara.Rows.Add("", "", "", "<Bfont=1>Totales " & StatusHizo, "", "", "", My_Formati(TotalHizoBs, decTot, 1), My_Formati(TBsPROM, decTot, 1), My_Formati(TcambioPROM, decTot, 1))
                        TotalHizoDls += TotalHizoBs
                    End If

                    pb1.Value = f1
                    PuedeGuardar = True

                Next
                pb1.Value = 0

                HistoricoB_Suma()

                PreparaCosas = True

            End If
            CN_Close(CoN)

        Catch ex As Exception
            CN_Close(CoN)
            PreparaCosas = False
        End Try
    End Function

    Private Sub Tlbutton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlbutton1.Click
        If btnaplica.Enabled = True Then
            MsgBox("¡Se esta procesando un gasto en este momento!", MsgBoxStyle.Exclamation, "Gastos / Servicios")
            Exit Sub
        End If

        CargarGastos(date1.Text, date2.Text, cmbmoving.Text)
    End Sub

    Private Sub btnrevisar_Click(sender As Object, e As EventArgs) Handles btnrevisar.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub

        HrespA = False

        Seguro(15, lblopcione.Text + " " + lblpordonde.Text)
        If HrespA = False Then Exit Sub

        Dim ArchC As New SaveFileDialog
        ArchC.Title = "Exportar todos los gastos"
        ArchC.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try
            If ArchC.ShowDialog = Windows.Forms.DialogResult.OK Then
                If ExportarReporteS(Dbcompra, lblopcione.Text + " " + lblpordonde.Text, ArchC.FileName, "", vbTab, False) = True Then
                    MsgBox("¡Lista de Gastos Exportada satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("¡No se pudo exportar la lista de gastos!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub TlSeePayWay_Click(sender As Object, e As EventArgs) Handles TlSeePayWay.Click
        If Val(LblCompran.Text) = 0 Then Exit Sub
        If FormIsOpenYet("PagoProveedores") = True Then
            MsgBox("El Módulo de pago a proveedores se encuentra abierto desde otra función", MsgBoxStyle.Exclamation, "Módulo abierto desde otra función")
            Exit Sub
        End If

        PagoProveedores.PrepararEntorno(2, Val(txtidprov.Text), Val(LblCompran.Text), 2, LoDevConditionINT(cmbcondicion.Text), txtdateemite.Text)

        PagoProveedores.ShowDialog()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        tlnew.PerformClick()
    End Sub

    Friend Function BuscarProveedor(Bfind As String, Op As Short) As Boolean
        If Bfind = "" Then
            BuscarProveedor = False
            Exit Function
        End If

        Try
            Dim DatoMyProvNow As Boolean = False
            Dim SearchText As String = ObtenerDatosdeProveedores(Bfind, Op)

            txtprov.Text = ""
            txtrifprov.Text = ""
            txtidprov.Text = ""

            LblSaldoFavProveedor.Text = 0

            If SearchText <> "" Then
                Dim MyProv() As String, SaldoProPesos As Double = 0, SaldoProDls As Double = 0, SaldoProBs As Double = 0

                MyProv = Split(SearchText, "|")

                txtprov.Text = MyProv(1)
                txtrifprov.Text = MyProv(2)
                txtidprov.Text = Val(MyProv(0))

                If IsNumeric(MyProv(6)) = True Then SaldoProPesos = MyProv(6)
                If IsNumeric(MyProv(7)) = True Then SaldoProDls = MyProv(7)
                If IsNumeric(MyProv(8)) = True Then SaldoProBs = MyProv(8)

                Dim SaldoProDls1 As Double = 0
                Dim SaldoProBs1 As Double = 0

                If SaldoProDls > 0 Then SaldoProDls1 = PriceInDifMoneyUPS(SaldoProDls, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                If SaldoProBs > 0 Then SaldoProBs1 = PriceInDifMoneyUPS(SaldoProBs, DevMonedaValorcambioInternaDBL(Monex2.ToString))

                LblSaldoFavProveedor.Text = My_Formati(SaldoProPesos + SaldoProDls1 + SaldoProBs1, decTot, 1)

                DatoMyProvNow = True
            End If

            BuscarProveedor = DatoMyProvNow

        Catch ex As Exception
            LblSaldoFavProveedor.Text = 0
            BuscarProveedor = False
        End Try
    End Function

End Class
