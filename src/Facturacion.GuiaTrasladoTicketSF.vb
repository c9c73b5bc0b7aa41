' Renders a transfer-guide ticket, marked as a movement that is not a sale, onto a print page. It
' draws an optional company header, then the guide number, date, reason, recipient and transport
' data. It then prints one block per row of the Objtt grid, and finally a footer with the item
' count, an optional barcode and a bottom margin. All placement goes through the shared vertical
' cursor Cory, which moves down a fixed step after each line. The handler reads and resets the row
' counters ItemsImpresos and ItemsActuales, and switches in Plt_Opciones decide which optional
' sections appear.
Imports Clinicas.ModMain
Imports Clinicas.ModPrintTickests
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices.Marshal


Partial Public Class Facturacion

#Region "variable Global"

#End Region
#Region "Guia Traslado"

    ''' <summary>
    ''' Handles PrintPage and expects ItemsImpresos to hold the first Objtt row index to print and
    ''' MaximoTotal the last index, inclusive, before printing starts.
    ''' </summary>
    Private Sub GuiatrasladoTicket_SF(ByVal sender As Object,
                          ByVal ev As Printing.PrintPageEventArgs)

        Dim subsfuente As String = "Arial"
        Dim prfuente As New Font(subsfuente, 8, FontStyle.Bold)
        Dim vari1 As Integer = 15
        ' li is the character limit per printed line: 40 when TipoTicket is 0, otherwise 30. Every
        ' Left/Mid truncation and every dashed separator uses it.
        Dim li As Short = 40
        If TipoTicket = 0 Then
            li = 40
        Else
            li = 30
        End If
        ' The top margin comes from option 17 in 20-unit steps, so a value of 2 puts the first
        ' line at Cory = 40; each later line adds vari1, which is 15.
        Cory = Plt_Opciones(17) * 20

        If Plt_Opciones(3) = 1 Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NombreEmpresa.ToString, li), prfuente, Brushes.Blue, 0, Cory)
            Cory += vari1
            ' Each font is disposed before the variable is reassigned so its GDI handle is
            ' released, and the last one is disposed at the end of the method.
            prfuente.Dispose()
            prfuente = New Font("Arial", 7, FontStyle.Regular)

            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(IDpais.ToString & ": " & RifEmpresa.ToString, li), prfuente, Brushes.Black, 0, Cory)

            Cory += vari1

            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(DirEmpresa.ToString, li), prfuente, Brushes.Black, 0, Cory)

            Cory += vari1

            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(TelEmpresa.ToString, li), prfuente, Brushes.Black, 0, Cory)

            Cory += vari1

        End If

        prfuente.Dispose()
        prfuente = New Font(subsfuente, 10, FontStyle.Bold)
        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString("Guía de Traslado # " & NGuiaDespacho, prfuente, Brushes.Black, 0, Cory)
            Cory += vari1
        End If
        prfuente.Dispose()
        prfuente = New Font(subsfuente, 8, FontStyle.Regular)
        ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString, prfuente, Brushes.Black, 0, Cory)
        Cory += vari1

        ev.Graphics.DrawString("Traslado, No Representa venta", prfuente, Brushes.Black, 0, Cory)
        Cory += vari1

        ev.Graphics.DrawString("Motivo: ", prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left(NdetallesExtras.ToString & ", " & mensajeNuevo1.ToString, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(ClienteSTR.ToString, prfuente, Brushes.Black, 0, Cory)
        Cory += vari1

        prfuente.Dispose()
        prfuente = New Font(subsfuente, 8, FontStyle.Bold)
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left(clinti1.ToString, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        prfuente.Dispose()
        prfuente = New Font(subsfuente, 8, FontStyle.Regular)

        ev.Graphics.DrawString(IDpais.ToString & ": " & cii1.ToString, prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ' VB compares a String with Nothing as if Nothing were an empty string, so each of these
        ' optional lines is skipped when its value is empty.
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono: " & tili1.ToString, prfuente, Brushes.Black, 0, Cory)
            Cory += vari1
        End If
        If vendedor1.ToString <> Nothing Then
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Atención: " & vendedor1.ToString, li), prfuente, Brushes.Black, 0, Cory)
            Cory += vari1
        End If

        If diri1.ToString <> Nothing Then

            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(diri1.ToString, li), prfuente, Brushes.Black, 0, Cory)
            Cory += vari1

            ' Addresses longer than li wrap onto one more line. With li = 40 and a 55-character
            ' address, characters 1–40 print first and Mid(41, 40) prints characters 41–55;
            ' characters past 80 are not printed.
            If Microsoft.VisualBasic.Len(diri1.ToString) > li Then

                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(diri1.ToString, li + 1, 40), prfuente, Brushes.Black, 0, Cory)
                Cory += vari1
            End If
        End If
        If Plt_Opciones(7) = 1 Then
            If Transportes1.ToString <> Nothing Then
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Transporte: " & Transportes1.ToString, li), prfuente, Brushes.Black, 0, Cory)
                Cory += vari1
            End If
        End If
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Origen: " & det_pago1.ToString, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Destino: " & FechaVence1.ToString, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Cantidad de Items: " & prdes1, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Transporte: " & Transportes1.ToString, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("Peso Aprox: " & CajasBulticos1.ToString, li), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(StrDup(li, "-"), prfuente, Brushes.Black, 0, Cory)
        Cory += vari1
        ev.Graphics.DrawString(Microsoft.VisualBasic.Left("DETALLE DE PRODUCTOS", li), prfuente, Brushes.Black, 0, Cory)

        Cory += vari1
        ev.Graphics.DrawString(StrDup(li, "-"), prfuente, Brushes.Black, 0, Cory)

        Cory += vari1

        ' The loop bound is inclusive, so MaximoTotal is the index of the last row. Each pass
        ' prints a quantity line built from cells 0 and 6, then a line from cells 0 and 1 that
        ' wraps once at li characters, like the address.
        While ItemsImpresos <= MaximoTotal

            Dim a1 As String = "Cantidad " & Objtt.Rows(ItemsImpresos).Cells(0).Value & " " & Objtt.Rows(ItemsImpresos).Cells(6).Value
            ev.Graphics.DrawString(a1,
                                    prfuente, Brushes.Black, 0, Cory)
            Cory += vari1
            Dim lr As String = Objtt.Rows(ItemsImpresos).Cells(0).Value & " " & Objtt.Rows(ItemsImpresos).Cells(1).Value
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(lr, li),
                                   prfuente, Brushes.Black, 0, Cory)

            If lr.Length > li Then
                Cory += vari1
                ev.Graphics.DrawString(Microsoft.VisualBasic.Mid(lr, li + 1, li),
                                       prfuente, Brushes.Black, 0, Cory)

            End If
            ItemsImpresos += 1
            ItemsActuales += 1

            Cory += vari1
        End While
        ' The loop only stops once ItemsImpresos passes MaximoTotal, so the footer follows the
        ' item list on the same page.
        If ItemsImpresos >= MaximoTotal Then

            prfuente.Dispose()
            prfuente = New Font(subsfuente, 8, FontStyle.Regular)
            ' With option 4 on, the total prints twice: in 8 pt at x = Plt_Opciones(24) above the
            ' separator, and in 6 pt bold at the left edge below it. Starting from row 0 with
            ' MaximoTotal = 4, ItemsImpresos ends at 5 and both lines read "Total Items 5".
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, prfuente, Brushes.Black, Plt_Opciones(24), Cory)
                Cory += vari1
            End If
            ev.Graphics.DrawString(StrDup(li, "-"), prfuente, Brushes.Black, 0, Cory)
            Cory += vari1
            If Plt_Opciones(4) = 1 Then
                prfuente.Dispose()
                prfuente = New Font(subsfuente, 6, FontStyle.Bold)
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, prfuente, Brushes.Black, 0, Cory)
                Cory += vari1

                prfuente.Dispose()
                prfuente = New Font(subsfuente, 8, FontStyle.Regular)
            End If

            ' These two checks draw no text; each only reserves one blank line, when the message
            ' option is on or the message is non-empty.
            If Plt_Opciones(2) = 1 And mensajeNuevo1.ToString <> Nothing Then
                Cory += vari1
            End If
            If MensajeEnFacturayNotas.ToString <> Nothing Then
                Cory += vari1
            End If

            If Plt_Opciones(16) = 1 Then
                ' If building or drawing the barcode throws, the exception is ignored and the
                ' ticket finishes without it, with Cory already moved down one line.
                Try

                    Cory += vari1

                    Dim anchodibujo As Short = 100
                    Dim altodibujo As Short = 50
                    Dim tope1 As Integer = 20
                    ' The barcode is built from PedNum1 and scaled into a 100 by 50 box, placed 20
                    ' units right of CorX.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(CStr(PedNum1), False), CorX + tope1, Cory, anchodibujo, altodibujo)
                    Cory += altodibujo
                Catch ex As Exception
                End Try
            End If

            ' Option 21 adds a bottom margin in 20-unit steps, and a single dash is drawn at the
            ' end of that margin.
            Cory += Val(Plt_Opciones(21)) * 20

            ev.Graphics.DrawString("-", prfuente, Brushes.Black, 0, Cory)

            ' The counters and cursor are reset so the next print job starts again at the top with
            ' the first row, and setting HasMorePages to False ends the job after this page.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False

        End If
        prfuente.Dispose()

    End Sub

#End Region

End Class
