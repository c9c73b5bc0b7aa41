' Recalculates stock and import-cost figures on the purchase form from its text boxes and writes
' the results back into labels and text boxes. sumarexis adds the main stock and ten deposit
' quantities, then scales the sum by a factor. sumarImporta builds a CIF value from the cost
' fields, converts it by the exchange rate when needed, and applies the selected tax rate. It then
' composes the totals and ends by calling SumarValorLocal. Before converting, both methods
' overwrite any non-numeric input with 0, or with 1 for the factor, so the user's fields change as
' a side effect.
Imports System.Data.Odbc
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient


Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Example: existencia 5, deposito1 3, others blank gives lbltotexis 8; with lblderiva 2,
    ''' lblalinvent becomes 16.
    ''' </summary>
    Sub sumarexis()

        If Not IsNumeric(txtexistencia.Text) Then txtexistencia.Text = 0
        If Not IsNumeric(txtdeposito1.Text) Then txtdeposito1.Text = 0
        If Not IsNumeric(txtdeposito2.Text) Then txtdeposito2.Text = 0
        If Not IsNumeric(txtdeposito3.Text) Then txtdeposito3.Text = 0
        If Not IsNumeric(txtdeposito4.Text) Then txtdeposito4.Text = 0
        If Not IsNumeric(txtdeposito5.Text) Then txtdeposito5.Text = 0
        If Not IsNumeric(txtdeposito6.Text) Then txtdeposito6.Text = 0
        If Not IsNumeric(txtdeposito7.Text) Then txtdeposito7.Text = 0
        If Not IsNumeric(txtdeposito8.Text) Then txtdeposito8.Text = 0
        If Not IsNumeric(txtdeposito9.Text) Then txtdeposito9.Text = 0
        If Not IsNumeric(txtdeposito10.Text) Then txtdeposito10.Text = 0

        ' Defaulting to 1 rather than 0 makes lblalinvent equal the plain total when no factor is
        ' set.
        If Not IsNumeric(lblderiva.Text) Then lblderiva.Text = 1

        lbltotexis.Text = CDbl(txtexistencia.Text) + CDbl(txtdeposito1.Text) + CDbl(txtdeposito2.Text) + CDbl(txtdeposito3.Text) + CDbl(txtdeposito4.Text) + CDbl(txtdeposito5.Text) + CDbl(txtdeposito6.Text) + CDbl(txtdeposito7.Text) + CDbl(txtdeposito8.Text) + CDbl(txtdeposito9.Text) + CDbl(txtdeposito10.Text)

        lblalinvent.Text = CDbl(lbltotexis.Text) * CDbl(lblderiva.Text)
    End Sub
    Sub sumarImporta()

        Dim vmovi, tcambio As Double
        Dim PorImpobas As Double
        'BASE IMPONIBLE
        If Not IsNumeric(txtfobi.Text) Then txtfobi.Text = 0
        If Not IsNumeric(txtfletei.Text) Then txtfletei.Text = 0
        If Not IsNumeric(txtseguroi.Text) Then txtseguroi.Text = 0
        If Not IsNumeric(txtajusti.Text) Then txtajusti.Text = 0
        If Not IsNumeric(txtotri.Text) Then txtotri.Text = 0

        'valor movilizadas
        If LoDevAmbitoINT(cmbambito.Text) = 0 Then
            ' Leaving here skips every later step, so txtvcifi and all totals keep their previous
            ' values, although the five base fields above have already been reset to 0.
            Exit Sub
        End If

        vmovi = ModMain.My_Formati(CDbl(txtfobi.Text) + CDbl(txtfletei.Text) + CDbl(txtseguroi.Text) _
                                       + CDbl(txtajusti.Text) + CDbl(txtotri.Text), ModMain.decTot, 0)

        'buscamos la moneda
        If Not IsNumeric(lbltcambio.Text) Then lbltcambio.Text = 0
        tcambio = CDbl(lbltcambio.Text)

        ' tcambio is 0 when lbltcambio is not numeric, so a foreign currency with no rate yields a
        ' CIF of 0.
        If cmbtipomenda.Text = Mone.ToString Then
            txtvcifi.Text = ModMain.My_Formati(vmovi, ModMain.decTot, 1)
        Else
            txtvcifi.Text = ModMain.My_Formati(vmovi * tcambio, ModMain.decTot, 1)
        End If
        'valor cif
        If Not IsNumeric(txtderi.Text) Then txtderi.Text = 0
        If Not IsNumeric(txtnaci.Text) Then txtnaci.Text = 0
        If Not IsNumeric(txtajus2i.Text) Then txtajus2i.Text = 0
        'para los los calculos

        'impuestos en lineas
        If Not IsNumeric(txtivadeimp.Text) Then txtivadeimp.Text = 0
        Label102.Text = ""
        ' The rate comes from matching the combo text against tax names 1 to 3. Any other text,
        ' including blank, counts as exempt with rate 0.
        If cmbivaImporta1.Text = ModMain.DevTaxNameSTR(1) Then
            PorImpobas = ModMain.Iva1
        ElseIf cmbivaImporta1.Text = ModMain.DevTaxNameSTR(2) Then
            PorImpobas = ModMain.Iva2
        ElseIf cmbivaImporta1.Text = ModMain.DevTaxNameSTR(3) Then
            PorImpobas = ModMain.Iva3
        Else
            PorImpobas = 0
            Label102.Text = "EXENTO DE " + ModMain.IVApais.ToString
        End If
        ' This relies on the exempt text set just above to decide whether to show the rate
        ' instead.
        If Not Label102.Text = "EXENTO DE " + ModMain.IVApais.ToString Then Label102.Text = ModMain.IVApais.ToString + " a " +
                                        ModMain.My_Formati(PorImpobas, ModMain.decTot, 0)
        lblbaseimporta.Tag = My_Formati(CDbl(txtvcifi.Text) + CDbl(txtderi.Text) + CDbl(txtnaci.Text) + CDbl(txtajus2i.Text), decTot, 1)
        ' Format "00.00" rounds the rate to two decimals before use. Example: a base of 1000 at 12
        ' gives 120.
        txtivadeimp.Text = ModMain.My_Formati(CDbl(lblbaseimporta.Tag) * CDbl(Format(PorImpobas, "00.00")) / 100, decTot, 1)
        lblbaseimporta.Text = "Total Base Imponible " + ModMain.Mone.ToString + " " & lblbaseimporta.Tag
        lblivaimporta.Text = ModMain.My_Formati(PorImpobas, ModMain.decTot, 0)
        ' The levy total covers duties, national charges, adjustment and the import tax, but not
        ' the CIF value.
        lbltotalgravemnes.Tag = ModMain.My_Formati(CDbl(txtderi.Text) + CDbl(txtnaci.Text) + CDbl(txtajus2i.Text) + CDbl(txtivadeimp.Text), decTot, 1)
        lbltotalgravemnes.Text = "Total Gravamenes " + ModMain.Mone.ToString + " " & lbltotalgravemnes.Tag
        'base iva
        If Not IsNumeric(TextBox4.Text) Then TextBox4.Text = 0
        ' The same rate is applied to the separate base in TextBox4.
        TextBox5.Text = ModMain.My_Formati(CDbl(TextBox4.Text) * CDbl(Format(PorImpobas, "00.00")) / 100, decTot, 1)

        lblutotal.Text = ModMain.My_Formati(CDbl(TextBox4.Text) + CDbl(TextBox5.Text), decTot, 1)
        If Not IsNumeric(txtotr1.Text) Then txtotr1.Text = 0
        If Not IsNumeric(txtotr2.Text) Then txtotr2.Text = 0

        lblanother.Text = ModMain.My_Formati(CDbl(txtotr1.Text) + CDbl(txtotr2.Text), decTot, 1)
        lblgt1.Text = ModMain.My_Formati(CDbl(lblbaseimporta.Tag) + CDbl(txtivadeimp.Text), decTot, 1)
        Label81.Text = ModMain.My_Formati(CDbl(lblutotal.Text) + CDbl(lbltotalgravemnes.Tag), decTot, 1)
        Label120.Text = ModMain.My_Formati(CDbl(lblanother.Text), decTot, 1)  ' Costo Cargados a los Bienes Importados,CIF
        Label118.Text = ModMain.My_Formati(CDbl(lblgt1.Text) + CDbl(lblutotal.Text) _
                                + CDbl(lblanother.Text), decTot, 1) ' Costo Unitarios de Importacion(CIF+INPOT+VALORES AGREGADOS)


        txtprobase.Text = ModMain.My_Formati(CDbl(txtvcifi.Text), ModMain.decTot, 1)
        lblTcostosdirectos.Text = ModMain.My_Formati(0, decTot, 1)
        lblTcostosindirectos.Text = ModMain.My_Formati(CDbl(Label120.Text), ModMain.decTot, 1)
        'precios monetarios

        lbltTcostoimport.Text = ModMain.My_Formati(CDbl(Label81.Text) + CDbl(Label120.Text) - (CDbl(txtivadeimp.Text) + CDbl(TextBox5.Text)), decTot, 1)
        ' Runs last, after every field above has been updated.
        SumarValorLocal()


    End Sub
End Class
