' Loads the print layout settings for one kind of document into the shared arrays Plt_Opciones and
' Plt_Datos, either from a per-document text file or from built-in values. CargarConfDoc reads the
' file one line per slot, checks the range of selected values and copies them into option slots
' whose indices differ from the line numbers. If the file is missing or reading it throws,
' CargarConfDoc falls back to CargarConfDefault. CargarConfDefault sets a few values chosen by a
' two-letter key, then a common set that every key receives.
Imports System.Web.Script.Serialization
Imports System.IO.Ports
Imports System.Drawing.Printing
Imports ZXing
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient

Partial Public Class Facturacion


    ''' <summary>
    ''' Returns True only when the file was read and mapped. It returns False when the file is
    ''' missing or any step throws, and in both cases the built-in values are loaded instead.
    ''' </summary>
    Friend Function CargarConfDoc(ByVal PRintDonde As String) As Boolean

        ' The file name is upper-cased, but the two-letter key passed to CargarConfDefault is
        ' taken from PRintDonde unchanged.
        Dim RDoc As String = RutaMain.ToString & EmpFolder & "Servicios\" & PRintDonde.ToUpper & ".dll"
        Dim TXTemp(92) As String
        Dim IRC As Integer = 0
        Try
            If My.Computer.FileSystem.FileExists(RDoc) = False Then
                CargarConfDefault(Microsoft.VisualBasic.Left(PRintDonde, 2))

                ' Exit Try skips Return True, so the function ends with the Boolean default,
                ' False.
                Exit Try
            End If
            FileOpen(1, RDoc, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)

            While EOF(1) = False
                ' The first character of each line is dropped, so the value starts at the second
                ' character. Line i is stored in TXTemp(i).
                TXTemp(IRC) = Mid(LineInput(1), 2)
                IRC = IRC + 1
            End While
            FileClose(1)
            Plt_Opciones(0) = Val(TXTemp(0))
            Plt_Opciones(1) = Val(TXTemp(2))
            Plt_Opciones(2) = Val(TXTemp(3))
            Plt_Opciones(3) = Val(TXTemp(4))
            Plt_Opciones(4) = Val(TXTemp(5))
            Plt_Opciones(5) = Val(TXTemp(6))
            Plt_Opciones(6) = Val(TXTemp(7))
            Plt_Opciones(7) = Val(TXTemp(8))
            Plt_Opciones(8) = Val(TXTemp(9))
            ' Only values above the limit are replaced. Non-numeric text gives Val = 0, so it
            ' passes unchanged.
            If Val(TXTemp(10)) > 4 Then TXTemp(10) = 0
            Plt_Opciones(9) = Val(TXTemp(10))
            If Val(TXTemp(11)) > 1 Then TXTemp(11) = 0
            Plt_Opciones(10) = Val(TXTemp(11))
            If Val(TXTemp(12)) > 1 Then TXTemp(12) = 0
            Plt_Opciones(11) = Val(TXTemp(12))
            Plt_Opciones(12) = Val(TXTemp(14))
            Plt_Opciones(13) = Val(TXTemp(15))
            Plt_Opciones(14) = Val(TXTemp(16))
            Plt_Opciones(15) = Val(TXTemp(17))
            Plt_Opciones(16) = Val(TXTemp(18))
            Plt_Opciones(17) = Val(TXTemp(19))
            Plt_Opciones(18) = Val(TXTemp(20))
            Plt_Opciones(19) = Val(TXTemp(1))
            Plt_Opciones(20) = Val(TXTemp(22))
            Plt_Opciones(21) = Val(TXTemp(23))
            Plt_Opciones(22) = Val(TXTemp(24))
            Plt_Opciones(23) = Val(TXTemp(25))
            Plt_Opciones(24) = Val(TXTemp(26))
            Plt_Opciones(25) = Val(TXTemp(27))
            Plt_Opciones(26) = Val(TXTemp(28))
            Plt_Opciones(27) = Val(TXTemp(29))
            Plt_Opciones(28) = Val(TXTemp(30))
            Plt_Opciones(29) = Val(TXTemp(31))
            Plt_Opciones(30) = Val(TXTemp(32))
            Plt_Opciones(31) = Val(TXTemp(33))
            Plt_Opciones(32) = Val(TXTemp(34))
            Plt_Opciones(33) = Val(TXTemp(35))
            Plt_Opciones(34) = Val(TXTemp(36))
            Plt_Opciones(35) = Val(TXTemp(37))
            Plt_Opciones(36) = Val(TXTemp(38))
            Plt_Opciones(37) = Val(TXTemp(39))
            Plt_Opciones(38) = Val(TXTemp(40))
            Plt_Opciones(39) = Val(TXTemp(41))

            ' A value outside 10 to 800 becomes 100. For example, 900 gives 100 and 5 gives 100.
            If Val(TXTemp(42)) > 800 Or Val(TXTemp(42)) < 10 Then TXTemp(42) = 100
            If Val(TXTemp(43)) > 800 Or Val(TXTemp(43)) < 10 Then TXTemp(43) = 100
            Plt_Opciones(40) = Val(TXTemp(42))
            Plt_Opciones(41) = Val(TXTemp(43))
            Plt_Opciones(42) = Val(TXTemp(44))
            Plt_Opciones(43) = Val(TXTemp(45))
            Plt_Opciones(44) = Val(TXTemp(46))
            Plt_Opciones(45) = Val(TXTemp(47))
            Plt_Opciones(46) = Val(TXTemp(48))
            ' Here non-numeric text becomes 8 instead of Val's 0.
            If Not IsNumeric(TXTemp(49)) Then TXTemp(49) = 8
            If Not IsNumeric(TXTemp(50)) Then TXTemp(50) = 8
            Plt_Opciones(47) = Val(TXTemp(49))
            Plt_Opciones(48) = Val(TXTemp(50))
            If Val(TXTemp(51)) > 1 Then TXTemp(51) = 0
            Plt_Opciones(49) = Val(TXTemp(51))

            If Val(TXTemp(52)) > 1 Then TXTemp(52) = 0
            If Val(TXTemp(53)) < 500 Then TXTemp(53) = 600
            If Val(TXTemp(54)) > 5 Then TXTemp(54) = 4
            Plt_Opciones(50) = Val(TXTemp(52))
            Plt_Opciones(51) = Val(TXTemp(53))
            Plt_Opciones(52) = Val(TXTemp(54))
            If Not IsNumeric(TXTemp(55)) Then TXTemp(55) = 8
            ' The value is kept within 4 to 20, otherwise it becomes 8.
            If Val(TXTemp(55)) < 4 Or Val(TXTemp(55)) > 20 Then TXTemp(55) = 8
            Plt_Opciones(53) = Val(TXTemp(55))
            If Not IsNumeric(TXTemp(56)) Then TXTemp(56) = Val(TXTemp(27)) - 250
            If Val(TXTemp(56)) < 13 Or Val(TXTemp(56)) > Val(TXTemp(27)) Then TXTemp(56) = Val(TXTemp(27)) - 250

            Plt_Opciones(54) = Val(TXTemp(56))
            If Not IsNumeric(TXTemp(57)) Then TXTemp(57) = 1
            If Val(TXTemp(57)) > 1 Then TXTemp(57) = 1
            Plt_Opciones(55) = Val(TXTemp(57))
            If Val(TXTemp(58)) > 1 Then TXTemp(58) = 1
            Plt_Opciones(56) = Val(TXTemp(58))
            If Val(TXTemp(59)) > 1 Then TXTemp(59) = 0
            Plt_Opciones(57) = Val(TXTemp(59))
            If Val(TXTemp(60)) > 1 Then TXTemp(60) = 0
            Plt_Opciones(58) = Val(TXTemp(60))

            If Val(TXTemp(61)) > 1 Then TXTemp(61) = 0
            Plt_Opciones(59) = Val(TXTemp(61))
            Plt_Opciones(60) = Val(TXTemp(62))
            Plt_Opciones(61) = Val(TXTemp(63))

            Plt_Opciones(62) = Val(TXTemp(64))
            Plt_Opciones(63) = Val(TXTemp(65))
            Plt_Opciones(64) = Val(TXTemp(66))
            Plt_Opciones(65) = Val(TXTemp(67))
            Plt_Opciones(66) = Val(TXTemp(68))
            Plt_Opciones(67) = Val(TXTemp(69))
            Plt_Opciones(68) = Val(TXTemp(70))
            Plt_Opciones(69) = Val(TXTemp(21))
            If Val(TXTemp(70)) > 1 Or Val(TXTemp(64)) < 10 Then
                TXTemp(64) = Val(TXTemp(24))
                TXTemp(65) = Val(TXTemp(24))
                TXTemp(66) = Val(TXTemp(24))
                TXTemp(67) = Val(TXTemp(25))
                TXTemp(68) = Val(TXTemp(25))
                TXTemp(69) = 1
                TXTemp(70) = 1
                TXTemp(71) = 1
                TXTemp(72) = 1
                TXTemp(73) = 1
                TXTemp(74) = 1
                TXTemp(75) = 1
                TXTemp(76) = Val(TXTemp(56))
                TXTemp(77) = Val(TXTemp(56))
                TXTemp(78) = Val(TXTemp(27))
                TXTemp(79) = Val(TXTemp(27))
                TXTemp(80) = 1
                TXTemp(81) = 1
                TXTemp(82) = 1

            End If
            Plt_Opciones(70) = Val(TXTemp(64))
            Plt_Opciones(71) = Val(TXTemp(65))
            Plt_Opciones(72) = Val(TXTemp(66))
            Plt_Opciones(73) = Val(TXTemp(67))
            Plt_Opciones(74) = Val(TXTemp(68))
            Plt_Opciones(75) = Val(TXTemp(69))
            Plt_Opciones(76) = Val(TXTemp(70))
            Plt_Opciones(77) = Val(TXTemp(71))
            Plt_Opciones(78) = Val(TXTemp(72))
            Plt_Opciones(79) = Val(TXTemp(73))
            Plt_Opciones(80) = Val(TXTemp(74))
            Plt_Opciones(81) = Val(TXTemp(75))
            Plt_Opciones(82) = Val(TXTemp(76))
            Plt_Opciones(83) = Val(TXTemp(77))
            Plt_Opciones(84) = Val(TXTemp(78))
            Plt_Opciones(85) = Val(TXTemp(79))
            Plt_Opciones(86) = Val(TXTemp(80))
            Plt_Opciones(87) = Val(TXTemp(81))
            Plt_Opciones(88) = Val(TXTemp(82))
            Plt_Datos(1) = TXTemp(13)
            Plt_Datos(2) = ""
            Return True
        Catch ex As Exception
            ' Indices that CargarConfDefault never sets (16, 19, 44 to 46, 52, 57, 58 and 60 to
            ' 69) keep whatever was assigned before the failure or by an earlier load.
            FileClose(1)
            CargarConfDefault(Microsoft.VisualBasic.Left(PRintDonde, 2))
            Return False
        End Try
    End Function



    ''' <summary>
    ''' The branch values for the key come first, then the common block, which runs for any key,
    ''' including one that matches no branch. Plt_Datos(1) is cleared only for "LE". "OE" leaves
    ''' options 0, 1, 10 and 11 as they were.
    ''' </summary>
    Public Sub CargarConfDefault(ByVal Ch As String)
        Try
            If Ch = "LE" Then
                Plt_Opciones(0) = 0
                Plt_Opciones(1) = 0
                Plt_Opciones(3) = 0 'Imrimir Desc 
                Plt_Opciones(5) = 1 ' Mostrar Nombres Completos
                Plt_Opciones(6) = 1 '1 es letras chicas en productos
                Plt_Opciones(7) = 1 'linea de separacion en productos
                Plt_Opciones(10) = 0
                Plt_Opciones(11) = 0
                Plt_Datos(1) = ""
            ElseIf Ch = "OE" Then
                Plt_Opciones(3) = 0 'Imrimir Desc 
                Plt_Opciones(5) = 1 ' Mostrar Nombres Completos
                Plt_Opciones(6) = 1 '1 es letras chicas en productos
                Plt_Opciones(7) = 1 'linea de separacion en productos
            ElseIf Ch = "PR" Then 'PREFACTURA
                Plt_Opciones(3) = 1 'Imrimir Desc 
                Plt_Opciones(5) = 0 ' Mostrar Nombres Completos
                Plt_Opciones(6) = 0 '1 es letras chicas en productos
                Plt_Opciones(7) = 0 'linea de separacion en productos
                Plt_Opciones(49) = 0
                Plt_Opciones(10) = 0
            ElseIf Ch = "PE" Then 'pedidos
                Plt_Opciones(3) = 1 'Imrimir Desc 

            ElseIf Ch = "OC" Then
                Plt_Opciones(3) = 1 'orden d e compras imprimirb descr


            End If
            ' The common block sets no index that a branch sets, so the branch values survive.
            Plt_Opciones(2) = 0
            Plt_Opciones(4) = 0
            Plt_Opciones(8) = 1 'efectivo / cambio
            ' Option 55 is set to 1 again further down.
            Plt_Opciones(55) = 1
            Plt_Opciones(56) = 0 'Vista Previa Cancel
            Plt_Opciones(59) = 0
            Plt_Opciones(47) = 8
            Plt_Opciones(48) = 8
            Plt_Opciones(53) = 8
            Plt_Opciones(17) = 2
            Plt_Opciones(18) = 1 '[1] 1.47 MODIFICADO EN 1.48  COMO SE ACUMULA 0.07 EN UNA NUEVA LINEA
            Plt_Opciones(20) = 10
            Plt_Opciones(21) = 0
            Plt_Opciones(22) = 50 'SEPARADOR IZQUIERDOL
            Plt_Opciones(23) = 700 'ANCHO DOC
            Plt_Opciones(24) = 50 'SEPARADOR DERECHO
            Plt_Opciones(54) = 350 'ANCHO DOC
            Plt_Opciones(25) = 600 'FRma
            Plt_Opciones(26) = 1
            Plt_Opciones(27) = 0
            Plt_Opciones(28) = 1
            Plt_Opciones(29) = 0
            Plt_Opciones(30) = 1
            Plt_Opciones(31) = 1
            Plt_Opciones(32) = 1
            Plt_Opciones(50) = 0
            Plt_Opciones(12) = 0
            Plt_Opciones(13) = 0
            Plt_Opciones(40) = 100
            Plt_Opciones(41) = 100
            Plt_Opciones(9) = 0
            Plt_Opciones(33) = 100
            Plt_Opciones(34) = 110
            Plt_Opciones(35) = 180
            Plt_Opciones(36) = 400
            Plt_Opciones(37) = 500
            Plt_Opciones(14) = 550
            Plt_Opciones(15) = 600
            Plt_Opciones(38) = 650
            Plt_Opciones(39) = 700
            Plt_Opciones(51) = 750
            Plt_Opciones(42) = 70
            Plt_Opciones(43) = 30
            Plt_Opciones(55) = 1 'CONSUMO
            'linea separadora
            Plt_Opciones(70) = 20 'Nom
            Plt_Opciones(71) = 20 'Signo
            Plt_Opciones(72) = 20 'FO
            Plt_Opciones(73) = 700 'lineas
            Plt_Opciones(74) = 700
            Plt_Opciones(75) = 1
            Plt_Opciones(76) = 1 'SAN
            Plt_Opciones(77) = 1
            Plt_Opciones(78) = 1
            Plt_Opciones(79) = 1
            Plt_Opciones(80) = 1
            Plt_Opciones(81) = 1
            ' Must come after options 54 and 25 are set: 82 and 83 get 350, 84 and 85 get 600.
            Plt_Opciones(82) = Plt_Opciones(54) 'y posicion
            Plt_Opciones(83) = Plt_Opciones(54)
            Plt_Opciones(84) = Plt_Opciones(25)
            Plt_Opciones(85) = Plt_Opciones(25)
            ' Options 86 to 88 are set to 1, the same value CargarConfDoc's rebuild gives them.
            Plt_Opciones(86) = 1 'Y para la linea separadora final.
            Plt_Opciones(87) = 1
            Plt_Opciones(88) = 1
        Catch ex As Exception

        End Try
    End Sub

End Class
