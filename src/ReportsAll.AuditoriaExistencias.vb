' Builds an inventory audit grid for products whose pden is not 1. It reads stock-movement and
' location quantities from the productos table, rebuilds an expected stock figure as opening
' balance plus inflows minus outflows, and compares it with the stock recorded across all
' locations. Each product gets one row with both figures, their difference and an "Okey" or
' "Falla" verdict. Rep_Product_AuditoriaEXT works through shared members: it opens CoN with
' ConectaLe, fills MyData through MyCommand and MyAdapter, writes into Lreports.dbh, closes CoN,
' and then calls SumaAuditoriaExis over the finished grid.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports DPFP
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Imaging
Partial Public Class ReportsAll

#Region "Reportes Existencias"


#Region "Reporte Auditoria de Existencias"

    ''' <summary>
    ''' Returns True when Lreports.dbh holds rows after SumaAuditoriaExis has run. It returns False
    ''' if the connection fails, if any step throws, or if every product was skipped.
    ''' </summary>
    Public Function Rep_Product_AuditoriaEXT() As Boolean

        ' Exit Function leaves the Boolean result at its default of False, so a failed connection
        ' looks the same to the caller as an empty report.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Function

        ' A fresh DataTable is created on each call so rows from an earlier report are not mixed
        ' into this one. The shared command is pointed at the connection that ConectaLe just
        ' opened.
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Only the columns used below are selected; pmedida appears twice in the list. Sorting by
        ' pdescribe gives the order in which rows are added to the grid.
        Dim sSQL As String = "select pcode,pdescribe,pmedida,pdepartamento,pexiste," & _
       "pdeposito1,pdeposito2,pdeposito3,pdeposito4," & _
    "pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10," & _
    "pcomprometido,pproduce,pinventarioinicial,pentradasx,psalidasx," & _
    "pajustadox,pproducido,pinproduce,ptrasladoenviado,pmedida from productos WHERE pden <> 1 order by pdescribe asc;"

        Try

            MyCommand.CommandText = sSQL
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            ' Columns and rows are cleared first because the grid is shared with other reports.
            ' The 22 columns must be added in this order, since Rows.Add below fills cells by
            ' position.
            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Codigo")
            Lreports.dbh.Columns.Add(1, "Producto")
            Lreports.dbh.Columns.Add(2, "Departamento")
            Lreports.dbh.Columns.Add(3, "Tipo")
            Lreports.dbh.Columns.Add(4, "Exis.Inicial")
            Lreports.dbh.Columns.Add(5, "IngresosxComp/Otr")
            Lreports.dbh.Columns.Add(6, "IngresosxProducc")
            Lreports.dbh.Columns.Add(7, "Total Ingresos")
            Lreports.dbh.Columns.Add(8, "SalidasxAjustes")
            Lreports.dbh.Columns.Add(9, "SalidasxProducc")
            Lreports.dbh.Columns.Add(10, "SalidasxVentas")
            Lreports.dbh.Columns.Add(11, "SalidasxTrasla")
            Lreports.dbh.Columns.Add(12, "Total Salidas")
            Lreports.dbh.Columns.Add(13, "Exis.Local")
            Lreports.dbh.Columns.Add(14, "Exis.Depositos")
            Lreports.dbh.Columns.Add(15, "Exis.Apartada")
            Lreports.dbh.Columns.Add(16, "Exis.EnProducc")
            Lreports.dbh.Columns.Add(17, "Exis.Comprmeti")
            Lreports.dbh.Columns.Add(18, "Total Existenc")
            Lreports.dbh.Columns.Add(19, "Exis.Cmprobada")
            Lreports.dbh.Columns.Add(20, "Exis.Fallida")
            Lreports.dbh.Columns.Add(21, "Result.Auditor")

            ' Columns 4 through 20 hold numbers and are right-aligned; column 21, the text
            ' verdict, keeps the default alignment.
            Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            Dim i As Integer
            Dim ladatos As Boolean = False

            For i = 0 To MyData.Rows.Count - 1
                Dim continuaentrada As Boolean = True
                ' Every quantity used in the arithmetic goes through the same chain. My_Formati is
                ' called in mode 0 with a format argument taken from DevFormatoUnidadINT for the
                ' product's pmedida, then the result goes through Reemplazardecimales and back to
                ' Double. The sums therefore work on values treated per unit, not on the raw
                ' column values.
                Dim SumaMasInicio As Double = CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pinventarioinicial").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0)))
                ' Inflows are pinproduce plus pentradasx.
                Dim ingresos_x_comp_dev As Double = CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pinproduce").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pentradasx").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0)))

                ' pajustadox and pproducido are summed first, because both count as outflows in
                ' the next line.
                Dim x_ajustes_produccion As Double = CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pajustadox").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pproducido").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0)))

                ' Total outflows are pajustadox, pproducido, psalidasx and ptrasladoenviado.
                Dim salidas_x_ventas_otr As Double = x_ajustes_produccion + CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("psalidasx").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                                CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("ptrasladoenviado").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0)))

                ' Lsuma adds the ten deposit columns. It is shown on its own in column 14 and is
                ' also part of Ltotal.
                Dim Lsuma As Double = CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito1").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito2").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito3").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito4").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito5").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito6").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito7").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito8").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito9").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pdeposito10").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0)))
                ' Ltotal is the stock actually recorded: pexiste plus pcomprometido plus pproduce
                ' plus every deposit.
                Dim Ltotal As Double = CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pexiste").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                 CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pcomprometido").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) +
                 CDbl(Reemplazardecimales(My_Formati(CDbl(MyData.Rows(i).Item("pproduce").ToString), CShort(DevFormatoUnidadINT(MyData.Rows(i).Item("pmedida").ToString)), 0))) + Lsuma


                ' Example: initial 10, inflows 5 and outflows 9 give an expected 6. With pexiste 2
                ' and deposits 2 (nothing committed or in production), Ltotal is 4, so
                ' DiferenciaExis is -2 and the row is marked "Falla".
                Dim calculoteorico As Double = SumaMasInicio + ingresos_x_comp_dev - salidas_x_ventas_otr
                Dim DiferenciaExis As Double = Ltotal - calculoteorico

                Dim Llvienta As String = "Okey"
                ' Any non-zero difference, in either direction, marks a failure. The comparison is
                ' exact on Double values, so even a tiny leftover after the per-unit handling
                ' counts as non-zero.
                If DiferenciaExis > 0 Or DiferenciaExis < 0 Then Llvienta = "Falla"

                ' A product is left out when these five figures add up to exactly zero. The test
                ' looks at the sum, not at each figure one by one.
                If SumaMasInicio + ingresos_x_comp_dev + salidas_x_ventas_otr + Lsuma + Ltotal = 0 Then continuaentrada = False


                Dim Lonumerinho2 As Integer = 0
                ' The format argument used for display is 0 when pmedida equals DevUniMedidaStr(0)
                ' and 3 for any other unit. It is passed to My_Formati in mode 1 for every numeric
                ' cell.
                If MyData.Rows(i).Item("pmedida").ToString <> DevUniMedidaStr(0) Then Lonumerinho2 = 3
                If continuaentrada = True Then
                    ' The individual movement cells apply Reemplazardecimales directly to the raw
                    ' column text, so they can differ slightly from the per-unit values used in
                    ' the totals. The order of arguments must match the column order set up above.
                    Lreports.dbh.Rows.Add(MyData.Rows(i).Item("pcode").ToString,
                                          MyData.Rows(i).Item("pdescribe").ToString,
                                          MyData.Rows(i).Item("pdepartamento").ToString,
                                          MyData.Rows(i).Item("pmedida").ToString,
                                           My_Formati(SumaMasInicio, CShort(Lonumerinho2), 1),
                                        My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pentradasx").ToString)), CShort(Lonumerinho2), 1),
                                           My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pinproduce").ToString)), CShort(Lonumerinho2), 1),
                                           My_Formati(ingresos_x_comp_dev, CShort(Lonumerinho2), 1),
                                           My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pajustadox").ToString)), CShort(Lonumerinho2), 1),
                                           My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pproducido").ToString)), CShort(Lonumerinho2), 1),
                                           My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("psalidasx").ToString)), CShort(Lonumerinho2), 1),
                                           My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("ptrasladoenviado").ToString)), CShort(Lonumerinho2), 1),
                                           My_Formati(salidas_x_ventas_otr, CShort(Lonumerinho2), 1),
                                              My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pexiste").ToString)), CShort(Lonumerinho2), 1),
                                          My_Formati(Lsuma, CShort(Lonumerinho2), 1),
                                               0,
                                               My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pproduce").ToString)), CShort(Lonumerinho2), 1),
                                               My_Formati(CDbl(Reemplazardecimales(MyData.Rows(i).Item("pcomprometido").ToString)), CShort(Lonumerinho2), 1),
                                               My_Formati(Ltotal, CShort(Lonumerinho2), 1),
                                          My_Formati(calculoteorico, CShort(Lonumerinho2), 1),
                                          My_Formati(DiferenciaExis, CShort(Lonumerinho2), 1),
                                          Llvienta
                                           )
                End If
            Next

            ' The connection is closed before SumaAuditoriaExis runs, so that routine works only
            ' on the grid contents and not on the database.
            Call CN_Close(CoN)

            ' This runs after the loop so that it sees every row that was added.
            Call SumaAuditoriaExis()

            ' The row count is read after SumaAuditoriaExis, so it includes anything that routine
            ' adds to the grid.
            If Lreports.dbh.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            ' Any exception, for example a column value that CDbl cannot convert, ends the whole
            ' report here. Rows added before the failing product stay in the grid, but the
            ' function still returns False.
            Call CN_Close(CoN)
            Return False
        End Try

    End Function

#End Region

#End Region


End Class
