' Loads the employee form's salary-profile settings from data files into its text boxes, numeric
' fields and period selectors, and derives per-day and per-hour cost figures from a base salary.
' CONF_Perfil_Open is the entry point. When the older file is present, CONF_Perfil_OpenOlder runs
' first: it reads that file, deletes and rebuilds the emprofile rows, and calls
' GetlastIDProfilesueldos after each insert to relink employees. CONF_perfil_closed then runs, and
' the newer file is read into the controls. AlumbraPerfil then normalises the period selectors
' before Plantillar is called; Calsuma stands apart and only recomputes the three cost labels.
Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the highest emprid in emprofile, or 0 when the connection cannot be opened, the
    ''' query fails or the table is empty, so callers cannot tell those cases apart from the value
    ''' alone.
    ''' </summary>
    Public Function GetlastIDProfilesueldos() As Integer
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, ModMain.DBGlobal) = False Then Return 0
        ' A new table is needed on each call because Fill appends rows to a table that already has
        ' some, and row 0 must be this query's result.
        MyData = New DataTable
        With MyCommand
            .Connection = CoN
            .CommandText = "select max(emprid) from emprofile;"
        End With
        MyAdapter.SelectCommand = MyCommand
        Try
            Dim getida As Integer = 0
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' On an empty table MAX yields NULL, whose DBNull text is an empty string, and Val
                ' of that is 0.
                getida = Val(MyData.Rows(0).Item(0).ToString)
            End If
            ' The connection is closed on both the success and the Catch path.
            CN_Close(CoN)
            Return getida
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Converts the old perfilE_01_.dat layout: rebuilds emprofile from up to ten base-salary
    ''' slots, relinks employees to the new rows, deletes the old file, then fills the form fields.
    ''' Returns False on any error. Database changes made before an error are not undone.
    ''' </summary>
    Private Function CONF_Perfil_OpenOlder() As Boolean
        '    perfilE_01_.dat
        Dim FileIn As String = RutaMain.ToString & EmpFolder & "Data\perfilE_01_.dat"
        ' Indexes 0 to 110 hold at most 111 lines; a longer file throws here and returns False
        ' before the DELETE, so the database is still untouched.
        Dim phrase(110) As String
        Dim iidx As Integer
        ' FreeFile supplies a file number that is not already open, and the same number is closed
        ' on every exit.
        Dim ww As Short = FreeFile()
        Try
            FileOpen(ww, FileIn, OpenMode.Input)
            Do Until EOF(ww)
                ' Mid from position 2 drops each line's first character, and phrase(i) holds the
                ' text of file line i+1.
                phrase(iidx) = Mid(LineInput(ww), 2)
                iidx += 1
            Loop

            ' Each slot takes four values from three blocks of the file. Slots 1 to 3 come from
            ' indexes 0 to 2, 6 to 8, 9 to 11 and 12 to 14; slots 4 to 6 from 51 to 53 and 57 to
            ' 65; slots 7 to 10 from 77 to 80 and 85 to 96. Element 0 is the amount that decides
            ' whether the slot is created.
            Dim sb1(3) As String
            Dim sb2(3) As String
            Dim sb3(3) As String
            Dim sb4(3) As String
            Dim sb5(3) As String
            Dim sb6(3) As String
            Dim sb7(3) As String
            Dim sb8(3) As String
            Dim sb9(3) As String
            Dim sb10(3) As String

            sb1(0) = phrase(0)
            sb1(1) = phrase(6)
            sb1(2) = phrase(9)
            sb1(3) = phrase(12)

            sb2(0) = phrase(1)
            sb2(1) = phrase(7)
            sb2(2) = phrase(10)
            sb2(3) = phrase(13)

            sb3(0) = phrase(2)
            sb3(1) = phrase(8)
            sb3(2) = phrase(11)
            sb3(3) = phrase(14)

            sb4(0) = phrase(51)
            sb4(1) = phrase(57)
            sb4(2) = phrase(60)
            sb4(3) = phrase(63)

            sb5(0) = phrase(52)
            sb5(1) = phrase(58)
            sb5(2) = phrase(61)
            sb5(3) = phrase(64)

            sb6(0) = phrase(53)
            sb6(1) = phrase(59)
            sb6(2) = phrase(62)
            sb6(3) = phrase(65)

            sb7(0) = phrase(77)
            sb7(1) = phrase(85)
            sb7(2) = phrase(89)
            sb7(3) = phrase(93)

            sb8(0) = phrase(78)
            sb8(1) = phrase(86)
            sb8(2) = phrase(90)
            sb8(3) = phrase(94)

            sb9(0) = phrase(79)
            sb9(1) = phrase(87)
            sb9(2) = phrase(91)
            sb9(3) = phrase(95)

            sb10(0) = phrase(80)
            sb10(1) = phrase(88)
            sb10(2) = phrase(92)
            sb10(3) = phrase(96)

            Dim cc As Integer = 0
            ' Every existing profile row is removed before the slots are inserted again; the
            ' conversion carries on even when this DELETE reports failure.
            If CrearVarios("DELETE FROM emprofile;", 1) = True Then
                cc += 1
            End If
            Dim hh As Double
            Dim ay As Double
            Dim ad As Double
            ' A slot is created only when its amount is numeric and above zero, so a blank or zero
            ' slot is skipped and employees holding that slot's old name keep it.
            If IsNumeric(sb1(0)) Then
                If sb1(0) > 0 Then
                    ay = 0
                    ' The fourth value falls back to 0 unless it is numeric; the second and third
                    ' pass through Val, which turns non-numeric text into 0.
                    If IsNumeric(sb1(3)) Then ay = sb1(3)
                    hh = CreatePerfilSueldo("Sueldo Base 1", sb1(0), Val(sb1(1)), Val(sb1(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ' The relink relies on the row just inserted having the highest emprid.
                        ' For example, if slot 1 was stored as 14, employees whose emsueldotxt is
                        ' "Sueldo Base 1" become "14-Sueldo Base"; if the lookup fails they become
                        ' "0-Sueldo Base".
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 1" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb2(0)) Then
                If sb2(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb2(3)) Then ay = sb2(3)
                    hh = CreatePerfilSueldo("Sueldo Base 2", sb2(0), Val(sb2(1)), Val(sb2(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 2" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb3(0)) Then
                If sb3(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb3(3)) Then ay = sb3(3)
                    hh = CreatePerfilSueldo("Sueldo Base 3", sb3(0), Val(sb3(1)), Val(sb3(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 3" & "';", 0)
                    End If
                End If
            End If

            ' Slots 4 to 6 follow the same steps, reading from the second block of the file.
            If IsNumeric(sb4(0)) Then
                If sb4(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb4(3)) Then ay = sb4(3)
                    hh = CreatePerfilSueldo("Sueldo Base 4", sb4(0), Val(sb4(1)), Val(sb4(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 4" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb5(0)) Then
                If sb5(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb5(3)) Then ay = sb5(3)
                    hh = CreatePerfilSueldo("Sueldo Base 5", sb5(0), Val(sb5(1)), Val(sb5(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 5" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb6(0)) Then
                If sb6(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb6(3)) Then ay = sb6(3)
                    hh = CreatePerfilSueldo("Sueldo Base 6", sb6(0), Val(sb6(1)), Val(sb6(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 6" & "';", 0)
                    End If
                End If
            End If

            ' Slots 7 to 10 follow the same steps, reading from the third block of the file.
            If IsNumeric(sb7(0)) Then
                If sb7(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb7(3)) Then ay = sb7(3)
                    hh = CreatePerfilSueldo("Sueldo Base 7", sb7(0), Val(sb7(1)), Val(sb7(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 7" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb8(0)) Then
                If sb8(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb8(3)) Then ay = sb8(3)
                    hh = CreatePerfilSueldo("Sueldo Base 8", sb8(0), Val(sb8(1)), Val(sb8(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 8" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb9(0)) Then
                If sb9(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb9(3)) Then ay = sb9(3)
                    hh = CreatePerfilSueldo("Sueldo Base 9", sb9(0), Val(sb9(1)), Val(sb9(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 9" & "';", 0)
                    End If
                End If
            End If

            If IsNumeric(sb10(0)) Then
                If sb10(0) > 0 Then
                    ay = 0
                    If IsNumeric(sb10(3)) Then ay = sb10(3)
                    hh = CreatePerfilSueldo("Sueldo Base 10", sb10(0), Val(sb10(1)), Val(sb10(2)), ay, 0, 0, 0)
                    ad = 0
                    If hh = True Then
                        ad = GetlastIDProfilesueldos()
                        Dim ssnw = ad & "-Sueldo Base"
                        CrearVarios("UPDATE employes SET emsueldotxt='" & ssnw & "' where emsueldotxt='" & "Sueldo Base 10" & "';", 0)
                    End If
                End If
            End If
            ' The profiles are rebuilt and the employees relinked, so the old file goes now: a later
            ' failure must not run this conversion again, whose DELETE would leave relinked
            ' employees pointing at deleted profiles.
            FileClose(ww)
            My.Computer.FileSystem.DeleteFile(FileIn)

            ' The remaining settings come from fixed positions in the old layout: eight tx values
            ' from indexes 18 to 25, eight txp from 28 to 35, and eight txa from 38 to 45.
            tx1.Text = phrase(18)
            tx2.Text = phrase(19)
            tx3.Text = phrase(20)
            tx4.Text = phrase(21)
            tx5.Text = phrase(22)
            tx6.Text = phrase(23)
            tx7.Text = phrase(24)
            tx8.Text = phrase(25)

            txp1.Text = phrase(28)
            txp2.Text = phrase(29)
            txp3.Text = phrase(30)
            txp4.Text = phrase(31)
            txp5.Text = phrase(32)
            txp6.Text = phrase(33)
            txp7.Text = phrase(34)
            txp8.Text = phrase(35)

            txa1.Text = phrase(38)
            txa2.Text = phrase(39)
            txa3.Text = phrase(40)
            txa4.Text = phrase(41)
            txa5.Text = phrase(42)
            txa6.Text = phrase(43)
            txa7.Text = phrase(44)
            txa8.Text = phrase(45)

            ' These assignments convert the text implicitly; non-numeric or out-of-range text
            ' throws into the Catch, and the method returns False even though the profiles were
            ' already rebuilt and the file removed.
            numax1.Value = phrase(48)
            numax2.Value = phrase(49)
            numax3.Value = phrase(50)
            ' The old layout has no value for the fourth numeric field, so it is given 80.
            numax4.Value = 80

            ' The period selectors come from indexes 69 to 76 unchecked; AlumbraPerfil later
            ' replaces any text it does not recognise.
            cmcal1.Text = phrase(69)
            cmcal2.Text = phrase(70)
            cmcal3.Text = phrase(71)
            cmcal4.Text = phrase(72)
            cmcal5.Text = phrase(73)
            cmcal6.Text = phrase(74)
            cmcal7.Text = phrase(75)
            cmcal8.Text = phrase(76)

            iidx = 0

            FileClose(ww)
            Return True
        Catch ex As Exception
            FileClose(ww)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' The old file is converted first, and the conversion deletes it once the profiles are
    ''' rebuilt. The notice shows only when both the conversion and CONF_perfil_closed succeed.
    ''' </summary>
    Private Function CONF_Perfil_Open() As Boolean
        ' This is the same path CONF_Perfil_OpenOlder reads and deletes, so after a successful
        ' conversion this branch is not taken again.
        Dim FileIn As String = RutaMain.ToString & EmpFolder & "Data\perfilE_01_.dat"
        If My.Computer.FileSystem.FileExists(FileIn) Then
            If CONF_Perfil_OpenOlder() = True Then
                If CONF_perfil_closed() = True Then
                    MsgBox("¡Los parametros de sueldo han cambiado, debe verificar el ajuste de los sueldos!", MsgBoxStyle.Exclamation, "Nuevos Perfiles de Sueldo")
                End If
            End If
        End If

        ' When the newer file is absent the method returns False and leaves the controls with
        ' whatever the conversion, if any, put in them.
        FileIn = RutaMain.ToString & EmpFolder & "Data\perfilE_01E_.dat"
        If Not My.Computer.FileSystem.FileExists(FileIn) Then
            Return False
        End If
        ' Room for 66 lines; a longer file throws and returns False after some controls may
        ' already have been filled.
        Dim phrase(65) As String
        Dim iidx As Integer = 0
        Try
            ' File number 1 is fixed here, unlike the FreeFile number used by the conversion.
            FileOpen(1, FileIn, OpenMode.Input)

            Do Until EOF(1)
                phrase(iidx) = Mid(LineInput(1), 2)
                iidx += 1
            Loop

            tx1.Text = phrase(0)
            tx2.Text = phrase(1)
            tx3.Text = phrase(2)
            tx4.Text = phrase(3)
            tx5.Text = phrase(4)
            tx6.Text = phrase(5)
            tx7.Text = phrase(6)
            tx8.Text = phrase(7)

            tx8.Text = phrase(8)
            tx8.Text = phrase(9)

            txp1.Text = phrase(10)
            txp2.Text = phrase(11)
            txp3.Text = phrase(12)
            txp4.Text = phrase(13)
            txp5.Text = phrase(14)
            txp6.Text = phrase(15)
            txp7.Text = phrase(16)
            txp8.Text = phrase(17)

            txp8.Text = phrase(18)
            txp8.Text = phrase(19)

            txa1.Text = phrase(20)
            txa2.Text = phrase(21)
            txa3.Text = phrase(22)
            txa4.Text = phrase(23)
            txa5.Text = phrase(24)
            txa6.Text = phrase(25)
            txa7.Text = phrase(26)
            txa8.Text = phrase(27)

            txa8.Text = phrase(28)
            txa8.Text = phrase(29)

            ' Val reads the leading number and ignores the rest, so "12 h" gives 12 and text with
            ' no leading digits gives 0.
            numax1.Value = Val(phrase(30))
            numax2.Value = Val(phrase(31))
            numax3.Value = Val(phrase(32))

            cmcal1.Text = phrase(33)
            cmcal2.Text = phrase(34)
            cmcal3.Text = phrase(35)
            cmcal4.Text = phrase(36)
            cmcal5.Text = phrase(37)
            cmcal6.Text = phrase(38)
            cmcal7.Text = phrase(39)
            cmcal8.Text = phrase(40)

            ' A file of 41 lines or fewer leaves phrase(41) as Nothing, which is not numeric, so
            ' the fourth field becomes 0.
            If Not IsNumeric(phrase(41)) Then phrase(41) = 0
            numax4.Value = Val(phrase(41))

            iidx = 0

            FileClose(1)
            ' AlumbraPerfil must run after the selectors are loaded so that any unknown period
            ' text is replaced before Plantillar runs.
            AlumbraPerfil()
            Plantillar()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Forces each of the eight period selectors to hold one of the four known labels, falling back
    ''' to "1.Mensual".
    ''' </summary>
    Sub AlumbraPerfil()
        ' The four labels are distinct, so at most one comparison is true and the Xor chain is
        ' true exactly when the text matches one label. For example, "5.Anual" makes all four
        ' false, and the selector is reset.
        Dim bolx As Boolean = cmcal1.Text = "1.Mensual" Xor cmcal1.Text = "3.Semanal" Xor cmcal1.Text = "2.Trimestral" Xor cmcal1.Text = "4.Integral"
        If bolx = False Then cmcal1.Text = "1.Mensual"

        bolx = cmcal2.Text = "1.Mensual" Xor cmcal2.Text = "3.Semanal" Xor cmcal2.Text = "2.Trimestral" Xor cmcal2.Text = "4.Integral"
        If bolx = False Then cmcal2.Text = "1.Mensual"

        bolx = cmcal3.Text = "1.Mensual" Xor cmcal3.Text = "3.Semanal" Xor cmcal3.Text = "2.Trimestral" Xor cmcal3.Text = "4.Integral"
        If bolx = False Then cmcal3.Text = "1.Mensual"

        bolx = cmcal4.Text = "1.Mensual" Xor cmcal4.Text = "3.Semanal" Xor cmcal4.Text = "2.Trimestral" Xor cmcal4.Text = "4.Integral"
        If bolx = False Then cmcal4.Text = "1.Mensual"

        bolx = cmcal5.Text = "1.Mensual" Xor cmcal5.Text = "3.Semanal" Xor cmcal5.Text = "2.Trimestral" Xor cmcal5.Text = "4.Integral"
        If bolx = False Then cmcal5.Text = "1.Mensual"

        bolx = cmcal6.Text = "1.Mensual" Xor cmcal6.Text = "3.Semanal" Xor cmcal6.Text = "2.Trimestral" Xor cmcal6.Text = "4.Integral"
        If bolx = False Then cmcal6.Text = "1.Mensual"

        bolx = cmcal7.Text = "1.Mensual" Xor cmcal7.Text = "3.Semanal" Xor cmcal7.Text = "2.Trimestral" Xor cmcal7.Text = "4.Integral"
        If bolx = False Then cmcal7.Text = "1.Mensual"

        bolx = cmcal8.Text = "1.Mensual" Xor cmcal8.Text = "3.Semanal" Xor cmcal8.Text = "2.Trimestral" Xor cmcal8.Text = "4.Integral"
        If bolx = False Then cmcal8.Text = "1.Mensual"

    End Sub

    ''' <summary>
    ''' Fills the three cost labels from the base salary and the hours and days fields, or sets all
    ''' three to 0 when there is no positive salary.
    ''' </summary>
    Sub Calsuma()
        Dim xflag As Boolean = False
        ' Non-numeric input is overwritten with 0 in the box itself, so the user sees the reset.
        If Not IsNumeric(txtsueldobase.Text) Then txtsueldobase.Text = 0
        ' A negative salary also fails this test and zeroes the labels, the same as a blank one.
        If txtsueldobase.Text > 0 Then
            xflag = True
        End If

        If xflag = False Then
            lblcostopordia.Text = 0
            lblhorasporsemana.Text = 0
            lblcostoporhora.Text = 0
            Exit Sub
        End If

        ' The daily cost always assumes a 30-day month, whatever the period setting is.
        lblcostopordia.Text = My_Formati(txtsueldobase.Text / 30, decTot, 0)
        lblhorasporsemana.Text = My_Formati(nhorasxdia.Value * ndiasxsemana.Value, decTot, 0)
        ' The hourly cost is read back from the formatted daily label, so any rounding done by
        ' My_Formati carries into it. For example, 3000 gives 100 per day, and with 8 hours per
        ' day that is 12.5 per hour; 8 hours over 5 days gives 40 hours per week.
        lblcostoporhora.Text = My_Formati(lblcostopordia.Text / nhorasxdia.Value, decTot, 0)
    End Sub
End Class
