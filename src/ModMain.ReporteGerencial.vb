' Builds a pipe-delimited management summary of the inventory from every product row whose pden is
' not 1, and writes it to a .Res text file under the Data folder. ReporteGerencialInventarioAll
' loads the rows into the module's shared MyData table. For each row it converts the cost and two
' sale prices through the currency helpers and can strip tax from the prices. It then adds the
' row's quantities and money values into one of four accumulator arrays, chosen by the row's
' pmedida text. After the loop it writes six sections: movements, movement costs, current stock,
' current costs, gross sale prices and profit. Each section has a heading, a header row, four
' group rows and a combined row. The result is True once the file is closed, and False when the
' connection step fails or an exception is thrown.
Imports Core
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Drawing.Image
Imports System.Drawing.Drawing2D
Partial Module ModMain

    ''' <summary>
    ''' Reporte gerencial de inventario general
    ''' </summary>
    Friend Function ReporteGerencialInventarioAll(ByVal nfile As String) As Boolean

        ' The path is a plain concatenation of RutaMain, EmpFolder and a fixed Data\rgiAll prefix,
        ' so nfile only changes the file name: nfile "7" yields ...Data\rgiAll7.Res. EmpFolder has
        ' to end in a separator for Data to fall inside it.
        Dim RutaD As String = RutaMain.ToString + EmpFolder + "Data\rgiAll" + nfile + ".Res"
        ' One builder serves every section; each section clears it with sb.Length = 0 before
        ' appending, so no text carries over from one PrintLine call to the next.
        Dim sb As New System.Text.StringBuilder
        ' When ConectaLe reports failure, Exit Function leaves the Boolean result at its default
        ' of False, and no file is opened or truncated.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Function
        End If
        ' MyData is module-level state and is replaced here, so whatever table another routine
        ' left in it is dropped; the rows read below live only in this new table.
        MyData = New System.Data.DataTable
        ' The shared command is re-pointed at CoN on every call, so the query below runs on CoN no
        ' matter what the command was last used for.
        MyCommand.Connection = CoN
        ' Only the columns read in the loop are selected, and rows with pden equal to 1 are left
        ' out. The ORDER BY on pdescribe does not change any total, because every row is only
        ' added into sums.
        MyCommand.CommandText = "select pcode, pventa1, pventa2, pmedida, pexiste, pdeposito1, pdeposito2, " +
                                "pdeposito3, pdeposito4, pdeposito5, pdeposito6, pdeposito7, pdeposito8, " +
                                "pdeposito9, pdeposito10, pcomprometido, pproduce, pcostoinventi, pentradasx, " +
                                "psalidasx, pajustadox, ptotalentradas, ptotalsalidas, " +
                                "ptotalajustado, pinventarioinicial, pcosto, pinproduce, ptotinproduce, " +
                                "pproducido, ptotalproducido, pmoneydif, piva FROM productos WHERE pden <> 1 order By pdescribe ASC;"

        ' Everything from the fill to the last PrintLine sits in one Try. A failure in the query,
        ' the file open, a conversion or any helper call skips the rest of the report and lands in
        ' the Catch.
        Try
            ' The adapter is bound to the shared command, so Fill executes the query text that was
            ' just assigned.
            MyAdapter.SelectCommand = MyCommand
            ' Fill adds the result rows to the new, empty MyData; an empty result is not an error.
            MyAdapter.Fill(MyData)

            ' File number 1 is fixed, and OpenMode.Output creates the file or truncates an
            ' existing one. The previous report at this path is therefore erased even when no rows
            ' follow. If file number 1 is already open elsewhere, the open throws and the function
            ' returns False.
            FileOpen(1, RutaD, OpenMode.Output)
            ' With no product rows this block is skipped, an empty file is left behind, and the
            ' function still returns True.
            If MyData.Rows.Count > 0 Then
                Dim j As Integer
                ' Each array is declared with upper bound 26, so it has slots 0 to 26. The loop
                ' uses slots 0 to 22 with a fixed meaning per index: 0 pexiste; 1 deposits 1 to
                ' 10; 2 and 3 zero; 4 apartado; 5 comprometido; 6 pproduce; 7 total stock; 8 to 12
                ' the stored totals; 13 pcostoinventi; 14 to 16 entries, production entries and
                ' exits; 17 to 19 cost and two prices times stock; 20 adjusted; 21 produced; 22
                ' initial quantity.
                Dim entradasAron(26) As Double
                ' entradasAron holds the Else-branch rows whose GrupoMedida stays 0 and is printed
                ' as the KILOGRAMOS row; salidasAron holds the rows with GrupoMedida 1 and is
                ' printed as LITROS.
                Dim salidasAron(26) As Double
                ' productionAron holds only rows whose pmedida equals DevUniMedidaStr(6) and is
                ' printed as the METROS row.
                Dim productionAron(26) As Double
                ' ajustesAron holds only rows whose pmedida equals DevUniMedidaStr(0) and is
                ' printed as the UNIDAD row.
                Dim ajustesAron(26) As Double
                ' A single pass over the rows: each row's values are parsed, converted and added
                ' to exactly one of the four arrays, picked by its pmedida text.
                For j = 0 To MyData.Rows.Count - 1
                    ' Val reads the leading numeric part of the text and gives 0 for empty or
                    ' non-numeric text. Assigning the Double to Int16 rounds it, and a value
                    ' outside the Int16 range raises an overflow that ends the report through the
                    ' Catch.
                    Dim Mymnea As Int16 = Val(MyData.Rows(j).Item("pmoneydif").ToString)
                    ' The tax code is read the same way into an Int32, so an empty piva gives code
                    ' 0. It is used only to look up the rate that feeds the price divisor below.
                    Dim Mmyivpro As Int32 = Val(MyData.Rows(j).Item("piva").ToString)

                    ' Every quantity and money column is read as text and converted by
                    ' Reemplazardecimales; pinventarioinicial ends up in slot 22, the first column
                    ' of the movement section.
                    Dim Cantidad_Ajx_Year As Double = Reemplazardecimales(MyData.Rows(j).Item("pinventarioinicial").ToString)
                    ' pexiste is kept apart from the ten deposits: it fills slot 0, the Existencia
                    ' Local column, while the deposits are added together into slot 1.
                    Dim Cantidad_InS_Deposito00 As Double = Reemplazardecimales(MyData.Rows(j).Item("pexiste").ToString)
                    Dim Cantidad_InS_Deposito01 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito1").ToString)
                    Dim Cantidad_InS_Deposito02 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito2").ToString)
                    Dim Cantidad_InS_Deposito03 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito3").ToString)
                    Dim Cantidad_InS_Deposito04 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito4").ToString)
                    Dim Cantidad_InS_Deposito05 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito5").ToString)
                    Dim Cantidad_InS_Deposito06 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito6").ToString)
                    Dim Cantidad_InS_Deposito07 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito7").ToString)
                    Dim Cantidad_InS_Deposito08 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito8").ToString)
                    Dim Cantidad_InS_Deposito09 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito9").ToString)
                    Dim Cantidad_InS_Deposito10 As Double = Reemplazardecimales(MyData.Rows(j).Item("pdeposito10").ToString)
                    ' Apartado has no source column in the query, so it is fixed at 0 and adds
                    ' nothing to slot 4 or to any total.
                    Dim Cantidad_InS_Apartado As Double = 0
                    Dim Cantidad_InS_Comprometido As Double = Reemplazardecimales(MyData.Rows(j).Item("pcomprometido").ToString)
                    Dim Cantidad_InS_Produce As Double = Reemplazardecimales(MyData.Rows(j).Item("pproduce").ToString)
                    ' The row's total stock adds pexiste, all ten deposits, apartado, comprometido
                    ' and pproduce. Example: pexiste 10, deposit 1 at 5, comprometido 2 and the
                    ' rest 0 gives 17. In the two direct branches slots 17 to 19 multiply the cost
                    ' and prices by this total.
                    Dim Cantidad_InS_Local_Total As Double = Cantidad_InS_Deposito00 + Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 +
                                                    Cantidad_InS_Deposito03 + Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 +
                                                    Cantidad_InS_Deposito06 + Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 +
                                                    Cantidad_InS_Deposito09 + Cantidad_InS_Deposito10 + Cantidad_InS_Apartado +
                                                    Cantidad_InS_Comprometido + Cantidad_InS_Produce

                    ' These five period movements are the only movement figures that the unit
                    ' conversion below scales. The stored totals read next are added unchanged in
                    ' every branch and are printed in the cost section with currency headers.
                    Dim CAjx_InE_Ingresos As Double = Reemplazardecimales(MyData.Rows(j).Item("pentradasx").ToString)
                    Dim CAjx_InE_IngProduce As Double = Reemplazardecimales(MyData.Rows(j).Item("pinproduce").ToString)
                    Dim CAjx_InE_Salidas As Double = Reemplazardecimales(MyData.Rows(j).Item("psalidasx").ToString)
                    Dim CAjx_InE_Ajustados As Double = Reemplazardecimales(MyData.Rows(j).Item("pajustadox").ToString)
                    Dim CAjx_InE_Produce As Double = Reemplazardecimales(MyData.Rows(j).Item("pproducido").ToString)

                    Dim CAjx_InE_Ingresos_Total As Double = Reemplazardecimales(MyData.Rows(j).Item("ptotalentradas").ToString)
                    Dim CAjx_InE_Salidas_Total As Double = Reemplazardecimales(MyData.Rows(j).Item("ptotalsalidas").ToString)
                    Dim CAjx_InE_Ajustados_Total As Double = Reemplazardecimales(MyData.Rows(j).Item("ptotalajustado").ToString)
                    Dim CAjx_InE_Produce_Total As Double = Reemplazardecimales(MyData.Rows(j).Item("ptotalproducido").ToString)
                    Dim CAjx_InE_Inproduce_Total As Double = Reemplazardecimales(MyData.Rows(j).Item("ptotinproduce").ToString)

                    ' pcostoinventi goes to slot 13, which the cost section prints as the
                    ' initial-cost column; pcosto, pventa1 and pventa2 feed slots 17 to 19 after
                    ' conversion.
                    Dim Costox_Tot_Inicial As Double = Reemplazardecimales(MyData.Rows(j).Item("pcostoinventi").ToString)
                    Dim Costo_Ultimo_Producto As Double = Reemplazardecimales(MyData.Rows(j).Item("pcosto").ToString)
                    Dim Precio_b04_Producto As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa1").ToString)
                    Dim Precio_b05_Producto As Double = Reemplazardecimales(MyData.Rows(j).Item("pventa2").ToString)

                    ' The cost and both sale prices each go through PriceInDifMoneyUPS with the
                    ' value DevMonedaValorcambioInternaDBL returns for the row's pmoneydif code.
                    ' Every later product and sum uses these converted values, and the same lookup
                    ' runs three times per row.
                    Costo_Ultimo_Producto = PriceInDifMoneyUPS(Costo_Ultimo_Producto, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Mymnea)))
                    Precio_b04_Producto = PriceInDifMoneyUPS(Precio_b04_Producto, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Mymnea)))
                    Precio_b05_Producto = PriceInDifMoneyUPS(Precio_b05_Producto, DevMonedaValorcambioInternaDBL(DevMonedaSTR(Mymnea)))
                    ' The rate for the row's piva code is fetched even when yesIva is False; it is
                    ' read only inside the branch below.
                    Dim TaxesDiferenciales2 As Double = DevTaxNowValorDbl(DevTaxNameSTR(Mmyivpro))

                    ' Only when yesIva is set are both prices divided before being multiplied by
                    ' stock, so slots 18 and 19 hold tax-free amounts in that case. With yesIva
                    ' False they keep the currency-converted values. The cost is never divided.
                    If yesIva Then
                        ' The divisor is built as text. The rate is formatted with two integer and
                        ' two decimal digits, its comma or period is dropped, "1." is put in front,
                        ' and Val reads the result with a period as the decimal point. A rate of 16
                        ' gives "16,00" or "16.00", which becomes "1.1600", so 1.16; 12.5 gives
                        ' 1.125. A rate of 8 gives 1.08 and a rate
                        ' of 0 gives 1. The divisor equals 1 + rate/100 only while the rate stays
                        ' below 100.
                        Precio_b04_Producto = My_Formati(Precio_b04_Producto / Val("1." & Replace(Replace(Format(TaxesDiferenciales2, "00.00"), ",", ""), ".", "")), decTot, 0)
                        ' Sale price 2 uses the same text-built divisor, so with a rate of 16 a
                        ' price of 116 becomes 116 / 1.16 = 100 before My_Formati rounds it with
                        ' decTot.
                        Precio_b05_Producto = My_Formati(Precio_b05_Producto / Val("1." & Replace(Replace(Format(TaxesDiferenciales2, "00.00"), ",", ""), ".", "")), decTot, 0)
                    End If

                    ' Cases are compared as exact strings against DevUniMedidaStr results, in
                    ' order, and the first match wins. A unit equal to DevUniMedidaStr(0) or
                    ' DevUniMedidaStr(6) therefore never reaches the conversion table in the Else
                    ' branch.
                    Select Case MyData.Rows(j).Item("pmedida").ToString
                        ' Rows in this unit are added without any scaling, so their quantities and
                        ' their cost and price products use the values exactly as read and
                        ' converted above.
                        Case DevUniMedidaStr(0)
                            ajustesAron(22) += Cantidad_Ajx_Year
                            ajustesAron(0) += Cantidad_InS_Deposito00
                            ajustesAron(1) += (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 + Cantidad_InS_Deposito04 +
                                                Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 + Cantidad_InS_Deposito07 +
                                                Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 + Cantidad_InS_Deposito10)
                            ' Slots 2 and 3 receive zero in every branch, so the Deposito 2 and
                            ' Deposito 3 columns of the stock section always print 0.
                            ajustesAron(2) += 0
                            ajustesAron(3) += 0
                            ajustesAron(4) += Cantidad_InS_Apartado
                            ajustesAron(5) += Cantidad_InS_Comprometido
                            ajustesAron(6) += Cantidad_InS_Produce
                            ' Slot 7 takes the unscaled row total; the movement section prints it
                            ' as Existencia Actual and the stock section as Total Exstencias.
                            ajustesAron(7) += Cantidad_InS_Local_Total

                            ' Slots 8 to 13 take the stored totals and pcostoinventi; the cost
                            ' section prints them in the order 13, 8, 12, 9, 11, 10.
                            ajustesAron(8) += CAjx_InE_Ingresos_Total
                            ajustesAron(9) += CAjx_InE_Salidas_Total
                            ajustesAron(10) += CAjx_InE_Ajustados_Total
                            ajustesAron(11) += CAjx_InE_Produce_Total
                            ajustesAron(12) += CAjx_InE_Inproduce_Total
                            ajustesAron(13) += Costox_Tot_Inicial

                            ' Slots 14 to 16, 20 and 21 are the period movements printed in the
                            ' movement section; slot 20 comes from pajustadox and slot 21 from
                            ' pproducido.
                            ajustesAron(14) += CAjx_InE_Ingresos
                            ajustesAron(15) += CAjx_InE_IngProduce
                            ajustesAron(16) += CAjx_InE_Salidas

                            ajustesAron(20) += CAjx_InE_Ajustados
                            ajustesAron(21) += CAjx_InE_Produce

                            ' The cost value is unit cost times the row's total stock. Example:
                            ' cost 2.5 and stock 17 adds 42.5 to slot 17, and slots 18 and 19 do
                            ' the same with the two prices.
                            ajustesAron(17) += Costo_Ultimo_Producto * Cantidad_InS_Local_Total
                            ajustesAron(18) += Precio_b04_Producto * Cantidad_InS_Local_Total
                            ajustesAron(19) += Precio_b05_Producto * Cantidad_InS_Local_Total

                        ' This is the second directly added unit. It uses the same slot layout
                        ' with no scaling and is accumulated into productionAron.
                        Case DevUniMedidaStr(6)
                            productionAron(22) += Cantidad_Ajx_Year
                            productionAron(0) += Cantidad_InS_Deposito00
                            productionAron(1) += (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 + Cantidad_InS_Deposito04 +
                                                Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 + Cantidad_InS_Deposito07 +
                                                Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 + Cantidad_InS_Deposito10)
                            productionAron(2) += 0
                            productionAron(3) += 0
                            productionAron(4) += Cantidad_InS_Apartado
                            productionAron(5) += Cantidad_InS_Comprometido
                            productionAron(6) += Cantidad_InS_Produce
                            productionAron(7) += Cantidad_InS_Local_Total

                            productionAron(8) += CAjx_InE_Ingresos_Total
                            productionAron(9) += CAjx_InE_Salidas_Total
                            productionAron(10) += CAjx_InE_Ajustados_Total
                            productionAron(11) += CAjx_InE_Produce_Total
                            productionAron(12) += CAjx_InE_Inproduce_Total
                            productionAron(13) += Costox_Tot_Inicial

                            productionAron(14) += CAjx_InE_Ingresos
                            productionAron(15) += CAjx_InE_IngProduce
                            productionAron(16) += CAjx_InE_Salidas

                            productionAron(20) += CAjx_InE_Ajustados
                            productionAron(21) += CAjx_InE_Produce

                            productionAron(17) += Costo_Ultimo_Producto * Cantidad_InS_Local_Total
                            productionAron(18) += Precio_b04_Producto * Cantidad_InS_Local_Total
                            productionAron(19) += Precio_b05_Producto * Cantidad_InS_Local_Total
                        ' Every other unit string lands here, including text that matches no
                        ' DevUniMedidaStr entry. Quantities are copied into local variables and
                        ' may be scaled by the inner Select. The row then goes to entradasAron
                        ' when GrupoMedida stays 0, or to salidasAron when a case sets it to 1.
                        Case Else
                            ' GrupoMedida starts at 0, so a unit matching none of the inner cases
                            ' is added to entradasAron with its quantities unscaled.
                            Dim GrupoMedida As Int16 = 0
                            Dim GrupoMedidaCostos As Double = 0
                            Dim Cantidad_InS_Local_Total_Local As Double
                            ' The _Local copies start as the raw values, and the inner cases
                            ' overwrite them only when a unit needs scaling. Cases that set only
                            ' GrupoMedida therefore leave the quantities as read.
                            Dim Cantidad_Ajx_Year_Local As Double = Cantidad_Ajx_Year
                            Dim Cantidad_InS_Deposito00_Local As Double = Cantidad_InS_Deposito00
                            Dim Cantidad_InS_Deposito_Local As Double = Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 +
                                                                        Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 +
                                                                        Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 +
                                                                        Cantidad_InS_Deposito10
                            Dim Cantidad_InS_Apartado_Local As Double = Cantidad_InS_Apartado
                            Dim Cantidad_InS_Comprometido_Local As Double = Cantidad_InS_Comprometido
                            Dim Cantidad_InS_Produce_Local As Double = Cantidad_InS_Produce
                            Dim CAjx_InE_Ingresos_Local As Double = CAjx_InE_Ingresos
                            Dim CAjx_InE_Salidas_Local As Double = CAjx_InE_Salidas
                            Dim CAjx_InE_IngProduce_Local As Double = CAjx_InE_IngProduce
                            Dim CAjx_InE_Ajustados_Local As Double = CAjx_InE_Ajustados
                            Dim CAjx_InE_Produce_Local As Double = CAjx_InE_Produce
                            Select Case MyData.Rows(j).Item("pmedida").ToString
                                ' DevUniMedidaStr(3) and (8) keep the quantities and use group 0.
                                ' (1) divides by 1000 and uses group 0. (4) keeps the quantities
                                ' and uses group 1. (5) and (9) divide by 1000 and use group 1.
                                ' (7) divides by 33.814 and (2) multiplies by 3.785, both in group
                                ' 1.
                                Case DevUniMedidaStr(3)
                                    GrupoMedidaCostos = 0
                                    GrupoMedida = 0
                                Case DevUniMedidaStr(1)
                                    GrupoMedida = 0
                                    ' The division by 1000 covers the initial quantity, every
                                    ' stock part and every period movement; for example, 2500
                                    ' becomes 2.5. The stored totals, pcostoinventi, cost and
                                    ' prices are left as read.
                                    Cantidad_Ajx_Year_Local = Cantidad_Ajx_Year / 1000
                                    Cantidad_InS_Deposito00_Local = Cantidad_InS_Deposito00 / 1000
                                    Cantidad_InS_Deposito_Local = (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 +
                                                                        Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 +
                                                                        Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 +
                                                                        Cantidad_InS_Deposito10) / 1000
                                    Cantidad_InS_Apartado_Local = Cantidad_InS_Apartado / 1000
                                    Cantidad_InS_Comprometido_Local = Cantidad_InS_Comprometido / 1000
                                    Cantidad_InS_Produce_Local = Cantidad_InS_Produce / 1000
                                    CAjx_InE_Ingresos_Local = CAjx_InE_Ingresos / 1000
                                    CAjx_InE_Salidas_Local = CAjx_InE_Salidas / 1000
                                    CAjx_InE_IngProduce_Local = CAjx_InE_IngProduce / 1000
                                    CAjx_InE_Ajustados_Local = CAjx_InE_Ajustados / 1000
                                    CAjx_InE_Produce_Local = CAjx_InE_Produce / 1000

                                Case DevUniMedidaStr(4)
                                    ' This case keeps all quantities unscaled, so these rows
                                    ' differ from DevUniMedidaStr(3) rows only in going to
                                    ' salidasAron instead of entradasAron.
                                    GrupoMedida = 1

                                Case DevUniMedidaStr(5)
                                    GrupoMedida = 1
                                    Cantidad_Ajx_Year_Local = Cantidad_Ajx_Year / 1000
                                    Cantidad_InS_Deposito00_Local = Cantidad_InS_Deposito00 / 1000
                                    Cantidad_InS_Deposito_Local = (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 +
                                                                        Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 +
                                                                        Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 +
                                                                        Cantidad_InS_Deposito10) / 1000
                                    Cantidad_InS_Apartado_Local = Cantidad_InS_Apartado / 1000
                                    Cantidad_InS_Comprometido_Local = Cantidad_InS_Comprometido / 1000
                                    Cantidad_InS_Produce_Local = Cantidad_InS_Produce / 1000
                                    CAjx_InE_Ingresos_Local = CAjx_InE_Ingresos / 1000
                                    CAjx_InE_Salidas_Local = CAjx_InE_Salidas / 1000
                                    CAjx_InE_IngProduce_Local = CAjx_InE_IngProduce / 1000
                                    CAjx_InE_Ajustados_Local = CAjx_InE_Ajustados / 1000
                                    CAjx_InE_Produce_Local = CAjx_InE_Produce / 1000

                                Case DevUniMedidaStr(7)
                                    GrupoMedida = 1
                                    ' Every quantity in this unit is divided by 33.814, so a
                                    ' stored 67.628 becomes 2.
                                    Cantidad_Ajx_Year_Local = Cantidad_Ajx_Year / 33.814
                                    Cantidad_InS_Deposito00_Local = Cantidad_InS_Deposito00 / 33.814
                                    Cantidad_InS_Deposito_Local = (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 +
                                                                        Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 +
                                                                        Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 +
                                                                        Cantidad_InS_Deposito10) / 33.814
                                    Cantidad_InS_Apartado_Local = Cantidad_InS_Apartado / 33.814
                                    Cantidad_InS_Comprometido_Local = Cantidad_InS_Comprometido / 33.814
                                    Cantidad_InS_Produce_Local = Cantidad_InS_Produce / 33.814
                                    CAjx_InE_Ingresos_Local = CAjx_InE_Ingresos / 33.814
                                    CAjx_InE_Salidas_Local = CAjx_InE_Salidas / 33.814
                                    CAjx_InE_IngProduce_Local = CAjx_InE_IngProduce / 33.814
                                    CAjx_InE_Ajustados_Local = CAjx_InE_Ajustados / 33.814
                                    CAjx_InE_Produce_Local = CAjx_InE_Produce / 33.814
                                Case DevUniMedidaStr(2)
                                    GrupoMedida = 1
                                    ' This unit is multiplied rather than divided: a stored 2
                                    ' becomes 2 × 3.785 = 7.57 in every quantity slot.
                                    Cantidad_Ajx_Year_Local = Cantidad_Ajx_Year * 3.785
                                    Cantidad_InS_Deposito00_Local = Cantidad_InS_Deposito00 * 3.785
                                    Cantidad_InS_Deposito_Local = (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 +
                                                                        Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 +
                                                                        Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 +
                                                                        Cantidad_InS_Deposito10) * 3.785
                                    Cantidad_InS_Apartado_Local = Cantidad_InS_Apartado * 3.785
                                    Cantidad_InS_Comprometido_Local = Cantidad_InS_Comprometido * 3.785
                                    Cantidad_InS_Produce_Local = Cantidad_InS_Produce * 3.785
                                    CAjx_InE_Ingresos_Local = CAjx_InE_Ingresos * 3.785
                                    CAjx_InE_Salidas_Local = CAjx_InE_Salidas * 3.785
                                    CAjx_InE_IngProduce_Local = CAjx_InE_IngProduce * 3.785
                                    CAjx_InE_Ajustados_Local = CAjx_InE_Ajustados * 3.785
                                    CAjx_InE_Produce_Local = CAjx_InE_Produce * 3.785
                                Case DevUniMedidaStr(8)
                                    GrupoMedidaCostos = 0
                                    GrupoMedida = 0
                                ' This case applies the same division by 1000 as
                                ' DevUniMedidaStr(5), so rows of both units add into salidasAron
                                ' on an identical scale.
                                Case DevUniMedidaStr(9)
                                    GrupoMedida = 1
                                    Cantidad_Ajx_Year_Local = Cantidad_Ajx_Year / 1000
                                    Cantidad_InS_Deposito00_Local = Cantidad_InS_Deposito00 / 1000
                                    Cantidad_InS_Deposito_Local = (Cantidad_InS_Deposito01 + Cantidad_InS_Deposito02 + Cantidad_InS_Deposito03 +
                                                                        Cantidad_InS_Deposito04 + Cantidad_InS_Deposito05 + Cantidad_InS_Deposito06 +
                                                                        Cantidad_InS_Deposito07 + Cantidad_InS_Deposito08 + Cantidad_InS_Deposito09 +
                                                                        Cantidad_InS_Deposito10) / 1000
                                    Cantidad_InS_Apartado_Local = Cantidad_InS_Apartado / 1000
                                    Cantidad_InS_Comprometido_Local = Cantidad_InS_Comprometido / 1000
                                    Cantidad_InS_Produce_Local = Cantidad_InS_Produce / 1000
                                    CAjx_InE_Ingresos_Local = CAjx_InE_Ingresos / 1000
                                    CAjx_InE_Salidas_Local = CAjx_InE_Salidas / 1000
                                    CAjx_InE_IngProduce_Local = CAjx_InE_IngProduce / 1000
                                    CAjx_InE_Ajustados_Local = CAjx_InE_Ajustados / 1000
                                    CAjx_InE_Produce_Local = CAjx_InE_Produce / 1000
                            End Select

                            ' The total is rebuilt from the scaled parts instead of scaling
                            ' Cantidad_InS_Local_Total, which gives the same value up to
                            ' floating-point rounding. Example: parts 1.5, 0.5 and 0.2 after a
                            ' division by 1000 add up to 2.2.
                            Cantidad_InS_Local_Total_Local = Cantidad_InS_Deposito00_Local + Cantidad_InS_Deposito_Local + Cantidad_InS_Apartado_Local +
                                                             Cantidad_InS_Comprometido_Local + Cantidad_InS_Produce_Local
                            ' Group 0 rows feed entradasAron with the scaled quantities, while
                            ' slots 8 to 13 still receive the unscaled stored totals.
                            If GrupoMedida = 0 Then
                                entradasAron(22) += Cantidad_Ajx_Year_Local
                                entradasAron(0) += Cantidad_InS_Deposito00_Local
                                entradasAron(1) += Cantidad_InS_Deposito_Local
                                entradasAron(2) += 0
                                entradasAron(3) += 0
                                entradasAron(4) += Cantidad_InS_Apartado_Local
                                entradasAron(5) += Cantidad_InS_Comprometido_Local
                                entradasAron(6) += Cantidad_InS_Produce_Local
                                entradasAron(7) += Cantidad_InS_Local_Total_Local

                                entradasAron(8) += CAjx_InE_Ingresos_Total
                                entradasAron(9) += CAjx_InE_Salidas_Total
                                entradasAron(10) += CAjx_InE_Ajustados_Total
                                entradasAron(11) += CAjx_InE_Produce_Total
                                entradasAron(12) += CAjx_InE_Inproduce_Total
                                entradasAron(13) += Costox_Tot_Inicial

                                entradasAron(14) += CAjx_InE_Ingresos_Local
                                entradasAron(15) += CAjx_InE_IngProduce_Local
                                entradasAron(16) += CAjx_InE_Salidas_Local

                                entradasAron(20) += CAjx_InE_Ajustados_Local
                                entradasAron(21) += CAjx_InE_Produce_Local

                                ' Slots 17 to 19 use the scaled total as multiplier. A cost of 4
                                ' with a stored stock of 2500 under a divide-by-1000 unit adds 4 ×
                                ' 2.5 = 10, not 10000.
                                entradasAron(17) += Costo_Ultimo_Producto * Cantidad_InS_Local_Total_Local
                                entradasAron(18) += Precio_b04_Producto * Cantidad_InS_Local_Total_Local
                                entradasAron(19) += Precio_b05_Producto * Cantidad_InS_Local_Total_Local
                            Else
                                ' Group 1 rows use the same slot layout and scaling in
                                ' salidasAron.
                                salidasAron(22) += Cantidad_Ajx_Year_Local
                                salidasAron(0) += Cantidad_InS_Deposito00_Local
                                salidasAron(1) += Cantidad_InS_Deposito_Local
                                salidasAron(2) += 0
                                salidasAron(3) += 0
                                salidasAron(4) += Cantidad_InS_Apartado_Local
                                salidasAron(5) += Cantidad_InS_Comprometido_Local
                                salidasAron(6) += Cantidad_InS_Produce_Local
                                salidasAron(7) += Cantidad_InS_Local_Total_Local

                                salidasAron(8) += CAjx_InE_Ingresos_Total
                                salidasAron(9) += CAjx_InE_Salidas_Total
                                salidasAron(10) += CAjx_InE_Ajustados_Total
                                salidasAron(11) += CAjx_InE_Produce_Total
                                salidasAron(12) += CAjx_InE_Inproduce_Total
                                salidasAron(13) += Costox_Tot_Inicial

                                salidasAron(14) += CAjx_InE_Ingresos_Local
                                salidasAron(15) += CAjx_InE_IngProduce_Local
                                salidasAron(16) += CAjx_InE_Salidas_Local

                                salidasAron(20) += CAjx_InE_Ajustados_Local
                                salidasAron(21) += CAjx_InE_Produce_Local

                                salidasAron(17) += Costo_Ultimo_Producto * Cantidad_InS_Local_Total_Local
                                salidasAron(18) += Precio_b04_Producto * Cantidad_InS_Local_Total_Local
                                salidasAron(19) += Precio_b05_Producto * Cantidad_InS_Local_Total_Local
                            End If
                    End Select
                Next j

                '------
                'ESTO ES PARA LOS MOVIMIENTOS
                '------
                sb.Length = 0
                ' Each movement row prints, in order, slots 22, 14, 15, 16, 21, 20 and 7, matching
                ' the header columns from Existencia Inicial to Existencia Actual.
                sb.Append("*** Movimientos de Inventario" + vbNewLine + "")
                sb.Append("Unidad de Medida|Existencia Inicial|Entradas|Entradas por Producción|Salidas|Salidas por Producción|Ajustes|Existencia Actual" + vbNewLine + "")
                ' The UNIDAD row joins the raw Doubles without My_Formati, so its numbers use the
                ' default Double-to-text conversion of the current culture. The other rows go
                ' through My_Formati with 3 and 1.
                sb.Append("UNIDAD|" & ajustesAron(22) & "|" & ajustesAron(14) & "|" & ajustesAron(15) & "|" & ajustesAron(16) & "|" &
                           ajustesAron(21) & "|" & ajustesAron(20) & "|" & ajustesAron(7) & vbNewLine + "")
                ' Row labels are fixed text: productionAron prints as METROS, entradasAron as
                ' KILOGRAMOS and salidasAron as LITROS, whatever strings DevUniMedidaStr returns.
                sb.Append("METROS|" & My_Formati(productionAron(22), 3, 1) & "|" & My_Formati(productionAron(14), 3, 1) & "|" & My_Formati(productionAron(15), 3, 1) & "|" &
                           My_Formati(productionAron(16), 3, 1) & "|" & My_Formati(productionAron(21), 3, 1) & "|" & My_Formati(productionAron(20), 3, 1) & "|" &
                           My_Formati(productionAron(7), 3, 1) & vbNewLine + "")
                sb.Append("KILOGRAMOS|" & My_Formati(entradasAron(22), 3, 1) & "|" & My_Formati(entradasAron(14), 3, 1) & "|" & My_Formati(entradasAron(15), 3, 1) & "|" &
                           My_Formati(entradasAron(16), 3, 1) & "|" & My_Formati(entradasAron(21), 3, 1) & "|" & My_Formati(entradasAron(20), 3, 1) & "|" &
                           My_Formati(entradasAron(7), 3, 1) & vbNewLine + "")
                sb.Append("LITROS|" & My_Formati(salidasAron(22), 3, 1) & "|" & My_Formati(salidasAron(14), 3, 1) & "|" & My_Formati(salidasAron(15), 3, 1) & "|" &
                           My_Formati(salidasAron(16), 3, 1) & "|" & My_Formati(salidasAron(21), 3, 1) & "|" & My_Formati(salidasAron(20), 3, 1) & "|" &
                           My_Formati(salidasAron(7), 3, 1) & vbNewLine + "")
                ' Each combined TODAS value adds the same slot across all four arrays after any
                ' unit scaling, so the groups' converted figures are summed together; for example,
                ' 10 in UNIDAD plus 2.5 in KILOGRAMOS gives 12.5.
                Dim Mov45 As Double = (salidasAron(22) + productionAron(22) + entradasAron(22) + ajustesAron(22))
                Dim Mov46 As Double = (salidasAron(14) + productionAron(14) + entradasAron(14) + ajustesAron(14))
                Dim Mov47 As Double = (salidasAron(15) + productionAron(15) + entradasAron(15) + ajustesAron(15))
                Dim Mov48 As Double = (salidasAron(16) + productionAron(16) + entradasAron(16) + ajustesAron(16))
                Dim Mov49 As Double = (salidasAron(21) + productionAron(21) + entradasAron(21) + ajustesAron(21))
                Dim Mov50 As Double = (salidasAron(20) + productionAron(20) + entradasAron(20) + ajustesAron(20))
                Dim Mov51 As Double = (salidasAron(7) + productionAron(7) + entradasAron(7) + ajustesAron(7))
                sb.Append("TODAS|" & My_Formati(Mov45, 3, 1) & "|" & My_Formati(Mov46, 3, 1) & "|" & My_Formati(Mov47, 3, 1) & "|" & My_Formati(Mov48, 3, 1) & "|" &
                           My_Formati(Mov49, 3, 1) & "|" & My_Formati(Mov50, 3, 1) & "|" & My_Formati(Mov51, 3, 1))
                ' PrintLine writes the accumulated text plus a line break, so the next section
                ' starts on the following line with no blank line between sections.
                PrintLine(1, sb.ToString)
                sb.Length = 0
                sb.Append("*** Costos de Movimiento de Inventario" + vbNewLine + "")
                ' Mone is inserted into every header so the columns name the base currency; the
                ' amounts use decTot decimals instead of the fixed 3 used for quantities.
                sb.Append("Unidad de Medida|Costo Inicial " & Mone.ToString & "|Costo Entradas " & Mone.ToString & "|Costo Entradas P/Producción " & Mone.ToString & "|Costo Salidas " & Mone.ToString & "|Costo Salidas P/Producción " & Mone.ToString & "|Costo Ajustado " & Mone.ToString & vbNewLine + "")
                sb.Append("UNIDAD|" & My_Formati(ajustesAron(13), decTot, 1) & "|" & My_Formati(ajustesAron(8), decTot, 1) & "|" & My_Formati(ajustesAron(12), decTot, 1) & "|" &
                           My_Formati(ajustesAron(9), decTot, 1) & "|" & My_Formati(ajustesAron(11), decTot, 1) & "|" & My_Formati(ajustesAron(10), decTot, 1) & vbNewLine + "")
                sb.Append("METROS|" & My_Formati(productionAron(13), decTot, 1) & "|" & My_Formati(productionAron(8), decTot, 1) & "|" & My_Formati(productionAron(12), decTot, 1) & "|" &
                           My_Formati(productionAron(9), decTot, 1) & "|" & My_Formati(productionAron(11), decTot, 1) & "|" & My_Formati(productionAron(10), decTot, 1) & vbNewLine + "")
                sb.Append("KILOGRAMOS|" & My_Formati(entradasAron(13), decTot, 1) & "|" & My_Formati(entradasAron(8), decTot, 1) & "|" & My_Formati(entradasAron(12), decTot, 1) & "|" &
                           My_Formati(entradasAron(9), decTot, 1) & "|" & My_Formati(entradasAron(11), decTot, 1) & "|" & My_Formati(entradasAron(10), decTot, 1) & vbNewLine + "")
                sb.Append("LITROS|" & My_Formati(salidasAron(13), decTot, 1) & "|" & My_Formati(salidasAron(8), decTot, 1) & "|" & My_Formati(salidasAron(12), decTot, 1) & "|" &
                           My_Formati(salidasAron(9), decTot, 1) & "|" & My_Formati(salidasAron(11), decTot, 1) & "|" & My_Formati(salidasAron(10), decTot, 1) & vbNewLine + "")
                ' Mov57 to Mov62 are the column totals of the cost section and are reused just
                ' below to derive Totales_Mas_Todos.
                Dim Mov57 As Double = (salidasAron(13) + productionAron(13) + entradasAron(13) + ajustesAron(13))
                Dim Mov58 As Double = (salidasAron(8) + productionAron(8) + entradasAron(8) + ajustesAron(8))
                Dim Mov59 As Double = (salidasAron(12) + productionAron(12) + entradasAron(12) + ajustesAron(12))
                Dim Mov60 As Double = (salidasAron(9) + productionAron(9) + entradasAron(9) + ajustesAron(9))
                Dim Mov61 As Double = (salidasAron(11) + productionAron(11) + entradasAron(11) + ajustesAron(11))
                Dim Mov62 As Double = (salidasAron(10) + productionAron(10) + entradasAron(10) + ajustesAron(10))
                sb.Append("TODOS|" & My_Formati(Mov57, decTot, 1) & "|" & My_Formati(Mov58, decTot, 1) & "|" & My_Formati(Mov59, decTot, 1) & "|" & My_Formati(Mov60, decTot, 1) & "|" &
                           My_Formati(Mov61, decTot, 1) & "|" & My_Formati(Mov62, decTot, 1))
                PrintLine(1, sb.ToString)

                ' Totales_Mas_Todos is the cost implied by movements: initial, entry and
                ' production-entry costs minus exit, produced and adjusted costs. Example: 1000 +
                ' 500 + 100 - (300 + 50 + 20) = 1230.
                Dim Totales_Mas_Todos As Double = Mov57 + Mov58 + Mov59 - (Mov60 + Mov61 + Mov62)
                sb.Length = 0
                sb.Append("*** Existencias Actuales de Inventario" + vbNewLine + "")
                sb.Append("Unidad de Medida|Existencia Local|Deposito 1|Deposito 2|Deposito 3|Apartado|Comprometido|En Producción|Total Exstencias" + vbNewLine + "")
                ' The stock section prints slots 0 to 7 in order; the Deposito 1 column holds the
                ' sum of deposits 1 to 10.
                sb.Append("UNIDAD|" & ajustesAron(0) & "|" & ajustesAron(1) & "|" & ajustesAron(2) & "|" & ajustesAron(3) & "|" &
                           ajustesAron(4) & "|" & ajustesAron(5) & "|" & ajustesAron(6) & "|" & ajustesAron(7) & vbNewLine + "")
                sb.Append("METROS|" & My_Formati(productionAron(0), 3, 1) & "|" & My_Formati(productionAron(1), 3, 1) & "|" & My_Formati(productionAron(2), 3, 1) & "|" &
                           My_Formati(productionAron(3), 3, 1) & "|" & My_Formati(productionAron(4), 3, 1) & "|" & My_Formati(productionAron(5), 3, 1) & "|" &
                           My_Formati(productionAron(6), 3, 1) & "|" & My_Formati(productionAron(7), 3, 1) & vbNewLine + "")
                sb.Append("KILOGRAMOS|" & My_Formati(entradasAron(0), 3, 1) & "|" & My_Formati(entradasAron(1), 3, 1) & "|" & My_Formati(entradasAron(2), 3, 1) & "|" &
                           My_Formati(entradasAron(3), 3, 1) & "|" & My_Formati(entradasAron(4), 3, 1) & "|" & My_Formati(entradasAron(5), 3, 1) & "|" &
                           My_Formati(entradasAron(6), 3, 1) & "|" & My_Formati(entradasAron(7), 3, 1) & vbNewLine + "")
                sb.Append("LITROS|" & My_Formati(salidasAron(0), 3, 1) & "|" & My_Formati(salidasAron(1), 3, 1) & "|" & My_Formati(salidasAron(2), 3, 1) & "|" &
                           My_Formati(salidasAron(3), 3, 1) & "|" & My_Formati(salidasAron(4), 3, 1) & "|" & My_Formati(salidasAron(5), 3, 1) & "|" &
                           My_Formati(salidasAron(6), 3, 1) & "|" & My_Formati(salidasAron(7), 3, 1) & vbNewLine + "")
                ' Mov65 to Mov72 are the per-column totals of the stock section, summed over the
                ' four arrays.
                Dim Mov65 As Double = (ajustesAron(0) + productionAron(0) + entradasAron(0) + salidasAron(0))
                Dim Mov66 As Double = (ajustesAron(1) + productionAron(1) + entradasAron(1) + salidasAron(1))
                Dim Mov67 As Double = (ajustesAron(2) + productionAron(2) + entradasAron(2) + salidasAron(2))
                Dim Mov68 As Double = (ajustesAron(3) + productionAron(3) + entradasAron(3) + salidasAron(3))
                Dim Mov69 As Double = (ajustesAron(4) + productionAron(4) + entradasAron(4) + salidasAron(4))
                Dim Mov70 As Double = (ajustesAron(5) + productionAron(5) + entradasAron(5) + salidasAron(5))
                Dim Mov71 As Double = (ajustesAron(6) + productionAron(6) + entradasAron(6) + salidasAron(6))
                Dim Mov72 As Double = (ajustesAron(7) + productionAron(7) + entradasAron(7) + salidasAron(7))
                sb.Append("TODAS|" & My_Formati(Mov65, 3, 1) & "|" & My_Formati(Mov66, 3, 1) & "|" & My_Formati(Mov67, 3, 1) & "|" & My_Formati(Mov68, 3, 1) & "|" &
                           My_Formati(Mov69, 3, 1) & "|" & My_Formati(Mov70, 3, 1) & "|" & My_Formati(Mov71, 3, 1) & "|" & My_Formati(Mov72, 3, 1) & vbNewLine + "")
                ' Mov73 adds the same four slot-7 values as Mov72 and Mov51, only in another
                ' order, so the closing line repeats the combined stock total.
                Dim Mov73 As Double = (salidasAron(7) + productionAron(7) + entradasAron(7) + ajustesAron(7))
                sb.Append("Todas las Existencias en todas las ubicaciones |" & My_Formati(Mov73, 3, 1))
                PrintLine(1, sb.ToString)
                sb.Length = 0
                sb.Append("*** Costos Actuales de Inventario" + vbNewLine + "")
                sb.Append("Unidad de Medida|Costo Actual en " & Mone.ToString & "|Costo Actual en " & Monex1.ToString & "|Costo Actual en " & Monex2.ToString & vbNewLine + "")
                ' Slot 17 is in the base currency; the two extra columns pass it through
                ' PriceInDifMoneyDownS with Vmonexa1 and Vmonexa2, under the Monex1 and Monex2
                ' headers.
                sb.Append("UNIDAD|" & My_Formati(ajustesAron(17), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(ajustesAron(17), Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(ajustesAron(17), Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("METROS|" & My_Formati(productionAron(17), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(productionAron(17), Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(productionAron(17), Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("KILOGRAMOS|" & My_Formati(entradasAron(17), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(entradasAron(17), Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(entradasAron(17), Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("LITROS|" & My_Formati(salidasAron(17), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(salidasAron(17), Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(salidasAron(17), Vmonexa2), decTot, 1) & vbNewLine + "")
                Dim MovErrar As Double = (salidasAron(17) + productionAron(17) + entradasAron(17) + ajustesAron(17))
                sb.Append("TODOS|" & My_Formati(MovErrar, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(MovErrar, Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(MovErrar, Vmonexa2), decTot, 1) & vbNewLine + "")
                ' DxCosto compares the stock-valued cost with the cost implied by movements.
                ' Continuing the example, 1300 - 1230 = 70, which selects the manual-change
                ' message. Zero or a negative result keeps the default text, and the signed value
                ' is printed either way.
                Dim DxCosto As Double = MovErrar - Totales_Mas_Todos
                Dim DxCostoTXT As String = "No Hay diferencias en costos de Invetarios."
                If DxCosto > 0 Then
                    DxCostoTXT = "Diferencia en Costos de inventario ocasionada por cambiar los precios de Costo de forma manual" +
                                  " (No por compras)."
                End If
                sb.Append(DxCostoTXT & "|" & My_Formati(DxCosto, decTot, 1))
                PrintLine(1, sb.ToString)

                sb.Length = 0
                ' This section prints slots 18 and 19 per group, each in the base currency and two
                ' other currencies. The amounts are tax-free only when yesIva divided them in the
                ' loop.
                sb.Append("*** Precios de Venta Brutos (Sin " & IVApais.ToString & ")" + vbNewLine + "")
                sb.Append("Unidad de Medida|Precio Venta(1) en " & Mone.ToString & "|Precio Venta (1) en " & Monex1.ToString &
                                                               "|Precio Venta (1) en " & Monex2.ToString &
                                                               "|Precio Venta(2) en " & Mone.ToString &
                                                               "|Precio Venta (2) en " & Monex1.ToString &
                                                               "|Precio Venta (2) en " & Monex2.ToString & vbNewLine + "")
                sb.Append("UNIDAD|" & My_Formati(ajustesAron(18), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(ajustesAron(18), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(ajustesAron(18), Vmonexa2), decTot, 1) & "|" &
                           My_Formati(ajustesAron(19), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(ajustesAron(19), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(ajustesAron(19), Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("METROS|" & My_Formati(productionAron(18), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(productionAron(18), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(productionAron(18), Vmonexa2), decTot, 1) & "|" &
                           My_Formati(productionAron(19), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(productionAron(19), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(productionAron(19), Vmonexa2), decTot, 1) & vbNewLine + "")

                sb.Append("KILOGRAMOS|" & My_Formati(entradasAron(18), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(entradasAron(18), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(entradasAron(18), Vmonexa2), decTot, 1) & "|" &
                           My_Formati(entradasAron(19), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(entradasAron(19), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(entradasAron(19), Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("LITROS|" & My_Formati(salidasAron(18), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(salidasAron(18), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(salidasAron(18), Vmonexa2), decTot, 1) & "|" &
                           My_Formati(salidasAron(19), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(salidasAron(19), Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(salidasAron(19), Vmonexa2), decTot, 1) & vbNewLine + "")
                ' Mov46x and Mov47x are the combined price-1 and price-2 totals across the four
                ' groups, converted the same way as the group rows.
                Dim Mov46x As Double = (salidasAron(18) + productionAron(18) + entradasAron(18) + ajustesAron(18))
                Dim Mov47x As Double = (salidasAron(19) + productionAron(19) + entradasAron(19) + ajustesAron(19))
                sb.Append("TODOS|" & My_Formati(Mov46x, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Mov46x, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Mov46x, Vmonexa2), decTot, 1) & "|" &
                           My_Formati(Mov47x, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Mov47x, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Mov47x, Vmonexa2), decTot, 1))
                PrintLine(1, sb.ToString)

                sb.Length = 0
                Dim Gananc1En1 As Double = 0, Gananc1En2 As Double = 0
                Dim Gananc2En1 As Double = 0, Gananc2En2 As Double = 0
                Dim Gananc3En1 As Double = 0, Gananc3En2 As Double = 0
                Dim Gananc4En1 As Double = 0, Gananc4En2 As Double = 0

                ' Profit per group is the price total minus the cost total from the same array,
                ' computed separately for price 1 and price 2.
                Gananc1En1 = (ajustesAron(18) - ajustesAron(17))
                Gananc1En2 = (ajustesAron(19) - ajustesAron(17))
                Gananc2En1 = (productionAron(18) - productionAron(17))
                Gananc2En2 = (productionAron(19) - productionAron(17))
                Gananc3En1 = ((entradasAron(18) - entradasAron(17)))
                Gananc3En2 = ((entradasAron(19) - entradasAron(17)))
                Gananc4En1 = (salidasAron(18) - salidasAron(17))
                Gananc4En2 = (salidasAron(19) - salidasAron(17))

                If Gananc1En1 < 0 Then Gananc1En1 = 0
                If Gananc1En2 < 0 Then Gananc1En2 = 0
                If Gananc2En1 < 0 Then Gananc2En1 = 0
                If Gananc2En2 < 0 Then Gananc2En2 = 0
                If Gananc3En1 < 0 Then Gananc3En1 = 0
                If Gananc3En2 < 0 Then Gananc3En2 = 0
                If Gananc4En1 < 0 Then Gananc4En1 = 0
                If Gananc4En2 < 0 Then Gananc4En2 = 0

                ' The numbers under this heading are the clamped Gananc values, with the other two
                ' currency columns produced by PriceInDifMoneyDownS using Vmonexa1 and Vmonexa2.
                sb.Append("*** Ganancia/Utilidad (P.Ventas-" & IVApais.ToString & "-P.costo=UTILIDAD)" + vbNewLine + "")
                sb.Append("Unidad de Medida|En Precio Venta (1) " & Mone.ToString & "|En Precio Venta (1) en " & Monex1.ToString & "|En Precio Venta (1) en " & Monex2.ToString & "|En Precio Venta(2) en " & Mone.ToString & "|En Precio Venta (2) en " & Monex1.ToString & "|En Precio Venta (2) en " & Monex2.ToString & vbNewLine + "")
                sb.Append("UNIDAD|" & My_Formati(Gananc1En1, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc1En1, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Gananc1En1, Vmonexa2), decTot, 1) & "|" & My_Formati(Gananc1En2, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc1En2, Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc1En2, Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("METROS|" & My_Formati(Gananc2En1, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc2En1, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Gananc2En1, Vmonexa2), decTot, 1) & "|" & My_Formati(Gananc2En2, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc2En2, Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc2En2, Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("KILOGRAMOS|" & My_Formati(Gananc3En1, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc3En1, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Gananc3En1, Vmonexa2), decTot, 1) & "|" & My_Formati(Gananc3En2, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc3En2, Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc3En2, Vmonexa2), decTot, 1) & vbNewLine + "")
                sb.Append("LITROS|" & My_Formati(Gananc4En1, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc4En1, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Gananc4En1, Vmonexa2), decTot, 1) & "|" & My_Formati(Gananc4En2, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc4En2, Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Gananc4En2, Vmonexa2), decTot, 1) & vbNewLine + "")
                Dim Mov46y As Double = Gananc1En1 + Gananc2En1 + Gananc3En1 + Gananc4En1
                Dim Mov47y As Double = Gananc1En2 + Gananc2En2 + Gananc3En2 + Gananc4En2
                sb.Append("TODOS|" & My_Formati(Mov46y, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Mov46y, Vmonexa1), decTot, 1) & "|" &
                           My_Formati(PriceInDifMoneyDownS(Mov46y, Vmonexa2), decTot, 1) & "|" & My_Formati(Mov47y, decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Mov47y, Vmonexa1), decTot, 1) & "|" & My_Formati(PriceInDifMoneyDownS(Mov47y, Vmonexa2), decTot, 1))
                PrintLine(1, sb.ToString)

            End If

            ' On success the connection is closed before the file, and True is returned whether or
            ' not any rows were written.
            CN_Close(CoN)
            FileClose(1)
            Return True
        Catch ex As Exception
            ' The exception is not rethrown. The same two cleanup calls run before returning
            ' False, so callers see only the Boolean and an empty or partially written file may
            ' remain.
            CN_Close(CoN)
            FileClose(1)
            Return False
        End Try

    End Function

End Module
