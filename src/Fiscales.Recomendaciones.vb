' Builds a readable summary of the capabilities of a named fiscal printer model.
' Get_Recomendaciones tests the model name against a chain of literal names. The first branch that
' matches assembles lines of "Label: value" text joined with CRLF, covering client-data lines,
' item limits, character widths, cash drawer, audit memory, price display, amount caps and barcode
' support. Two of the letter-format branches also read the shared Fis4 value of the partial class
' to report the current paper size. An unrecognised name yields an empty string, and nothing here
' talks to a device or a database.
#Region "Imports"

Imports System.Security.Cryptography
Imports System.IO.Ports
Imports System.Data.Common
Imports MySql
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports Clinicas._01_Parametros
Imports TfhkaNet.IF.VE

#End Region

Partial Public Class Fiscales

    ''' <summary>
    ''' Returns the recommendation text for one model name. The name is tested with = against
    ''' literals in a fixed order, and only the first branch whose test is true runs, so where a
    ''' name appears in more than one test the earlier branch decides the text. Every line of the
    ''' result ends with vbCrLf, so a non-empty result always ends with a line break, and splitting
    ''' it on vbCrLf gives an empty final element.
    ''' </summary>
    Function Get_Recomendaciones(ModelodeImpresionDoc As String) As String
        ' Starting from an empty string makes an unrecognised name return "" rather than Nothing.
        ' VB string comparison treats a Nothing argument as "", so Nothing also falls through
        ' every test to this value. No branch appends to this initial value, because each branch's
        ' first line assigns rather than concatenates.
        Dim Texto As String = ""

        ' The test compares whole strings, so extra spaces or a different spelling in the caller's
        ' model name miss every branch. Under the default Option Compare Binary, letter case must
        ' match as well.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" _
            Then

            ' The SRP-280 text has 12 lines. It reports no barcode support, so unlike the SRP-350
            ' and SRP-812 it has no "Soporta" line. Values such as "9   " and "39 " carry trailing
            ' spaces inside the literal, so code that parses a number out of a line must trim it
            ' first.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 20" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            ' For the BIXOLON, HKA, Custom Kube, Pantum, STAR, ACLAS, OKI and Dascom texts, the
            ' drawer line uses this conditional wording. The PNP, Rigazsa, Bematech, Vmax, Sewoo,
            ' Devtech and LANNEREL texts give a plain SI instead.
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            ' The amount caps are fixed text with a comma as the decimal separator. They are not
            ' formatted from a number, so the current culture does not change them.
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" _
            Then

            ' The SRP-350 text differs from the SRP-280 text in three ways: a 30-character
            ' descriptive line, audit memory SI, and barcode support SI. Barcode support adds a
            ' 13th line, the "Soporta" list.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 30" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" _
        Then

            ' The SRP-812 text is identical to the SRP-350 text, line for line.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 30" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" _
            Then

            ' Here both the descriptive and additional lines are 26 characters. This is one of
            ' only two texts that report a price display; the other is the Pantum 3100DL.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: SI" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" = True Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" = True _
            Then

            ' A test written as X = "..." = True is evaluated as (X = "...") = True, which gives
            ' the same Boolean as the plain comparison. Or joins the alternatives, so either the
            ' HKA 80 or the HKA 20 name lands here. Or evaluates both sides, which does no harm
            ' for string comparisons.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            ' This list names nine symbologies, the longest barcode list in the function. Most
            ' other barcode-capable texts list three.
            Texto = Texto & "Soporta: UPC-A, UPC-E, EAN8, EAN13, CODE39, ITF, CODEBAR, CODE128, CODE93" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" _
            Then

            ' The Custom Kube text matches the SRP-350 text line for line.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 30" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" _
            Then

            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            ' The 80-character header value is the widest header figure in the function. Most
            ' receipt-style texts give 39.
            Texto = Texto & "Caracteres Encabezados: 80 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: SI" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" _
            Then

            ' The STAR HSP7000 text uses the 26/26 descriptive and additional widths of the HKA
            ' texts, but reports no price display and only the three-symbology barcode list.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" = True Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" = True _
            Then

            ' ACLAS PP9 and PP9 PLUS share this text, which adds Qr and PDF to the barcode list.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 30" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13, Qr, PDF" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" _
            Then

            ' From here the letter-format models use a different label set. Client-data lines and
            ' item limits are given separately for Carta and 1/2 Carta instead of one value with
            ' "Ilimitado" items. Code that looks for the exact "Lineas Datos Cliente:" or "Maximo
            ' de Items:" labels will not match these lines.
            Texto = "Lineas Datos Cliente Tam Carta: 8 " & vbCrLf
            Texto = Texto & "Lineas Datos Cliente Tam 1/2 Carta: 4 " & vbCrLf
            Texto = Texto & "Maximo de Items Tam Carta: 24" & vbCrLf
            Texto = Texto & "Maximo de Items Tam 1/2 Carta: 6" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 40" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 40" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf
            ' The OKI text reports both paper sizes as fixed text and does not consult Fis4. It
            ' also gives 8 and 4 client lines and a custom footer SI.
            Texto = Texto & "Tamaño papel Actual: Carta y 1/2 Carta" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" = True Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" = True Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" = True _
            Then

            ' Three names share this text. It differs from the OKI text in its 9 and 5 client
            ' lines, no custom footer, and barcode support with the three-symbology list.
            Texto = "Lineas Datos Cliente Tam Carta: 9 " & vbCrLf
            Texto = Texto & "Lineas Datos Cliente Tam 1/2 Carta: 5 " & vbCrLf
            Texto = Texto & "Maximo de Items Tam Carta: 24" & vbCrLf
            Texto = Texto & "Maximo de Items Tam 1/2 Carta: 6" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 40" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 40" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

            ' Fis4 chooses the paper-size line: False gives "Carta", and any other value gives
            ' "1/2 Carta". Fis4 is read at call time, so the text reflects its value at that
            ' moment, and a later call can differ if Fis4 changes in between.
            If Fis4 = False Then
                Texto = Texto & "Tamaño papel Actual: Carta" & vbCrLf
            Else
                Texto = Texto & "Tamaño papel Actual: 1/2 Carta" & vbCrLf
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" _
            Then

            ' The Dascom DT230 text matches the ACLAS text line for line, including Qr and PDF.
            Texto = "Lineas Datos Cliente: 9   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 30" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: Si esta Activada por Fiscalizador" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13, Qr, PDF" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" = True Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" = True _
            Then

            ' The model test here needs the lowercase "pnpd" exactly as written. This text allows
            ' only 2 client-data lines and 20-character headers, but has a custom footer SI and a
            ' plain SI for the drawer.
            Texto = "Lineas Datos Cliente: 2   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 20 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 20" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            ' Only the PNP PFII 220/pnpd DT01, PNP PFII 300 and Rigazsa texts carry this
            ' ten-integer-digit cap. The other texts stop at seven integer digits.
            Texto = Texto & "Monto Maximo por Transacción: 9999999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" _
             Then

            ' This is a letter-format text with 25 and 8 item limits, 2 client lines for either
            ' size, 26-character headers and 40-character descriptive and additional lines.
            Texto = "Lineas Datos Cliente Tam Carta: 2 " & vbCrLf
            Texto = Texto & "Lineas Datos Cliente Tam 1/2 Carta: 2 " & vbCrLf
            Texto = Texto & "Maximo de Items Tam Carta: 25" & vbCrLf
            Texto = Texto & "Maximo de Items Tam 1/2 Carta: 8" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 26 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 40" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 40" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

            ' This follows the same Fis4 rule as the Dascom Tally branch: False gives "Carta",
            ' otherwise "1/2 Carta".
            If Fis4 = False Then
                Texto = Texto & "Tamaño papel Actual: Carta" & vbCrLf
            Else
                Texto = Texto & "Tamaño papel Actual: 1/2 Carta" & vbCrLf
            End If

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" _
            Then

            ' The Rigazsa text is identical to the PNP PFII 220 text, ten-digit caps included.
            Texto = "Lineas Datos Cliente: 2   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 20 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 20" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" = True Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" = True Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" = True _
             Then

            ' Three names share this text. It has the largest client-data count in the function
            ' (10), 40-character headers and 32-character descriptive lines. Barcodes are reported
            ' as NO, so no "Soporta" line follows.
            Texto = "Lineas Datos Cliente: 10   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: NO" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 40 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 32" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 20" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 221/222" = True Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 221/222 OLD" = True _
                Then

            ' The Vmax texts share 2 client lines, 26-character headers, a custom footer SI and no
            ' barcode support. Their amount caps have seven integer digits, unlike the ten-digit
            ' caps of the PNP and Rigazsa texts.
            Texto = "Lineas Datos Cliente: 2   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 26 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 20" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" = True Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" = True Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224 OLD" = True _
                Then

            ' This text is identical to the Vmax 221/222 text and is reached by a different set of
            ' three names.
            Texto = "Lineas Datos Cliente: 2   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 26 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 20" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" = True Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" = True Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" = True Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" = True _
                Then

            ' Four names share this text, which is again identical to the two Vmax texts above.
            Texto = "Lineas Datos Cliente: 2   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 26 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 20" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: NO" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" _
                Then

            ' The Vmax 300 text has an 80-character descriptive line, the widest in the function.
            ' It stops after the daily cap at 11 lines, so it contains no barcode line at all.
            Texto = "Lineas Datos Cliente: 2   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 26 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 80" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: NO" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" = True Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" = True Or ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" = True Or ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" = True _
            Then

            ' Four names land here. Their shared text has 4 client lines, a custom footer SI, a
            ' plain drawer SI, audit memory SI and the three-symbology barcode list.
            Texto = "Lineas Datos Cliente: 4   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" = True Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" = True _
            Then

            ' This text is the same, line for line, as the four-name Sewoo, Devtech and LANNEREL
            ' text above.
            Texto = "Lineas Datos Cliente: 4   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" _
            Then

            ' The Devtech DTP-80I text repeats the same 13 lines as the four-name text.
            Texto = "Lineas Datos Cliente: 4   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        ElseIf ModelodeImpresionDoc = "Impresora Fiscal LANNEREL R1" _
             Then

            ' The LANNEREL R1 text also repeats those 13 lines unchanged.
            Texto = "Lineas Datos Cliente: 4   " & vbCrLf
            Texto = Texto & "Maximo de Items: Ilimitado" & vbCrLf
            Texto = Texto & "Lineas Personalizadas Pie de Pagina: SI" & vbCrLf
            Texto = Texto & "Caracteres Encabezados: 39 " & vbCrLf
            Texto = Texto & "Caracteres Linea Descriptiva: 26" & vbCrLf
            Texto = Texto & "Caracteres Linea adicional: 26" & vbCrLf
            Texto = Texto & "Apertura Gaveta de Dinero: SI" & vbCrLf
            Texto = Texto & "Memoria de Auditoria: SI" & vbCrLf
            Texto = Texto & "Display de Precios: NO" & vbCrLf
            Texto = Texto & "Monto Maximo por Transacción: 9999999,99" & vbCrLf
            Texto = Texto & "Monto Maximo por día: 9999999,99" & vbCrLf
            Texto = Texto & "Codigos de Barra en Documento: SI" & vbCrLf
            Texto = Texto & "Soporta: Code 128, Code 39, Ean 13" & vbCrLf

        End If


        ' Returns the built text, or the initial empty string when no test matched. The function
        ' keeps no state between calls; the only outside value it reads is Fis4, and only in two
        ' branches.
        Return Texto

    End Function


End Class
