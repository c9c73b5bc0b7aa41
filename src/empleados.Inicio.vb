' Code for the employee payroll form: loading it, clearing and locking the employee fields,
' listing salary profiles from MySQL, and saving the module profile settings to a local file. The
' Load handler fills the currency labels and the period list, then loads the module profile, the
' profiles, payroll "01" and the employee list. Creating a new employee is a fixed sequence: guard
' checks, then Bloq, Lclear, Listar_Sueldos and Iconosact. The database routines share the
' connection, command, adapter and table objects (CoN, MyCommand, MyAdapter, MyData), so only one
' query can run through them at a time.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Text
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Object
Imports System.EventArgs

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The form is closed and then disposed, so its controls cannot be used after this menu item
    ''' runs.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Turns all six employee toolbar actions on or off together, so the toolbar cannot be left
    ''' half-enabled.
    ''' </summary>
    Sub Iconosact(ByVal truep As Boolean)
        tleditemp.Enabled = truep
        tlkillemp.Enabled = truep
        tlDeuda.Enabled = truep
        tlabonar.Enabled = truep
        tlPrepararpagos.Enabled = truep
        tlnuevoemp.Enabled = truep
    End Sub
    Private Sub Empleados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label86.BackColor = MyColorDordaBex
        Label2.Text = IDpais.ToString
        ' Each money label gets the currency text appended; for example, "Deudas " plus a currency
        ' "Bs" shows "Deudas Bs".
        Label16.Text = "Deudas " + Mone.ToString
        Label15.Text = "Ultimo Pago por " + Mone.ToString
        Label38.Text = "Total Cargos " + Mone.ToString
        Label36.Text = "Total Deducciones " + Mone.ToString
        Label35.Text = "Total Pago " + Mone.ToString
        Label52.Text = "Total Pago acumulado en Mes " + Mone.ToString
        Label37.Text = "Sueldo Base " + Mone.ToString
        cmbperiodo.Items.Clear()
        cmbperiodo.Items.Add("Semanal")
        cmbperiodo.Items.Add("Quincenal")
        cmbperiodo.Items.Add("Mensual")
        ' The module profile is opened before the profiles and the payroll are loaded, and the
        ' payroll is always opened with code "01".
        CONF_Perfil_Open()
        Listar_Perfiles()
        Abrir_Nomina("01")
        Listar_Empleados("")

        lempBorrar()
        TextBox1.Focus()
        Me.Location = New Point(4, 6)
        Me.Text = "Nómina de Empleados"
        ' The date text is converted to a Date when it is assigned, so text that does not parse as
        ' a date raises an error here.
        date1.Value = Main.LblFecaja.Text
        date2.Value = Main.LblFecaja.Text
    End Sub
    Private Sub Listar_Sueldos()
        cmbsueldo.Items.Clear()
        ' If the connection fails the method exits with the list already cleared, so the combo
        ' stays empty.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Exit Sub
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select emprid,emprdet from emprofile order by emprid asc;"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim xa As Integer = 0
            If MyData.Rows.Count > 0 Then
                For i As Integer = 0 To MyData.Rows.Count - 1
                    ' Each entry is the profile id and its upper-cased description joined by a
                    ' dash; for example, id 3 and "obrero" give "3-OBRERO".
                    cmbsueldo.Items.Add(MyData.Rows(i).Item("emprid").ToString + "-" + MyData.Rows(i).Item("emprdet").ToString.ToUpper)
                Next
            End If
            ' The connection is closed on both the success and failure paths. A failed query
            ' leaves the list partly filled or empty and shows a message.
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Perfiles de sueldo")
        End Try
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlnuevoemp.Click
        ' Does nothing while an edit is open, which shows as Save being enabled, or while a
        ' receipt is being prepared.
        If tlsalvar.Enabled = True Then Exit Sub
        If lblestado.Text = "Preparando Recibo" Then Exit Sub
        ' A disabled profile-edit button means the module profile is being configured, and no
        ' change is allowed until that ends.
        If tlmodifperfil.Enabled = False Then MsgBox("No puede ejecutar ningún cambio mientras se configura el perfil del módulo", MsgBoxStyle.Exclamation, "Perfil en configuración") : Exit Sub
        ' The flag 1 marks the edit as a new record rather than a change to an existing employee.
        nuevo = 1
        lblestado.Text = "Nuevo Empleado"
        Bloq(False)
        Lclear()
        TabC3.SelectTab(0)
        Listar_Sueldos()
        Iconosact(False)
        ' Iconosact(False) already disables this button; turning it off again keeps it off even if
        ' Iconosact changes.
        tlnuevoemp.Enabled = False
        Me.Text = "Empleados - Creando Nuevo"
        txtnombre.Focus()
    End Sub
    ''' <summary>
    ''' Applies the flag to the first group of controls and its inverse to the second. Bloq(False)
    ''' makes the text boxes editable, disables the deduction controls, and enables the salary,
    ''' period, date and benefit controls together with Save and Cancel.
    ''' </summary>
    Private Sub Bloq(ByVal truep As Boolean)
        txtnombre.ReadOnly = truep
        txtrif.ReadOnly = truep
        txtdir.ReadOnly = truep
        txttel.ReadOnly = truep
        txtcorreo.ReadOnly = truep
        txtobserva.ReadOnly = truep
        chkdescdeuda.Enabled = truep
        chkdiasfalta.Enabled = truep
        chkhorasfalta.Enabled = truep
        ndiasfaltados.Enabled = truep
        nhorasfaltadas.Enabled = truep
        txtdescuentadeuda.Enabled = truep
        lbltotvalor1.Enabled = truep
        lbltotvalor2.Enabled = truep
        lbltotvalor3.Enabled = truep
        lbltotvalor4.Enabled = truep
        lbltotvalor5.Enabled = truep
        ' Inverts the flag so the controls below get the opposite state from those above.
        If truep = True Then truep = False Else truep = True
        cmbsueldo.Enabled = truep
        cmbperiodo.Enabled = truep
        txtfecini.Enabled = truep
        TXTFECHAVACACION.Enabled = truep
        chkdivide.Enabled = truep
        chkprv1.Enabled = truep
        chkprv2.Enabled = truep
        chkprv3.Enabled = truep
        chkprv4.Enabled = truep
        chkprv5.Enabled = truep
        chkprv9.Enabled = truep
        txtislr.Enabled = truep
        tlsalvar.Enabled = truep
        tlcancel.Enabled = truep
    End Sub
    Private Sub Lclear()
        txtnombre.Text = ""
        txtrif.Text = ""
        txtdir.Text = ""
        txttel.Text = ""
        txtcorreo.Text = ""
        txtobserva.Text = ""
        cmbsueldo.Text = ""
        ' Numeric boxes are reset to 0, not to blank, so code that reads them as numbers gets a
        ' number.
        txtsueldo.Text = 0
        cmbperiodo.Text = ""
        txtquincena.Text = 0
        txtdeuda.Text = 0
        ' A new record's start date defaults to the current date shown on the main form.
        txtfecini.Text = Main.LblFecaja.Text
        chkdivide.CheckState = CheckState.Checked
        txtFechaUltpago.Text = ""
        txtultimopagoS.Text = 0
        txtfechapresta.Text = ""
        TXTFECHAVACACION.Text = ""
        txtdiasfaltados.Text = 0
        txtHorasDescon.Text = 0
        txtperiodoAntes.Text = ""
        TXTPERIODITO.Text = 0
        txtFechaPeriA.Text = ""
        chkprv1.CheckState = CheckState.Unchecked
        chkprv2.CheckState = CheckState.Unchecked
        chkprv3.CheckState = CheckState.Unchecked
        chkprv4.CheckState = CheckState.Unchecked
        chkprv5.CheckState = CheckState.Unchecked
        chkprv9.CheckState = CheckState.Unchecked
        txtislr.Text = 0
        txtacumulamonth.Text = 0
        '********************************* para emitir recibo *******************************
        ClearReciboE()
        '************************************************************************************
    End Sub
    ''' <summary>
    ''' Overwrites the profile file for payroll "01" with one value per line, each prefixed with
    ''' "Ü". The order is three blocks of ten (tx, txp, txa), three numax values, eight cmcal
    ''' values, numax4 and three empty markers, 45 lines in all. Any reader depends on this order.
    ''' Returns False after reporting the error if writing fails.
    ''' </summary>
    Private Function CONF_perfil_closed() As Boolean
        Dim filex As String = RutaMain.ToString + EmpFolder + "Data\" + "perfilE_" + "01" + "E_" + ".dat"
        Try
            ' File number 1 is fixed, so it must not be open elsewhere while this runs.
            FileOpen(1, filex, OpenMode.Output)
            PrintLine(1, "Ü" + tx1.Text)
            PrintLine(1, "Ü" + tx2.Text)
            PrintLine(1, "Ü" + tx3.Text)
            PrintLine(1, "Ü" + tx4.Text)
            PrintLine(1, "Ü" + tx5.Text)
            PrintLine(1, "Ü" + tx6.Text)
            PrintLine(1, "Ü" + tx7.Text)
            PrintLine(1, "Ü" + tx8.Text)
            PrintLine(1, "Ü" + tx8.Text)
            PrintLine(1, "Ü" + tx8.Text)

            PrintLine(1, "Ü" + txp1.Text)
            PrintLine(1, "Ü" + txp2.Text)
            PrintLine(1, "Ü" + txp3.Text)
            PrintLine(1, "Ü" + txp4.Text)
            PrintLine(1, "Ü" + txp5.Text)
            PrintLine(1, "Ü" + txp6.Text)
            PrintLine(1, "Ü" + txp7.Text)
            PrintLine(1, "Ü" + txp8.Text)
            PrintLine(1, "Ü" + txp8.Text)
            PrintLine(1, "Ü" + txp8.Text)

            PrintLine(1, "Ü" + txa1.Text)
            PrintLine(1, "Ü" + txa2.Text)
            PrintLine(1, "Ü" + txa3.Text)
            PrintLine(1, "Ü" + txa4.Text)
            PrintLine(1, "Ü" + txa5.Text)
            PrintLine(1, "Ü" + txa6.Text)
            PrintLine(1, "Ü" + txa7.Text)
            PrintLine(1, "Ü" + txa8.Text)
            PrintLine(1, "Ü" + txa8.Text)
            PrintLine(1, "Ü" + txa8.Text)

            PrintLine(1, "Ü" + numax1.Text)
            PrintLine(1, "Ü" + numax2.Text)
            PrintLine(1, "Ü" + numax3.Text)

            PrintLine(1, "Ü" + cmcal1.Text)
            PrintLine(1, "Ü" + cmcal2.Text)
            PrintLine(1, "Ü" + cmcal3.Text)
            PrintLine(1, "Ü" + cmcal4.Text)
            PrintLine(1, "Ü" + cmcal5.Text)
            PrintLine(1, "Ü" + cmcal6.Text)
            PrintLine(1, "Ü" + cmcal7.Text)
            PrintLine(1, "Ü" + cmcal8.Text)


            PrintLine(1, "Ü" + numax4.Text)

            PrintLine(1, "Ü")
            PrintLine(1, "Ü")
            PrintLine(1, "Ü")

            FileClose(1)
            Return True
        Catch ex As Exception
            Errores_locales(Err.Number, ex.Message, "Guardando configuración de valores locales")
            ' The file is closed on the error path as well, so file number 1 is released for later
            ' use.
            FileClose(1)
            Return False
        End Try
    End Function
End Class
