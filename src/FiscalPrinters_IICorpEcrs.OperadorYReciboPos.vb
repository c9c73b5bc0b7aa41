' Prints two kinds of non-fiscal documents through the DTPDfiscal object: an operator cash report
' built from a pipe-delimited field string, and a POS receipt copied line by line from a text
' file. Both run the same sequence: QUO_Iniciopts, a carriage width from Quo_AnchoCarro that
' replaces the caller's width when positive, AbrirDNF with one close-and-reopen retry,
' HeaderDocsPrint, LineaDNF for each line, CerrarDNF, then QUO_CerrarPuerto. A DTPDfiscal return
' above zero counts as failure. The Boolean result reports whether the document closed without a
' flagged error. Any exception shows a message box, calls QUO_CancelTR, closes the port and
' returns False.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports TfhkaNet.IF
Imports System.IO.Ports
Imports System.IO
Imports Clinicas.ModMain
Imports DFiscalCOM
Imports System.Text
Imports System.Object


Partial Public Class FiscalPrinters_IICorpEcrs


    ''' <summary>
    ''' Prints the operator report; parametros is split on "|" and read by fixed index, so a missing
    ''' field or a field CDbl cannot convert raises an exception that ends in the Catch and returns
    ''' False. The report also reads shared values from outside the method: Mone, Monex1, Monex2,
    ''' decTot and the date label Main.LblFecaja.
    ''' </summary>
    Friend Function QUO_Operador(ByVal isizes As Short, ByVal parametros As String) As Boolean
        Dim Res As Boolean
        QUO_Iniciopts()
        Try
            'cantidad de caracteres
            Dim Anchocarro As Integer = Quo_AnchoCarro()
            ' A positive width from Quo_AnchoCarro replaces isizes; zero or less keeps the
            ' caller's value. isizes must be at least 18, because amount lines give the label
            ' isizes - 18 characters and Left throws on a negative length.
            If Anchocarro > 0 Then
                isizes = Anchocarro
            End If

            Dim ret As Integer
            ' A return above zero is treated as an error code. When QUO_StatusErroRCMD returns
            ' True for it, the document is closed and opened again.
            ret = DTPDfiscal.AbrirDNF()
            If ret > 0 Then
                If QUO_StatusErroRCMD(ret) = True Then
                    ret = DTPDfiscal.CerrarDNF()
                    ret = DTPDfiscal.AbrirDNF()
                End If
            End If
            'encabezado de Factura
            HeaderDocsPrint(isizes)
            ' Field 1 is the operator, 2 and 3 the start and close times; the numeric fields from
            ' 4 onward are printed as their raw text, not reformatted.
            Dim x() As String = Split(parametros, "|")
            ' The title is cut to isizes characters and is the only line sent with the arguments
            ' 2, 1, 0; every other line uses 0, 0, 0.
            ret = DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("INFORME OPERADOR " & x(1), isizes), 2, 1, 0)

            ' Only this title line's result is checked; a failure here closes the document and the
            ' port before anything else is printed, while later LineaDNF results are ignored.
            If ret > 0 Then
                'falla algo
                DTPDfiscal.CerrarDNF()
                QUO_CerrarPuerto()
                Return False

            End If
            DTPDfiscal.LineaDNF("Fecha de Reporte: " & Main.LblFecaja.Text, 0, 0, 0)
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF("Operador: " & x(1), 0, 0, 0)
            DTPDfiscal.LineaDNF("Inicio: " & x(2), 0, 0, 0)
            DTPDfiscal.LineaDNF("Cierre: " & x(3), 0, 0, 0)
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            ' An exchange-rate line is printed for each secondary currency only when
            ' DevMonedaValorcambioInternaDBL returns above zero for it, formatted by My_Formati
            ' with decTot decimals.
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Then
                ' Layout used by every amount line: with isizes 40, the label plus padding spaces
                ' is cut to 22 characters, one space follows, then the value is right-aligned in
                ' the last 17, giving exactly 40. A value longer than 17 characters keeps only its
                ' rightmost 17.
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("TASA DE CAMBIO " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & My_Formati(DevMonedaValorcambioInternaDBL(Monex1.ToString), decTot, 1), 17), 0, 0, 0)
            End If
            If DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("TASA DE CAMBIO " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & My_Formati(DevMonedaValorcambioInternaDBL(Monex2.ToString), decTot, 1), 17), 0, 0, 0)
            End If


            ' The separator after the rates appears only when at least one rate line was printed.
            If DevMonedaValorcambioInternaDBL(Monex1.ToString) > 0 Or DevMonedaValorcambioInternaDBL(Monex2.ToString) > 0 Then
                DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            End If
            'Fondo de caja
            If CDbl(x(4)) > 0 Then
                ' Fields 4, 5 and 6 are the opening fund in Mone, Monex1 and Monex2; each is
                ' printed only when it converts to a value above zero.
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Fondo de Caja en " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(4), 17), 0, 0, 0)
            End If
            If CDbl(x(5)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Fondo de Caja en " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(5), 17), 0, 0, 0)
            End If
            If CDbl(x(6)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Fondo de Caja en " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(6), 17), 0, 0, 0)
            End If
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            If CDbl(x(7)) > 0 Then
                ' Fields 7, 8 and 9 are the cash balances in the same three currencies, again only
                ' when above zero.
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Saldo Efectivo en " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(7), 17), 0, 0, 0)
            End If
            If CDbl(x(8)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Saldo Efectivo en " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(8), 17), 0, 0, 0)
            End If
            If CDbl(x(9)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Saldo Efectivo en " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(9), 17), 0, 0, 0)
            End If
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF("- TOTAL DE TRANSACIONES -", 0, 0, 0)
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            'Ingresos
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total Ingresos " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(13), 17), 0, 0, 0)
            ' Total income in Mone (field 13) is printed even when zero; fields 14 and 15 for the
            ' other currencies appear only when above zero.
            If CDbl(x(14)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total Ingresos " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(14), 17), 0, 0, 0)
            End If
            If CDbl(x(15)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total Ingresos " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(15), 17), 0, 0, 0)
            End If
            'Salidas
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total Salidas " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(16), 17), 0, 0, 0)
            ' Outflows follow the same rule: field 16 in Mone always, fields 17 and 18 only when
            ' above zero.
            If CDbl(x(17)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total Salidas " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(17), 17), 0, 0, 0)
            End If
            If CDbl(x(18)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total Salidas " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(18), 17), 0, 0, 0)
            End If
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            DTPDfiscal.LineaDNF("- CUADRE DE CAJA -", 0, 0, 0)
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            ' Fields 19 to 30 come in groups of three per payment type (cash, debit card, credit
            ' card, transfer) in Mone, Monex1, Monex2 order; fields 31 to 34 are Mone only. Each
            ' line prints only when its value is above zero.
            If CDbl(x(19)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Efectivo " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(19), 17), 0, 0, 0)
            End If
            If CDbl(x(20)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Efectivo " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(20), 17), 0, 0, 0)
            End If
            If CDbl(x(21)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Efectivo " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(21), 17), 0, 0, 0)
            End If
            If CDbl(x(22)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tarjetas Débito " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(22), 17), 0, 0, 0)
            End If
            If CDbl(x(23)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tarjetas Débito " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(23), 17), 0, 0, 0)
            End If
            If CDbl(x(24)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tarjetas Débito " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(24), 17), 0, 0, 0)
            End If
            If CDbl(x(25)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tarjetas Crédito " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(25), 17), 0, 0, 0)
            End If
            If CDbl(x(26)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tarjetas Crédito " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(26), 17), 0, 0, 0)
            End If
            If CDbl(x(27)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Tarjetas Crédito " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(27), 17), 0, 0, 0)
            End If
            If CDbl(x(28)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Transferencias " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(28), 17), 0, 0, 0)
            End If
            If CDbl(x(29)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Transferencias " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(29), 17), 0, 0, 0)
            End If
            If CDbl(x(30)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Transferencias " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(30), 17), 0, 0, 0)
            End If
            If CDbl(x(31)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Por Cobrar" & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(31), 17), 0, 0, 0)
            End If
            If CDbl(x(32)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Notas de Crédito " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(32), 17), 0, 0, 0)
            End If
            If CDbl(x(33)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Cheques " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(33), 17), 0, 0, 0)
            End If
            If CDbl(x(34)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Retenciones " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(34), 17), 0, 0, 0)
            End If
            DTPDfiscal.LineaDNF(New String("-", isizes), 0, 0, 0)
            ' The Mone reconciliation total is field 36 and always printed; the Monex1 and Monex2
            ' totals come from fields 10 and 11 and print only when above zero.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total cuadre " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(36), 17), 0, 0, 0)
            If CDbl(x(10)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total cuadre " & Monex1.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(10), 17), 0, 0, 0)
            End If
            If CDbl(x(11)) > 0 Then
                DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Total cuadre " & Monex2.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(11), 17), 0, 0, 0)
            End If
            ' Field 12 holds the grand total in Mone and is always printed.
            DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left("Totalizado todo en " & Mone.ToString & Space(isizes), isizes - 18) & " " & Microsoft.VisualBasic.Right(Space(17) & " " & x(12), 17), 0, 0, 0)
            ret = DTPDfiscal.CerrarDNF()
            Dim Flag As Boolean = False
            ' A close code above zero first calls QUO_GetReadStatus, and the result is True only
            ' when QUO_StatusErroRCMD returns False for that code; a code of zero or less gives
            ' True.
            If ret > 0 Then
                QUO_GetReadStatus()
                Flag = Not QUO_StatusErroRCMD(ret)
            Else
                Flag = True
            End If
            ' QUO_CerrarPuerto is reached after CerrarDNF; the Catch calls QUO_CancelTR and
            ' closes the port too.
            QUO_CerrarPuerto()
            Return Flag
        Catch ex As Exception
            ' Any exception, including a bad or missing field, shows this message, cancels the
            ' pending transaction and closes the port.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            Return False
        End Try

    End Function


    ''' <summary>
    '''  R E C I B O         P O S
    ''' </summary>
    ''' <param name="detmon"></param>
    ''' <param name="isizes"> tamaño del caracter de ancho carro:</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Function QUO_ReciboPOS(ByVal detmon As String, ByVal isizes As Short) As Boolean

        '"   S E C U E N C I A     D E     I M P R E S I O N  P O S RECIBO  ===========================
        '===========Apertura del Dnf               (ABRIRDNF)    0;1;7;1;07;1
        '==========ENCABEZADO DE FACTURA            (LINEADNF)    0;2;0;0
        QUO_Iniciopts()
        ' Prints a POS receipt whose lines are read from the text file at path detmon. Before
        ' that, a True from QUO_GetReadStatus makes it call QUO_CancelTR so the new document
        ' starts without a pending transaction.
        If QUO_GetReadStatus() Then
            QUO_CancelTR()
        End If

        ' In VB a String equal to Nothing also matches "", so an empty path ends here too,
        ' returning the default False without printing.
        If detmon = Nothing Then
            Exit Function
        End If

        Try
            Dim archivo As String
            archivo = detmon
            ' A path that does not exist returns False before any document is opened.
            If Not My.Computer.FileSystem.FileExists(archivo) Then
                Return False
            End If
            Dim sb As New StringBuilder
            sb.Length = 0
            Try
                ' A read error ends the function with False, so a partly read file is not
                ' printed.
                FileOpen(1, archivo, OpenMode.Input)
                Dim Arts(6) As String
                Dim TextLine As String
                ' Each file line is appended with a "|" terminator, so all lines sit in one
                ' string; a line that itself contains "|" is later printed as two lines.
                Do While EOF(1) = False     ' Loop until end of file.
                    TextLine = LineInput(1) ' Read line of data. 
                    sb.Append(TextLine & "|")
                Loop
                FileClose(1)
            Catch ex1 As Exception
                ' A read error returns False before any document is opened, so a partly read file
                ' is never printed.
                QUO_CerrarPuerto()
                Return False
            Finally
                ' File number 1 is closed again here on both the normal and the error path.
                FileClose(1)
            End Try

            ' An empty file leaves the builder as "", which equals Nothing, so the function
            ' returns False without printing.
            If sb.ToString = Nothing Then
                Exit Function
            End If

            Dim strData() As String
            ' Worked example: lines "A" and "B" build "A|B|", the extra "|" makes "A|B||", and
            ' Split gives four items; the loop below stops at UBound - 1, printing A, B and one
            ' blank line.
            strData = Split(sb.ToString & "|", "|")
            Dim cont As Integer
            ' aqui pongo el tamañao del carro y la lginitudd toral
            Dim Anchocarro As Integer = Quo_AnchoCarro()
            If Anchocarro > 0 Then
                isizes = Anchocarro
            End If
            Dim ret As Integer
            ret = DTPDfiscal.AbrirDNF()
            If ret > 0 Then
                If QUO_StatusErroRCMD(ret) = True Then
                    ret = DTPDfiscal.CerrarDNF()
                    ret = DTPDfiscal.AbrirDNF()
                End If
            End If
            'encabezado de Factura
            HeaderDocsPrint(isizes)
            '=====================================================
            ret = DTPDfiscal.LineaDNF("   ", 0, 0, 0)
            ' Only a failure of this opening blank line aborts the receipt, closing the document
            ' and the port.
            If ret > 0 Then
                DTPDfiscal.CerrarDNF()
                QUO_CerrarPuerto()
                Return False
            End If
            Dim intFallas As Integer
            ' Each line is cut to isizes characters; a failed line is counted in intFallas and
            ' printing continues with the next one.
            For cont = 0 To UBound(strData) - 1
                ret = DTPDfiscal.LineaDNF(Microsoft.VisualBasic.Left(strData(cont), isizes), 0, 0, 0)
                If ret > 0 Then
                    intFallas = intFallas + 1
                End If
            Next

            ' The result of this trailing blank line is overwritten by CerrarDNF and is not
            ' counted as a failure.
            ret = DTPDfiscal.LineaDNF("     ", 0, 0, 0)
            '-----------------Cierra comprobante fiscal------------------------------------

            ret = DTPDfiscal.CerrarDNF()
            Dim Flag As Boolean = False
            If ret > 0 Then
                QUO_GetReadStatus()
                Flag = Not QUO_StatusErroRCMD(ret)
            Else
                Flag = True
            End If
            ' Any failed receipt line forces False even when the close itself succeeded.
            If intFallas > 0 Then
                Flag = False
            End If
            QUO_CerrarPuerto()
            Return Flag
        Catch ex As Exception
            ' An exception anywhere after the file was read shows this message, cancels the
            ' transaction, closes the port and returns False.
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            QUO_CancelTR()
            QUO_CerrarPuerto()
            Return False
        End Try
    End Function

End Class
