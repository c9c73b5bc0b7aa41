' Bulk-edits the rows of the dbchargue grid whose column 0 value is true, and each routine returns
' how many such rows it touched. Some routines only stamp a value or a text replacement into one
' column. Directalos and CambiarPrecios rebuild each marked row's price chain: base value in
' column 5, derived unit value in column 8, five value columns 9, 11, 13, 15 and 17, and companion
' percentages in 10, 12, 14, 16 and 18. The longer routines advance pb1 once per grid row, marked
' or not, and force it full at the end.
Imports MySql.Data.MySqlClient
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when the uppercased argument equals one of DevUniMedidaStr(0) through
    ''' DevUniMedidaStr(8). Only the argument is uppercased, not the table entries. The loop exits
    ''' on the first hit, so encontroline only ever holds 0 or 1.
    ''' </summary>
    Public Function chequeaTipos(ndonde As String) As Boolean
        Dim encontroline As Integer = 0
        Dim Index As Integer = 0
        Do While Index < 9
            If ndonde.ToUpper = DevUniMedidaStr(Index) Then
                encontroline = encontroline + 1
                Exit Do
            End If
            Index = Index + 1
        Loop
        If encontroline = 0 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Writes valor into column 24 of every marked row without touching prices. pb1 goes up once
    ''' per grid row, so it reaches its Maximum of RowCount exactly.
    ''' </summary>
    Public Function ExTAgotada(ByVal valor As Double) As Integer
        Dim cuantos As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                dbchargue.Item(24, index).Value = valor
                cuantos = cuantos + 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return cuantos
    End Function
    'reemplaza un patron con otro en descripcion
    Public Function Reemplazalos(ByVal buscado As String, ByVal nuevo As String) As Integer
        ' Works on column 2 of marked rows and returns the number of rows changed, not the number
        ' of occurrences replaced.
        Dim cuantos As Integer = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                ' Both sides are uppercased, so the match ignores case; InStr returns 0 when the
                ' pattern is absent.
                Dim pos = InStr(CStr(dbchargue.Item(2, index).Value).ToUpper, buscado.ToUpper)
                If pos > 0 Then
                    ' Replace substitutes every occurrence, and because it runs on the uppercased
                    ' text the whole description comes back uppercase. For example, "Caja roja"
                    ' with buscado "roja" and nuevo "azul" becomes "CAJA AZUL".
                    dbchargue.Item(2, index).Value = Replace(CStr(dbchargue.Item(2, index).Value).ToUpper, buscado.ToUpper, nuevo.ToUpper)
                    cuantos = cuantos + 1
                End If
            End If
        Next
        Return cuantos
    End Function
    ''' <summary>
    ''' Changes column ncelda of a marked row only when the whole cell equals buscado ignoring case;
    ''' a partial match does nothing. The stored replacement is nuevo uppercased, and ncelda must be
    ''' a valid column index of dbchargue.
    ''' </summary>
    Function ReemplazaCampo(buscado As String, nuevo As String, ncelda As Integer) As Integer
        Dim cuantos As Integer = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                If buscado.ToUpper = CStr(dbchargue.Item(ncelda, index).Value).ToUpper Then
                    dbchargue.Item(ncelda, index).Value = nuevo.ToUpper
                    cuantos = cuantos + 1
                End If
            End If
        Next
        Return cuantos
    End Function
    'funcion para colocar descuento por productos
    Public Function Descuentalos(ByVal valor As Double) As Integer
        ' Stamps valor into column 21 of marked rows and recomputes nothing. Directalos reads its
        ' percentages from columns 6 and 7, not from this column.
        Dim cuantos As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                dbchargue.Item(21, index).Value = valor
                cuantos = cuantos + 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return cuantos
    End Function
    'funcion para colocar comision por productos
    Public Function Comisionalos(ByVal valor As Double) As Integer
        ' Same pattern as Descuentalos but writes column 22; no price column is recomputed here.
        Dim cuantos As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                dbchargue.Item(22, index).Value = valor
                cuantos = cuantos + 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return cuantos
    End Function
    'cambiarian los impuestos
    Public Function Impuestalos(ByVal valor As String) As Integer
        ' Stores the uppercased valor in column 4 of marked rows. Directalos passes column 4 to
        ' DevTaxNowValorDbl, and CambiarPrecios compares it against DevTaxNameSTR, so the new text
        ' affects prices only on a later run of those routines.
        Dim cuantos As Integer = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                dbchargue.Item(4, index).Value = valor.ToUpper
                cuantos = cuantos + 1
            End If
        Next
        Return cuantos
    End Function
    'cambian los precios
    Public Function Directalos(ByVal valor As Double, alt As Integer) As Integer
        ' alt picks the target column: 0 writes column 6, any other value writes column 7. These
        ' are the two percentages applied to the base below, and every marked row is then
        ' recomputed and counted.
        Dim cuantos As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        ' Declared outside the loop and starting at 0, so it carries the previous marked row's
        ' derived unit value into the next row.
        Dim ultpunitvta As Double
        For index = 0 To dbchargue.RowCount - 1
            Dim ban3 As String
            If dbchargue.Item(0, index).Value Then
                If alt = 0 Then
                    dbchargue.Item(6, index).Value = valor
                Else
                    dbchargue.Item(7, index).Value = valor
                End If
                ban3 = CStr(dbchargue.Item(3, index).Value)
                ' Column 5 is the base. Non-numeric text becomes 0, and a zero or negative base
                ' falls back to column 8, the derived value stored by an earlier run.
                If Not IsNumeric(dbchargue.Item(5, index).Value) Then
                    dbchargue.Item(5, index).Value = 0
                End If

                If CDbl(dbchargue.Item(5, index).Value) <= CDbl(0) Then
                    dbchargue.Item(5, index).Value = dbchargue.Item(8, index).Value
                End If
                Dim unidadvta As Double = dbchargue.Item(5, index).Value
                If Not IsNumeric(dbchargue.Item(6, index).Value) Then
                    dbchargue.Item(6, index).Value = 0
                End If
                Dim descuvta As Double = dbchargue.Item(6, index).Value
                If Not IsNumeric(dbchargue.Item(7, index).Value) Then
                    dbchargue.Item(7, index).Value = 0
                End If
                Dim comisionvta As Double = dbchargue.Item(7, index).Value
                Dim lasiva As Double
                ' When yesIva is off the rate is 0, which makes the divisor below exactly 1.
                If yesIva = True Then
                    lasiva = DevTaxNowValorDbl(dbchargue.Item(4, index).Value)
                Else
                    lasiva = CDbl(0)
                End If
                ' If the base is still zero after the fallback, the previous marked row's derived
                ' value is borrowed. The result for a row can therefore depend on the rows above
                ' it.
                If unidadvta = CDbl(0) And ultpunitvta > CDbl(0) Then unidadvta = ultpunitvta
                ' Example, ignoring rounding by My_Formati: base 100 with column 6 = 10 and column
                ' 7 = 5 gives 10 and 5, so ultpunitvta = 115. Column 23 then scales it into
                ' unidadivta.
                Dim unidaddesc As Double = My_Formati(unidadvta * descuvta / 100, decTot, 0)
                Dim unidadcomis As Double = My_Formati(unidadvta * comisionvta / 100, decTot, 0)
                ultpunitvta = My_Formati(unidadvta + unidaddesc + unidadcomis, decTot, 0)
                Dim unidadivta As Double = ultpunitvta * CDbl(dbchargue.Item(23, index).Value)
                dbchargue.Item(5, index).Value = My_Formati(unidadvta, decTot, 1)
                dbchargue.Item(8, index).Value = My_Formati(ultpunitvta, decTot, 1)
                ' Formatting with "0.00" and converting back to Double rounds each value to two
                ' decimals before it is reused and written back.
                Dim vutilidad As Double = Format(CDbl(dbchargue.Item(9, index).Value), "0.00")
                Dim vutilidadm As Double = Format(CDbl(dbchargue.Item(11, index).Value), "0.00")
                Dim vvaluados1 As Double = Format(CDbl(dbchargue.Item(13, index).Value), "0.00")
                Dim vvaluados2 As Double = Format(CDbl(dbchargue.Item(15, index).Value), "0.00")
                Dim vvaluados3 As Double = Format(CDbl(dbchargue.Item(17, index).Value), "0.00")
                dbchargue.Item(9, index).Value = My_Formati(vutilidad, decTot, 1)
                dbchargue.Item(11, index).Value = My_Formati(vutilidadm, decTot, 1)
                dbchargue.Item(13, index).Value = My_Formati(vvaluados1, decTot, 1)
                dbchargue.Item(15, index).Value = My_Formati(vvaluados2, decTot, 1)
                dbchargue.Item(17, index).Value = My_Formati(vvaluados3, decTot, 1)
                Dim mutilval As Double
                ' The divisor is built as text. A rate of 16 formats as "16.00", giving "1.16.00";
                ' Val stops at the second dot and yields 1.16. With a comma decimal separator,
                ' "16,00" becomes "1600", and "1.1600" again yields 1.16. This gives 1 + rate/100
                ' for rates below 100, and a rate of 5 gives 1.05.
                mutilval = vutilidad / Val(("1." & Replace(Format(lasiva, "00.00"), ",", "")))
                dbchargue.Item(10, index).Value = My_Formati(DevPorcent(ultpunitvta, mutilval), decTot, 1)
                mutilval = vutilidadm / Val(("1." & Replace(Format(lasiva, "00.00"), ",", "")))
                dbchargue.Item(12, index).Value = My_Formati(DevPorcent(ultpunitvta, mutilval), decTot, 1)
                mutilval = vvaluados1 / Val(("1." & Replace(Format(lasiva, "00.00"), ",", "")))
                dbchargue.Item(14, index).Value = My_Formati(DevPorcent(ultpunitvta, mutilval), decTot, 1)
                mutilval = vvaluados2 / Val(("1." & Replace(Format(lasiva, "00.00"), ",", "")))
                dbchargue.Item(16, index).Value = My_Formati(DevPorcent(ultpunitvta, mutilval), decTot, 1)
                mutilval = vvaluados3 / Val(("1." & Replace(Format(lasiva, "00.00"), ",", "")))
                ' Unlike the other four percentages, this one is computed from unidadivta, the
                ' column 23 scaled value, rather than from ultpunitvta.
                dbchargue.Item(18, index).Value = My_Formati(DevPorcent(unidadivta, mutilval), decTot, 1)
                ' Negative percentages are clamped to 0 before the row is counted.
                If CDbl(dbchargue.Item(10, index).Value) < CDbl(0) Then dbchargue.Item(10, index).Value = 0
                If CDbl(dbchargue.Item(12, index).Value) < CDbl(0) Then dbchargue.Item(12, index).Value = 0
                If CDbl(dbchargue.Item(14, index).Value) < CDbl(0) Then dbchargue.Item(14, index).Value = 0
                If CDbl(dbchargue.Item(16, index).Value) < CDbl(0) Then dbchargue.Item(16, index).Value = 0
                If CDbl(dbchargue.Item(18, index).Value) < CDbl(0) Then dbchargue.Item(18, index).Value = 0
                cuantos = cuantos + 1
            End If
            ' Advances for every grid row, marked or not.
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return cuantos
    End Function
    'cambian los precios
    Public Function CambiarPrecios(ByVal valor As Double, lcacc As Integer, lsumaresta As String) As Integer
        ' lcacc chooses what DevPrecioVal adjusts by valor. 0 adjusts all five value columns and 1
        ' adjusts the base in column 5. Values 2 to 6 each adjust one of columns 9, 11, 13, 15 and
        ' 17, in that order. Any other lcacc adjusts nothing, but the row is still rewritten,
        ' recomputed and counted.
        Dim cuantos As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For index = 0 To dbchargue.RowCount - 1
            If dbchargue.Item(0, index).Value Then
                ' Unlike Directalos, the rate comes from matching column 4 against the first three
                ' DevTaxNameSTR names, which map to Iva1, Iva2 and Iva3. The fourth name, any
                ' unmatched name, or yesIva being off all yield 0.
                Dim ptiva As Double
                If yesIva = True Then
                    If dbchargue.Item(4, index).Value = DevTaxNameSTR(1) Then
                        ptiva = Iva1
                    ElseIf dbchargue.Item(4, index).Value = DevTaxNameSTR(2) Then
                        ptiva = Iva2
                    ElseIf dbchargue.Item(4, index).Value = DevTaxNameSTR(3) Then
                        ptiva = Iva3
                    ElseIf dbchargue.Item(4, index).Value = DevTaxNameSTR(4) Then
                        ptiva = 0
                    Else
                        ptiva = 0
                    End If
                Else
                    ptiva = 0
                End If
                ' Same base normalization as in Directalos, but a zero base here is never replaced
                ' by another row's value.
                If Not IsNumeric(dbchargue.Item(5, index).Value) Then
                    dbchargue.Item(5, index).Value = 0
                End If
                If CDbl(dbchargue.Item(5, index).Value) <= CDbl(0) Then
                    dbchargue.Item(5, index).Value = dbchargue.Item(8, index).Value
                End If
                Dim unidadvta As Double = dbchargue.Item(5, index).Value
                If Not IsNumeric(dbchargue.Item(6, index).Value) Then
                    dbchargue.Item(6, index).Value = 0
                End If
                Dim descuvta As Double = dbchargue.Item(6, index).Value
                If Not IsNumeric(dbchargue.Item(7, index).Value) Then
                    dbchargue.Item(7, index).Value = 0
                End If
                Dim comisionvta As Double = dbchargue.Item(7, index).Value
                ' These are the unadjusted figures; they stay in effect unless lcacc is 1.
                Dim unidaddesc As Double = My_Formati(unidadvta * descuvta / 100, decTot, 0)
                Dim unidadcomis As Double = My_Formati(unidadvta * comisionvta / 100, decTot, 0)
                Dim ultpunit As Double = My_Formati(unidadvta + unidaddesc + unidadcomis, decTot, 0)
                Dim unidadiva As Double = ultpunit * CDbl(dbchargue.Item(23, index).Value)
                Dim vutilidad As Double = Format(CDbl(dbchargue.Item(9, index).Value), "0.00")
                Dim vutilidadm As Double = Format(CDbl(dbchargue.Item(11, index).Value), "0.00")
                Dim vvaluados1 As Double = Format(CDbl(dbchargue.Item(13, index).Value), "0.00")
                Dim vvaluados2 As Double = Format(CDbl(dbchargue.Item(15, index).Value), "0.00")
                Dim vvaluados3 As Double = Format(CDbl(dbchargue.Item(17, index).Value), "0.00")
                ' lsumaresta goes through CDbl: exactly 0 selects "-", and any other number
                ' selects "+". Non-numeric text makes CDbl throw, and the sign is passed unchanged
                ' to DevPrecioVal.
                Dim ls1 As String = "+"
                If CDbl(lsumaresta) = 0 Then
                    ls1 = "-"
                End If
                If lcacc = 0 Then
                    vutilidad = My_Formati(DevPrecioVal(vutilidad, valor, ls1), decTot, 0)
                    vutilidadm = My_Formati(DevPrecioVal(vutilidadm, valor, ls1), decTot, 0)
                    vvaluados1 = My_Formati(DevPrecioVal(vvaluados1, valor, ls1), decTot, 0)
                    vvaluados2 = My_Formati(DevPrecioVal(vvaluados2, valor, ls1), decTot, 0)
                    vvaluados3 = My_Formati(DevPrecioVal(vvaluados3, valor, ls1), decTot, 0)
                ElseIf lcacc = 1 Then
                    ' The adjusted base must be followed by recomputed discount, commission, unit
                    ' and column 23 values. Otherwise column 8 and the column 18 percentage would
                    ' still reflect the old base.
                    unidadvta = My_Formati(DevPrecioVal(unidadvta, valor, ls1), decTot, 0)
                    unidaddesc = My_Formati(unidadvta * descuvta / 100, decTot, 0)
                    unidadcomis = My_Formati(unidadvta * comisionvta / 100, decTot, 0)
                    ultpunit = My_Formati(unidadvta + unidaddesc + unidadcomis, decTot, 0)
                    unidadiva = ultpunit * CDbl(dbchargue.Item(23, index).Value)
                ElseIf lcacc = 2 Then
                    vutilidad = My_Formati(DevPrecioVal(vutilidad, valor, ls1), decTot, 0)
                ElseIf lcacc = 3 Then
                    vutilidadm = My_Formati(DevPrecioVal(vutilidadm, valor, ls1), decTot, 0)
                ElseIf lcacc = 4 Then
                    vvaluados1 = My_Formati(DevPrecioVal(vvaluados1, valor, ls1), decTot, 0)
                ElseIf lcacc = 5 Then
                    vvaluados2 = My_Formati(DevPrecioVal(vvaluados2, valor, ls1), decTot, 0)
                ElseIf lcacc = 6 Then
                    vvaluados3 = My_Formati(DevPrecioVal(vvaluados3, valor, ls1), decTot, 0)
                End If
                ' Every column is written back, even in branches that changed nothing, so the
                ' two-decimal rounding above reaches every marked row.
                dbchargue.Item(5, index).Value = My_Formati(unidadvta, decTot, 1)
                dbchargue.Item(8, index).Value = My_Formati(ultpunit, decTot, 1)
                dbchargue.Item(9, index).Value = My_Formati(vutilidad, decTot, 1)
                dbchargue.Item(11, index).Value = My_Formati(vutilidadm, decTot, 1)
                dbchargue.Item(13, index).Value = My_Formati(vvaluados1, decTot, 1)
                dbchargue.Item(15, index).Value = My_Formati(vvaluados2, decTot, 1)
                dbchargue.Item(17, index).Value = My_Formati(vvaluados3, decTot, 1)
                Dim mutilval As Double
                ' Same 1 + rate/100 divisor as in Directalos. As there, the column 18 percentage
                ' uses the column 23 scaled value.
                mutilval = vutilidad / Val(("1." & Replace(Format(ptiva, "00.00"), ",", "")))
                dbchargue.Item(10, index).Value = My_Formati(DevPorcent(ultpunit, mutilval), decTot, 1)
                mutilval = vutilidadm / Val(("1." & Replace(Format(ptiva, "00.00"), ",", "")))
                dbchargue.Item(12, index).Value = My_Formati(DevPorcent(ultpunit, mutilval), decTot, 1)
                mutilval = vvaluados1 / Val(("1." & Replace(Format(ptiva, "00.00"), ",", "")))
                dbchargue.Item(14, index).Value = My_Formati(DevPorcent(ultpunit, mutilval), decTot, 1)
                mutilval = vvaluados2 / Val(("1." & Replace(Format(ptiva, "00.00"), ",", "")))
                dbchargue.Item(16, index).Value = My_Formati(DevPorcent(ultpunit, mutilval), decTot, 1)
                mutilval = vvaluados3 / Val(("1." & Replace(Format(ptiva, "00.00"), ",", "")))
                dbchargue.Item(18, index).Value = My_Formati(DevPorcent(unidadiva, mutilval), decTot, 1)
                ' Negative percentages are clamped to 0.
                If CDbl(dbchargue.Item(10, index).Value) < CDbl(0) Then dbchargue.Item(10, index).Value = 0
                If CDbl(dbchargue.Item(12, index).Value) < CDbl(0) Then dbchargue.Item(12, index).Value = 0
                If CDbl(dbchargue.Item(14, index).Value) < CDbl(0) Then dbchargue.Item(14, index).Value = 0
                If CDbl(dbchargue.Item(16, index).Value) < CDbl(0) Then dbchargue.Item(16, index).Value = 0
                If CDbl(dbchargue.Item(18, index).Value) < CDbl(0) Then dbchargue.Item(18, index).Value = 0
                cuantos = cuantos + 1
            End If
            ' Advances for every grid row; the final assignment keeps the bar full.
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return cuantos
    End Function

End Class
