' Runs a cash count on this form: two key filters steer entry of a quantity and a unit value,
' AddBillete turns them into a row of quantity, value and product in Dbcash, and Sumabilletes
' re-totals that grid. SumarTrans, SumaCuadre and SumaCuadreHist total other grids into three
' currency buckets, keyed by Monex1, Monex2 and any other code. Preparefilascopy flattens Dbcash
' into sFilasCopy and UpfilasCopy rebuilds the grid from it, so the grid can be restored only
' after a prior Preparefilascopy call.
Imports System.Math
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Web.Script.Serialization
Imports System.Drawing.Imaging
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class CajaInfp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dbcash rows as "quantity|value|subtotal@" repeated; written only by Preparefilascopy and
    ''' read by UpfilasCopy, where an empty string restores no rows.
    ''' </summary>
    Private sFilasCopy As String = ""

    Private Sub Txtcant_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcant.KeyPress
        ' A dot or comma is swapped for the character code Cambiadecimales returns; setting
        ' KeyChar to Chr(0) below discards any other key that is not a digit, backspace, Enter or
        ' separator.
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0"c To "9"c, Chr(8), Chr(13), ","c, "."c
            Case Else
                e.KeyChar = Chr(0)
        End Select
        ' Enter moves on to the unit value box, so a count is typed as quantity, Enter, value,
        ' Enter.
        If e.KeyChar = Chr(13) Then
            txtvalorxx.Focus()
        End If
    End Sub

    Private Sub Txtvalorxx_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtvalorxx.KeyPress
        If e.KeyChar = "."c Or e.KeyChar = ","c Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0"c To "9"c, Chr(8), Chr(13), ","c, "."c
            Case Else
                e.KeyChar = Chr(0)
        End Select
        ' Enter here clicks BtnAddMedio, which finishes the quantity-then-value entry sequence.
        If e.KeyChar = Chr(13) Then
            BtnAddMedio.PerformClick()
        End If
    End Sub
    ''' <summary>
    ''' Non-numeric boxes count as 0, and a zero product adds no row; for example 5 and 20 add the
    ''' row 5, 20, 100, then both boxes are cleared and focus returns to the quantity box.
    ''' </summary>
    Sub AddBillete()
        Dim addsuma As Double = 0, cantbill As Double, ncost As Double
        If IsNumeric(txtcant.Text) = True Then cantbill = txtcant.Text Else cantbill = 0
        If IsNumeric(txtvalorxx.Text) = True Then ncost = txtvalorxx.Text Else ncost = 0
        addsuma = cantbill * ncost
        If addsuma = 0 Then Exit Sub
        Dbcash.Rows.Add(My_Formati(cantbill, decTot, 1), My_Formati(ncost, decTot, 1), My_Formati(addsuma, decTot, 1))
        txtvalorxx.Text = ""
        txtcant.Text = ""
        Sumabilletes()
        txtcant.Focus()
    End Sub
    ''' <summary>
    ''' Adds column 0 (pieces) and column 2 (subtotals) over all rows, skipping non-numeric cells,
    ''' then calls FuncionesParaCalcBilletes after the labels are set.
    ''' </summary>
    Sub Sumabilletes()
        ' Disabled first so copying is re-enabled only when the subtotal sum is above 0 and
        ' CmbMedio has a value.
        TlCopiar.Enabled = False
        Dim sumbil As Double = 0, sumdenom As Double = 0
        For i = 0 To Dbcash.Rows.Count - 1
            If IsNumeric(Dbcash.Item(0, i).Value) Then sumbil = sumbil + Dbcash.Item(0, i).Value
            If IsNumeric(Dbcash.Item(2, i).Value) Then sumdenom = sumdenom + Dbcash.Item(2, i).Value
        Next
        lblcantbilletes.Text = My_Formati(sumbil, decTot, 1)
        LblTotaldenomina.Text = My_Formati(sumdenom, decTot, 1)
        FuncionesParaCalcBilletes()
        If LblTotaldenomina.Text > 0 And CmbMedio.Text <> "" Then TlCopiar.Enabled = True

    End Sub
    ''' <summary>
    ''' Column 1 holds the currency and columns 2 and 3 the incoming and outgoing amounts; slots 0
    ''' to 2 collect incoming and 3 to 5 outgoing, each as other, Monex1, Monex2.
    ''' </summary>
    Sub SumarTrans()
        Dim ii As Integer
        Dim arrayCheck(6) As Double
        For ii = 0 To DbTrasancciones.Rows.Count - 1
            If IsNumeric(DbTrasancciones.Item(2, ii).Value) Then
                If DbTrasancciones.Item(1, ii).Value = Monex1.ToString Then
                    arrayCheck(1) += DbTrasancciones.Item(2, ii).Value
                ElseIf DbTrasancciones.Item(1, ii).Value = Monex2.ToString Then
                    arrayCheck(2) += DbTrasancciones.Item(2, ii).Value
                Else
                    arrayCheck(0) += DbTrasancciones.Item(2, ii).Value
                End If
            End If
            If IsNumeric(DbTrasancciones.Item(3, ii).Value) Then

                If DbTrasancciones.Item(1, ii).Value = Monex1.ToString Then
                    arrayCheck(4) += DbTrasancciones.Item(3, ii).Value
                ElseIf DbTrasancciones.Item(1, ii).Value = Monex2.ToString Then
                    arrayCheck(5) += DbTrasancciones.Item(3, ii).Value
                Else
                    arrayCheck(3) += DbTrasancciones.Item(3, ii).Value
                End If
            End If
        Next
        lblentra1.Text = My_Formati(arrayCheck(0), decTot, 1)
        lblentra2.Text = My_Formati(arrayCheck(1), decTot, 1)
        lblentra3.Text = My_Formati(arrayCheck(2), decTot, 1)
        lblsale1.Text = My_Formati(arrayCheck(3), decTot, 1)
        lblsale2.Text = My_Formati(arrayCheck(4), decTot, 1)
        lblsale3.Text = My_Formati(arrayCheck(5), decTot, 1)
    End Sub

    ''' <summary>
    ''' Column 2 picks the bucket and column 3 gives the amount; a non-numeric amount adds 0. Note
    ''' that other codes go to bucket 1, Monex1 to 2 and Monex2 to 3.
    ''' </summary>
    Sub SumaCuadre()
        Dim ncuadre1 As Double = 0
        Dim ncuadre2 As Double = 0
        Dim ncuadre3 As Double = 0
        For i2 = 0 To DbCuadre.Rows.Count - 1
            Dim ncuadrexx As Double = 0
            If IsNumeric(DbCuadre.Item(3, i2).Value) Then
                ncuadrexx = DbCuadre.Item(3, i2).Value
            End If
            Select Case CStr(DbCuadre.Item(2, i2).Value)
                Case Monex1.ToString
                    ncuadre2 += ncuadrexx
                Case Monex2.ToString
                    ncuadre3 += ncuadrexx
                Case Else
                    ncuadre1 += ncuadrexx
            End Select
        Next
        LblX1.Text = My_Formati(ncuadre1, decTot, 1)
        LblX2.Text = My_Formati(ncuadre2, decTot, 1)
        LblX3.Text = My_Formati(ncuadre3, decTot, 1)
        ' Adds the opening fund from the matching box, e.g. bucket 150 plus fund 50 shows 200.
        LblJ1.Text = My_Formati(ncuadre1 + txtfondocaja1.Text, decTot, 1)
        LblJ2.Text = My_Formati(ncuadre2 + txtfondocaja2.Text, decTot, 1)
        LblJ3.Text = My_Formati(ncuadre3 + txtfondocaja3.Text, decTot, 1)
    End Sub
    ''' <summary>
    ''' Same bucketing as SumaCuadre over the historic grid, with no fund added.
    ''' </summary>
    Sub SumaCuadreHist()
        Dim ncuadre1 As Double = 0
        Dim ncuadre2 As Double = 0
        Dim ncuadre3 As Double = 0
        For i2 = 0 To DbHistoricCuadre.Rows.Count - 1
            Dim ncuadrexx As Double = 0
            If IsNumeric(DbHistoricCuadre.Item(3, i2).Value) Then
                ncuadrexx = DbHistoricCuadre.Item(3, i2).Value
            End If
            Select Case CStr(DbHistoricCuadre.Item(2, i2).Value)
                Case Monex1.ToString
                    ncuadre2 += ncuadrexx
                Case Monex2.ToString
                    ncuadre3 += ncuadrexx
                Case Else
                    ncuadre1 += ncuadrexx
            End Select
        Next
        LbHist1.Text = My_Formati(ncuadre1, decTot, 1)
        LbHist2.Text = My_Formati(ncuadre2, decTot, 1)
        LbHist3.Text = My_Formati(ncuadre3, decTot, 1)
    End Sub
    Sub Preparefilascopy()
        Dim i As Integer
        Dim nstrcopy As String = ""
        For i = 0 To Dbcash.Rows.Count - 1
            ' Each row becomes three fields joined by "|" and ended by "@", e.g. 2, 50, 100 gives
            ' "2|50|100@".
            nstrcopy = nstrcopy & (Dbcash.Item(0, i).Value & "|" & Dbcash.Item(1, i).Value & "|" & Dbcash.Item(2, i).Value & "@")
        Next
        sFilasCopy = nstrcopy
    End Sub

    Sub UpfilasCopy()
        ' Clearing first means an empty sFilasCopy leaves the grid empty instead of duplicating
        ' rows.
        Dbcash.Rows.Clear()

        Dim sCopy As String = sFilasCopy

        Try

            If sCopy <> "" Then
                Dim udcopy() As String
                udcopy = Split(sCopy, "@")
                Dim nn As Integer

                For nn = 0 To UBound(udcopy)
                    ' The trailing "@" leaves an empty last piece after Split, which this test
                    ' skips.
                    If udcopy(nn) <> "" Then
                        Dim udcopy2() As String
                        udcopy2 = Split(udcopy(nn), "|")

                        ' At least three fields are needed; any beyond the third are ignored.
                        If UBound(udcopy2) > 1 Then
                            Dbcash.Rows.Add(udcopy2(0), udcopy2(1), udcopy2(2))
                        End If
                    End If
                Next nn
            End If


        Catch ex As Exception

        End Try
        ' Runs outside the Try, so totals are refreshed even when rebuilding stops early with only
        ' some rows added.
        Sumabilletes()

    End Sub

    ''' <summary>
    ''' True enables both tabs and both tools; false disables them.
    ''' </summary>
    Sub BloquearTodo(nbloquear As Boolean)
        TabPage1.Enabled = nbloquear
        TabPage2.Enabled = nbloquear
        tlrestar.Enabled = nbloquear
        tlaumentar.Enabled = nbloquear
    End Sub
End Class
