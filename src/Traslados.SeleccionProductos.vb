' Builds a list of stock transfers between locations on this form. Items are entered one at a time
' through the search, quantity and origin/destination controls, or in bulk from a delimited file
' that AbrirArchivo stages in Dbprepara and then replays row by row through btnagrega_Click.
' btnagrega_Click checks available stock and routes compound, lot, size/color and plain products
' to different paths before a row reaches DbTrasl. The grid's KeyUp/MouseUp handlers store the
' selected row in Slrow2, which the edit, delete and serials handlers read, so a row must be
' selected first. Every path that removes grid rows hands serial numbers in column 11 back through
' devolverSeriales before the row disappears.
Partial Public Class Traslados
    Inherits System.Windows.Forms.Form


    Private Function AbrirArchivo(ByVal nfile As String) As Boolean
        ' An empty Label1 skips everything, and the function falls through to its default return
        ' value of False.
        If Label1.Text = "" Then
        Else
            Dim Json_msg As New System.Text.StringBuilder
            Dim SW_ERROR As Boolean = False

            Try
                FileOpen(1, nfile, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                Dim delimita As String = ";"

                ' Dbprepara is rebuilt as a four-column staging grid (code, quantity, origin,
                ' destination) before any line is read.
                Dbprepara.Columns.Clear()

                Dbprepara.Columns.Add("0", "Code")
                Dbprepara.Columns.Add("1", "Cant")
                Dbprepara.Columns.Add("2", "Origen")
                Dbprepara.Columns.Add("3", "Destino")

                Dbprepara.Rows.Clear()

                ' A file name ending in "txt", in any letter case, is read as tab-delimited; any
                ' other name uses semicolons.
                If LCase(Microsoft.VisualBasic.Right(nfile, 3)) = "txt" Then
                    delimita = vbTab
                End If

                Do While Not EOF(1)
                    Json_msg.Length = 0
                    ' Apostrophes and double quotes are stripped from each line before it is
                    ' split.
                    Json_msg.Append(Replace(Replace(LineInput(1), "'", ""), Chr(34), ""))

                    Try
                        ' Padding with three extra delimiters guarantees indexes 0 to 3 exist even
                        ' on short lines, e.g. "ABC;5" becomes "ABC;5;;;", which splits into ABC,
                        ' 5 and three empty fields.
                        Dim n() As String = Split(Json_msg.ToString & delimita & delimita & delimita, delimita)

                        If UBound(n) > 1 Then
                            If n(0) <> "" Then
                                Dim Lcant As String = n(0)
                                Dim LcantD As Double = 0

                                If IsNumeric(n(1)) Then LcantD = n(1)

                                ' Origin and destination default to the current combo selections
                                ' and are overridden only by a usable value in the file.
                                Dim LOrigen As Byte = DevGlobalUbicationINT(cmborigena.Text)
                                Dim Ldetino As Byte = DevGlobalUbicationINT(cmbdestino.Text)

                                If n(2) <> "" Then
                                    ' Values longer than two characters that are not numeric are
                                    ' treated as location names and converted with
                                    ' DevGlobalUbicationINT. Short values count only if they are
                                    ' numeric.
                                    If n(2).Length > 2 Then
                                        If Not IsNumeric(n(2)) Then n(2) = DevGlobalUbicationINT(n(2))
                                        ' The target is a Byte, so a number outside 0 to 255
                                        ' raises an overflow that the inner Catch swallows, and
                                        ' that line is skipped.
                                        If IsNumeric(n(2)) Then LOrigen = Val(n(2))
                                    Else
                                        If IsNumeric(n(2)) Then LOrigen = Val(n(2))
                                    End If
                                End If


                                If n(3) <> "" Then
                                    If n(3).Length > 2 Then
                                        If Not IsNumeric(n(3)) Then n(3) = DevGlobalUbicationINT(n(3))
                                        If IsNumeric(n(3)) Then Ldetino = Val(n(3))
                                    Else
                                        If IsNumeric(n(3)) Then Ldetino = Val(n(3))
                                    End If
                                End If

                                ' Only rows with a positive quantity are staged.
                                If (LcantD) > 0 Then Dbprepara.Rows.Add(Lcant, LcantD, LOrigen, Ldetino)
                            End If
                        End If

                    Catch ex As Exception
                    End Try

                Loop
                FileClose(1)
                Dim Conteos As Integer = 0


                If Dbprepara.Rows.Count > 0 Then
                    ReportPreparing.PreparaEntornoBar(Dbprepara.Rows.Count, "Aplicando los productos al inventario")
                    ReportPreparing.Show()

                    Dim i As Integer = 0
                    For i = 0 To Dbprepara.Rows.Count - 1
                        ' Rows whose product code cannot be found are skipped but still advance
                        ' the progress bar.
                        If Buscar_ProdTraslados(Dbprepara.Item(0, i).Value) = True Then



                        ' Each staged row is pushed into the manual-entry controls so it goes
                        ' through exactly the same validation as a hand-typed item.
                        TxtBuscartraslado.Text = Dbprepara.Item(0, i).Value


                        Txtcant.Text = Dbprepara.Item(1, i).Value

                        If Not IsNumeric(Txtcant.Text) Then Txtcant.Text = 0
                        ' Setting the combo text in code does not pass the Focused guard in
                        ' cmborigena_SelectedIndexChanged, so Checkfully is called explicitly on
                        ' the next line.
                        cmborigena.Text = DevGlobalUbicationSTR(Val(Dbprepara.Item(2, i).Value))
                        cmbdestino.Text = DevGlobalUbicationSTR(Val(Dbprepara.Item(3, i).Value))
                        Checkfully()
                        btnagrega.PerformClick()


                        ' Conteos counts rows whose product was found, whether or not the
                        ' simulated click actually added a grid row.
                        Conteos = Conteos + 1
                        End If

                        ReportPreparing.ProgresoBar(i)
                    Next

                End If

                ' SW_ERROR ends up True when at least one staged row was processed, and that is
                ' the value returned.
                If Conteos > 0 Then SW_ERROR = True
                ReportPreparing.Terminar()
                Return SW_ERROR
            Catch ex As Exception
                ' On any unexpected error the file handle is closed and the progress window
                ' dismissed before returning False.
                FileClose(1)
                ReportPreparing.Terminar()
                Return False
            End Try


        End If
    End Function

    Friend Function TraerDatosSucursal(ByVal Nid As Integer) As Boolean
        ' A failed connection leaves the function via Exit Function, which returns the default
        ' False.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Function
        End If

        ' The form-level command, adapter and connection objects are reused for this query.
        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select * from Sucursal where idsuc=" & Nid & ";"
        MyAdapter.SelectCommand = MyCommand

        Try
            MyAdapter.Fill(MyData)


            Dim Resultados As Boolean = False
            ' Only the first matching branch row is copied into the labels. When there is no row,
            ' the labels keep their previous values and the result is False.
            If MyData.Rows.Count > 0 Then
                n1.Tag = Val(MyData.Rows(0).Item("idsuc").ToString)
                n1.Text = Val(MyData.Rows(0).Item("idsuc").ToString)
                LxtNombresucursal.Text = UCase(MyData.Rows(0).Item("suc_name").ToString)
                LblIpaddersuc.Text = LCase(MyData.Rows(0).Item("suc_ip").ToString)
                LblDatabasenamesuc.Text = UCase(MyData.Rows(0).Item("suc_equipo").ToString)
                LxtObservaciones.Text = MyData.Rows(0).Item("suc_observa").ToString

                Resultados = True
            End If

            ' The connection is closed on both the success and error paths.
            CN_Close(CoN)

            Return Resultados

        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function


    Private Sub TabPage1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabPage1.Enter
        ' NTabDonde records which tab was last entered: 0 for TabPage1, 1 for TabTraslado.
        NTabDonde = 0

    End Sub

    Private Sub TabTraslado_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabTraslado.Enter
        NTabDonde = 1

    End Sub
    Private Sub btnagrega_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnagrega.Click
        If cmdpr.Enabled = False Then
            Exit Sub
        End If

        ' Tag "8" on lblactivo is the only state accepted as "parameters complete".
        If lblactivo.Tag <> "8" Then
            MsgBox("¡Faltan parametros por definir antes de seleccionar los productos", vbExclamation, "Datos incompletos")
            Exit Sub
        End If


        Dim cantZ As Double = 0
        Dim cantP As Double = 0
        If lblcodigo.Text = "" Then
            Exit Sub
        End If

        If Not IsNumeric(Txtcant.Text) Then
            Txtcant.Focus()
            Exit Sub
        End If

        If Txtcant.Text = 0 Then
            Txtcant.Focus()
            Exit Sub
        End If

        cantZ = Txtcant.Text
        Buscar_ProdTraslados(TxtBuscartraslado.Text)

        If IsNumeric(lblpexiste.Text) Then cantP = lblpexiste.Text
        If cantZ = 0 Then
            Txtcant.Focus()
            Exit Sub
        End If

        Txtcant.Text = cantZ

        Dim cualEx As String = "EX"
        Dim CualNum As Short = 0
        ' cualEx names the stock source: "EX" for local stock, otherwise the first letter plus the
        ' number from character 9 on. For example, "Deposito 3" gives CualNum 3 and "D3", and
        ' "Deposito 10" gives "D10".
        If Not cmborigena.Text = "Existencia Local" Then

            CualNum = Val(Mid(cmborigena.Text, 9))
            cualEx = Microsoft.VisualBasic.Left(cmborigena.Text, 1) & CualNum
        End If


        ' txttip 1 marks a compound product. It is never added to the grid itself; its components
        ' are split out instead, and the sub always exits afterwards.
        If Val(txttip.Text) = 1 Then

            ' Verificamos que el compuesto tenga existencia en la dependencia
            Dim tey As New Stock
            Dim Suma_combosdb = tey.Get_ExisteCombos(lblcodigo.Text, Txtcant.Text, cualEx)
            ' Get_ExisteCombos must return exactly 1 for the move to go ahead.
            If Not Suma_combosdb = 1 Then
                MsgBox("¡No existe suficiente existencia para Trasladar en " & cmborigena.Text & "!", vbCritical, "Existencia Insuficiente")
                Txtcant.Focus()
                Exit Sub
            End If
            MsgBox("¡El producto a trasladar es Compuesto, para trasladarse deben separarse sus componentes", vbInformation, "Trasladar producto compuesto")
            Dim MiRes As Short = MsgBox("¿Desea separar el compuesto para ser trasladado?", vbQuestion + vbYesNo, "Trasladar producto compuesto")
            ' MsgBox returns 7 when the user answers No.
            If MiRes = 7 Then Exit Sub
            Dim Add_CBx As Short = Add_CombosINSeparate(lblcodigo.Text, Txtcant.Text, cualEx)
            If Not Add_CBx = 1 Then
                MsgBox("¡No se pudo incluir todos los productos del compuesto!", vbExclamation, "fallo al separar los producto del compuesto")
            Else

            End If
            Exit Sub


        Else


            ' Non-compound items cannot exceed the stock shown for the chosen origin (cantP, which
            ' is 0 if the label was not numeric).
            If CDbl(Txtcant.Text) > cantP Then
                MsgBox("¡No existe suficiente existencia en " & cmborigena.Text & " para trasladar!", vbCritical, "Existencia Insuficiente")
                Txtcant.Focus()
                Exit Sub
            End If


            If Val(lbllote.Text) = 1 Or Val(lbltallas.Text) = 1 Or Val(lblcolores.Text) = 1 Then ' Si maneja lote,talla y color

                If Val(lbllote.Text) = 1 Then
                    ' For lot-tracked items, the existing list is checked first. The lot dialog
                    ' (mode 3) opens only while the lot total has not reached the requested
                    ' quantity.
                    ComprobarCodigOylote(lblcodigo.Text, "", DbTrasl)

                    If CDbl(Txtcant.Text) = CDbl(lbltotallote.Text) Then
                        MsgBox("¡Ya se alcanzó el total de Traslados de Lotes del Producto " & lblcodigo.Text & "!", MsgBoxStyle.Exclamation, "Lotes de Productos")
                    Else
                        If LotesAdd.PrepararEntornosLoad(3, lblcodigo.Text, lbldescribe.Text, DevMonedaID(Label6.Text), Val(lblmonedal.Text), CualNum) Then
                            LotesAdd.ShowDialog()
                        End If
                    End If

                End If

                Dim LfTyC As Integer = 0

                ' LfTyC encodes the variant mix: 1 for sizes and colors, 2 for sizes only, 3 for
                ' colors only, 0 for neither.
                If Val(lbltallas.Text) > 0 And Val(lblcolores.Text) > 0 Then
                    LfTyC = 1
                Else
                    If Val(lbltallas.Text) > 0 And Val(lblcolores.Text) = 0 Then
                        LfTyC = 2
                    End If
                    If Val(lbltallas.Text) = 0 And Val(lblcolores.Text) > 0 Then
                        LfTyC = 3
                    End If
                    If Val(lbltallas.Text) = 0 And Val(lblcolores.Text) = 0 Then LfTyC = 0
                End If


                If LfTyC > 0 Then
                    ComprobarCodigOTyC(lblcodigo.Text, "", "", DbTrasl)

                    ' Once the size/color total equals the quantity, nothing more is added and the
                    ' sub exits before totals are recalculated.
                    If CDbl(Txtcant.Text) = CDbl(lbltotaltyc.Text) Then
                        MsgBox("¡Ya se alcanzó el total de Traslados en Tallas y/o Colores del Producto " & lblcodigo.Text & "!", MsgBoxStyle.Exclamation, "Tallas y Colores de Producto")
                        Exit Sub
                    End If

                    If Tallysell.PrepararAmbiente(3, LfTyC, lblcodigo.Text, lbldescribe.Text, cantP, CualNum) Then
                        Tallysell.ShowDialog()
                    Else
                        MsgBox("¡No hay Tallas Asignados para este producto!", vbExclamation, "Tallas y Colores")
                        Exit Sub
                    End If
                End If
            Else

                ' Verificamos que no exista
                If ComprobarCodigoEnLista(lblcodigo.Text) Then
                    MsgBox("¡Ya existe este codigo en el listado!", vbCritical, "Traslados")
                    Exit Sub
                End If

                ADDFilaTraslado(Txtcant.Text, cantP)
            End If

        End If
        ' This point is reached after a plain add, a lot dialog, or a size/color dialog. Totals
        ' are recalculated and, if the grid has rows, the list is saved and the action buttons are
        ' enabled.
        Suma_trasladoPrepara()
        Grid_Autoscrolling(DbTrasl)

        If DbTrasl.Rows.Count > 0 Then
            GuardarDatosLista(YoSoy)
            AutoprotecT(False)
            LockProdtr(True)
            tlkill2.Enabled = True
            cmdpr.Enabled = True
            cmdcl.Enabled = True
            cmdsaves.Enabled = True
        End If


        ' The entry controls are cleared so the next search starts empty.
        LimpiarTraslados()
        TxtBuscartraslado.Text = ""
        TxtBuscartraslado.Focus()
    End Sub

    Private Sub Tledit1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tledit1.Click
        ' Slrow2 must already point at a row, set by the grid's KeyUp/MouseUp handlers.
        Dim Mires As Short = MsgBox("Codigo # " & DbTrasl.Item(0, Slrow2).Value & " - " & DbTrasl.Item(1, Slrow2).Value & vbCrLf & "¿Confirme que desea Modificar este Item?", vbQuestion + vbYesNo, "Traslados")
        If Mires = 7 Then Exit Sub

        ' In VB, comparing a string with Nothing treats Nothing as an empty string, so this tests
        ' that the serials column is not blank.
        If SerIn = True And Trim(DbTrasl.Item(11, Slrow2).Value) <> Nothing Then
            devolverSeriales(Trim(DbTrasl.Item(11, Slrow2).Value), DbTrasl.Item(0, Slrow2).Value)
        End If


        ' Editing copies the row back into the entry controls (code, quantity in column 2, origin
        ' in 6, destination in 7) and removes it, so the user re-adds it through btnagrega.
        TxtBuscartraslado.Text = DbTrasl.Item(0, Slrow2).Value
        Buscar_ProdTraslados(TxtBuscartraslado.Text)
        Txtcant.Text = DbTrasl.Item(2, Slrow2).Value
        cmborigena.Text = DbTrasl.Item(6, Slrow2).Value
        cmbdestino.Text = DbTrasl.Item(7, Slrow2).Value
        DbTrasl.Rows.RemoveAt(Slrow2)

        Suma_trasladoPrepara()
        Suma_trasladoOK()
        cmdsaves.Enabled = True
        cmdcl.Enabled = True

        ' When the last row is removed, AutoprotecT(True) is called and the remove-all button is
        ' disabled.
        If DbTrasl.Rows.Count = 0 Then
            AutoprotecT(True)
            cmdsaves.Enabled = True
            cmdcl.Enabled = True
            tlkill2.Enabled = False
        End If

        ActivarBotones(False)

    End Sub

    Private Sub tlkill1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlkill1.Click
        Dim Mires As Short = MsgBox("Codigo # " & DbTrasl.Item(0, Slrow2).Value & " - " & DbTrasl.Item(1, Slrow2).Value & vbCrLf & "¿Confirme que desea eliminar este Item?", vbQuestion + vbYesNo, "Traslados")
        If Mires = 7 Then Exit Sub

        If SerIn = True And Trim(DbTrasl.Item(11, Slrow2).Value) <> Nothing Then
            devolverSeriales(Trim(DbTrasl.Item(11, Slrow2).Value), DbTrasl.Item(0, Slrow2).Value)
        End If

        DbTrasl.Rows.RemoveAt(Slrow2)
        Suma_trasladoPrepara()
        cmdsaves.Enabled = True

        If DbTrasl.Rows.Count = 0 Then
            AutoprotecT(True)

            ' Unlike edit, deleting the last row also disables saving.
            cmdsaves.Enabled = False
            tlkill2.Enabled = False
        End If

        ActivarBotones(False)

    End Sub

    Private Sub tlseriales_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlseriales.Click
        If DbTrasl.Rows.Count = 0 Then Exit Sub
        ActivarBotones(False)

        Seriales.Text = "Editar Seriales - Traslados"

        Seriales.lblcuantoss.Text = DbTrasl.Item(2, Slrow2).Value
        Seriales.lblcode.Text = DbTrasl.Item(0, Slrow2).Value
        ' The grid row index is passed through lblwho so the serials dialog knows which row to
        ' update.
        Seriales.lblwho.Text = Slrow2

        Seriales.Aserial(Trim(DbTrasl.Item(11, Slrow2).Value))
        Seriales.ShowDialog()
    End Sub

    Private Sub tlkill2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlkill2.Click
        If DbTrasl.Rows.Count = 0 Then Exit Sub
        Dim Mires As Short = MsgBox("¿Confirme que desea Remover todos los items del listado?", vbQuestion + vbYesNo, "Remover todos del listado")
        If Mires = 7 Then Exit Sub
        ' Serials are returned for every row before the whole grid is cleared.
        If SerIn = True Then
            Dim i As Integer = 0
            For i = 0 To DbTrasl.Rows.Count - 1
                If Trim(DbTrasl.Item(11, i).Value) <> Nothing Then
                    devolverSeriales(Trim(DbTrasl.Item(11, i).Value), DbTrasl.Item(0, i).Value)
                End If
            Next
        End If


        DbTrasl.Rows.Clear()
        Suma_trasladoPrepara()
        Suma_trasladoOK()
        cmdsaves.Enabled = True
        cmdcl.Enabled = True

        If DbTrasl.Rows.Count = 0 Then
            AutoprotecT(True)

            cmdsaves.Enabled = True
            cmdcl.Enabled = True
            tlkill2.Enabled = False
        End If

        ActivarBotones(False)
    End Sub


    Private Sub cmborigena_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmborigena.SelectedIndexChanged
        ' The handler reacts only to user selection, not to text set in code.
        If cmborigena.Focused = False Then Exit Sub
        Dedondeagarro()
        Checkfully()

    End Sub

    Public Sub Dedondeagarro()
        ' Compound products show "~" because their availability comes from Get_ExisteCombos rather
        ' than a single stock label.
        If Val(txttip.Text) = 1 Then
            lblpexiste.Text = "~"
        ElseIf cmborigena.Text = "Deposito 1" Then
            lblpexiste.Text = lblex1.Text
        ElseIf cmborigena.Text = "Deposito 2" Then
            lblpexiste.Text = lblex2.Text
        ElseIf cmborigena.Text = "Deposito 3" Then
            lblpexiste.Text = lblex3.Text
        ElseIf cmborigena.Text = "Deposito 4" Then
            lblpexiste.Text = lblex4.Text
        ElseIf cmborigena.Text = "Deposito 5" Then
            lblpexiste.Text = lblex5.Text
        ElseIf cmborigena.Text = "Deposito 6" Then
            lblpexiste.Text = lblex6.Text
        ElseIf cmborigena.Text = "Deposito 7" Then
            lblpexiste.Text = lblex7.Text
        ElseIf cmborigena.Text = "Deposito 8" Then
            lblpexiste.Text = lblex8.Text
        ElseIf cmborigena.Text = "Deposito 9" Then
            lblpexiste.Text = lblex9.Text
        ElseIf cmborigena.Text = "Deposito 10" Then
            lblpexiste.Text = lblex10.Text
        Else
            lblpexiste.Text = lblexlocal.Text
        End If
    End Sub

    Private Sub dbajuste_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DbTrasl.KeyUp
        If DbTrasl.Rows.Count = 0 Then Exit Sub
        ' Stores the current row for the edit, delete and serials handlers, then enables their
        ' buttons.
        Slrow2 = DbTrasl.CurrentRow.Index
        ActivarBotones(True)

    End Sub

    Private Sub dbajuste_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DbTrasl.MouseUp
        If DbTrasl.Rows.Count = 0 Then Exit Sub
        Slrow2 = DbTrasl.CurrentRow.Index
        ActivarBotones(True)

    End Sub

    Private Sub Txtcant_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Txtcant.TextChanged
        ' As with the origin combo, only typing by the user triggers revalidation.
        If Txtcant.Focused = False Then Exit Sub
        Checkfully()

    End Sub

End Class
