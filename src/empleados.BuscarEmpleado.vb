' Loads an employee found by tax ID from the MySQL table employes into the form, fills a grid of
' salary profiles from emprofile, and reads and writes a per-employee payment history kept as a
' tab-separated text file. FindEmploy normalizes the ID, copies the first matching row into the
' controls, then calls AbrirHistoricodePagoEmpleados to load that employee's history file into
' dbhis. HistoricoDePagosEmpleadoss appends one line in the same column order the reader expects.
' The database methods share CoN, MyCommand, MyAdapter and MyData, and each closes the connection
' with CN_Close before returning. Both file routines use file number 1, so their calls must not
' overlap.
Imports Clinicas.ModMain
Imports System.IO
Imports System.Data
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Drawing.Printing

Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a row is found and every field converts. Empty input leaves through
    ''' Exit Function with the default False and does not touch the form.
    ''' </summary>
    Public Function FindEmploy(ByVal bfind As String) As Boolean
        If bfind = "" Then
            Exit Function
        End If
        ' Dots and dashes are stripped the same way as in AbrirHistoricodePagoEmpleados, so "
        ' 12.345.678-9 " becomes "123456789" for both the query key and the history file name.
        bfind = Replace(Trim(bfind), ".", "")
        bfind = Replace(bfind, "-", "")

        ' The form is reset before connecting, so a failed connection or an unknown ID leaves it
        ' cleared instead of showing the previous employee.
        Iconosact(False)
        Lclear()
        tlnuevoemp.Enabled = True
        BloquearPanelesdeRecibo(False)
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return False
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from employes where emrif = @emrif;"
        ' MyCommand is shared, and AddWithValue appends, so clearing first keeps @emrif from being
        ' added twice on a later call.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@emrif", bfind)
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            ' When there are no rows, the connection is closed here because this path returns
            ' before the shared CN_Close further down.
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                lblestado.Text = "Empleado No Encontrado"
                Return False
            End If
            lblestado.Text = "Empleado Encontrado"
            ' Only the first row is read, so if several rows share an emrif, the others are
            ' ignored.
            cmbperiodo.Text = (MyData.Rows(0)("emperiod").ToString)
            txtperiodoAntes.Text = (MyData.Rows(0)("emperi1").ToString)
            ' Val returns 0 for non-numeric text instead of throwing, unlike the CDbl conversions
            ' below.
            TXTPERIODITO.Text = Val(MyData.Rows(0)("emince").ToString)
            txtfecini.Text = FechaFormatedCustomFromYMD((MyData.Rows(0)("emfechainicio").ToString))
           
            txtFechaPeriA.Text = FechaFormatedCustomFromYMD((MyData.Rows(0)("emfechaotra").ToString))
            txtFechaUltpago.Text = FechaFormatedCustomFromYMD((MyData.Rows(0)("emfechacobro").ToString))
            txtfechapresta.Text = FechaFormatedCustomFromYMD((MyData.Rows(0)("emfechafalta").ToString))
            TXTFECHAVACACION.Text = FechaFormatedCustomFromYMD((MyData.Rows(0)("emfechavacaciones").ToString))
            txtquincena.Text = My_Formati(Reemplazardecimales((MyData.Rows(0)("emotro").ToString)), decTot, 0)
            txtsueldo.Text = My_Formati(Reemplazardecimales((MyData.Rows(0)("emsueldobase").ToString)), decTot, 0)
            txtdeuda.Text = My_Formati(Reemplazardecimales((MyData.Rows(0)("emdeudaactual").ToString)), decTot, 0)
            txtultimopagoS.Text = My_Formati(Reemplazardecimales((MyData.Rows(0)("emafavor").ToString)), decTot, 0)
            ' CDbl throws on non-numeric text; the Catch then returns False with the form cleared
            ' and the status label reporting the error.
            txtdiasfaltados.Text = (CDbl(Reemplazardecimales((MyData.Rows(0)("emotros").ToString))))
            txtHorasDescon.Text = (CDbl(Reemplazardecimales((MyData.Rows(0)("emcostodiario").ToString))))
            ' Val gives 0, 1 or 2 for Unchecked, Checked or Indeterminate. Any other number makes
            ' the CheckState setter throw, which the Catch handles.
            chkprv1.CheckState = Val(MyData.Rows(0)("emdiastrabaj").ToString)
            chkprv2.CheckState = Val(MyData.Rows(0)("emdiasextra").ToString)
            chkprv3.CheckState = Val(MyData.Rows(0)("emdiasdeuda").ToString)
            chkdivide.CheckState = Val(MyData.Rows(0)("emdiasfalse").ToString)
            chkprv4.CheckState = Val(MyData.Rows(0)("emseguro").ToString)
            chkprv5.CheckState = Val(MyData.Rows(0)("emseguro1").ToString)
            chkprv9.CheckState = Val(MyData.Rows(0)("emince1").ToString)
            txtislr.Text = (CDbl(Reemplazardecimales((MyData.Rows(0)("emrec").ToString))))
            txtacumulamonth.Text = (CDbl(Reemplazardecimales((MyData.Rows(0)("emrec1").ToString))))

            txtnombre.Text = MyData.Rows(0)("emnombre").ToString
            txtrif.Text = MyData.Rows(0)("emrif").ToString
            txtdir.Text = (MyData.Rows(0)("emdir").ToString)
            txttel.Text = (MyData.Rows(0)("emtelefono").ToString)
            txtcorreo.Text = (MyData.Rows(0)("emcorreo").ToString)
            txtobserva.Text = (MyData.Rows(0)("emobserva").ToString)
            cmbsueldo.Text = (MyData.Rows(0)("emsueldotxt").ToString)

            ' The connection is closed before the history is loaded, because that step reads only
            ' a file. txtrif holds the emrif value as it was stored.
            CN_Close(CoN)
            lblestado.Text = "Empleado Encontrado"
            AbrirHistoricodePagoEmpleados(txtrif.Text)
            ClearReciboE()
            Iconosact(True)

            Return True
        Catch ex As Exception
            ' On any conversion or query error, the form is cleared again so partly filled fields
            ' are not left showing.
            CN_Close(CoN)
            Lclear()
            lblestado.Text = "Error al cargar empleado: " & ex.Message
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the profile grid from scratch on each call. It returns True only if emprofile has
    ''' at least one row, and the row count is shown in lbltotalsueldosre.
    ''' </summary>
    Private Function Listar_Perfiles() As Boolean
        dbsueldoslist.Columns.Clear()
        dbsueldoslist.Rows.Clear()
        ' The integer first argument becomes the column name, so the columns are named "0" through
        ' "9" and the second argument is the header.
        dbsueldoslist.Columns.Add(0, "#")
        dbsueldoslist.Columns.Add(1, "Detalle")
        dbsueldoslist.Columns.Add(2, "T. Mensual " & Mone.ToString)
        dbsueldoslist.Columns.Add(3, "Dias x Semana")
        dbsueldoslist.Columns.Add(4, "Horas x día")
        dbsueldoslist.Columns.Add(5, "Bono diario A " & Mone.ToString)
        dbsueldoslist.Columns.Add(6, "Bono diario B " & Mone.ToString)
        dbsueldoslist.Columns.Add(7, "Costo x día " & Mone.ToString)
        dbsueldoslist.Columns.Add(8, "Costo x hora " & Mone.ToString)
        dbsueldoslist.Columns.Add(9, "Horas x semana")

        dbsueldoslist.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbsueldoslist.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbsueldoslist.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbsueldoslist.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbsueldoslist.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbsueldoslist.Columns(0).Width = 30
        dbsueldoslist.Columns(1).Width = 180
        dbsueldoslist.Columns(3).Width = 100
        dbsueldoslist.Columns(4).Width = 100
        dbsueldoslist.Columns(5).Width = 100

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return False
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from emprofile order by emprid asc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            dbsueldoslist.Rows.Clear()
            Dim miContador As Integer = 0
            If MyData.Rows.Count > 0 Then
                Dim mic As Integer
                For mic = 0 To MyData.Rows.Count - 1
                    ' The nine values fill columns 0 through 8 in order. Money fields go through
                    ' Reemplazardecimales and My_Formati, and counts go through Val, which yields
                    ' 0 on bad text.
                    dbsueldoslist.Rows.Add(New Object() {MyData.Rows(mic)("emprid").ToString, MyData.Rows(mic)("emprdet").ToString.ToUpper, My_Formati(Reemplazardecimales((MyData.Rows(mic)("emprtotals").ToString)), decTot, 1), Val(MyData.Rows(mic)("emprdiasxsemanas").ToString), Val(MyData.Rows(mic)("emprhorasxdia").ToString), My_Formati(Reemplazardecimales((MyData.Rows(mic)("emprbono1").ToString)), decTot, 1), My_Formati(Reemplazardecimales((MyData.Rows(mic)("emprbono2").ToString)), decTot, 1), My_Formati(Reemplazardecimales((MyData.Rows(mic)("emprbono3").ToString)), decTot, 1), Val(MyData.Rows(mic)("emprcount").ToString)})

                    miContador += 1
                Next
            End If
            lbltotalsueldosre.Text = miContador

            CN_Close(CoN)
            If miContador > 0 Then
                Return True
            Else
                Return False
            End If

        Catch es As Exception
            CN_Close(CoN)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' The history lives at RutaMain &amp; EmpFolder &amp; "Cuentas\Employs\EMP_&lt;id&gt;l.emi".
    ''' For "123456789" the file is EMP_123456789l.emi. If the file is missing, this returns False
    ''' with the grid's columns rebuilt and its rows empty.
    ''' </summary>
    Private Function AbrirHistoricodePagoEmpleados(ByVal bfind As String) As Boolean
        bfind = Replace(Trim(bfind), ".", "")
        bfind = Replace(bfind, "-", "")

        dbhis.Columns.Clear()
        dbhis.Columns.Add(0, "Fecha") 'fecha,Periodo,cargos,deduc,pagado,numvoucher               
        dbhis.Columns.Add(1, "Periodo")
        dbhis.Columns.Add(2, "T. Cargos " & Mone.ToString)
        dbhis.Columns.Add(3, "T. Deducciones " & Mone.ToString)
        dbhis.Columns.Add(4, "T. Pagado " & Mone.ToString)
        dbhis.Columns.Add(5, "Recibo #")

        dbhis.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbhis.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbhis.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbhis.Columns(0).Width = 100
        dbhis.Columns(1).Width = 200
        dbhis.Rows.Clear()
        Dim archivo = RutaMain.ToString & EmpFolder & "Cuentas\Employs\" & "EMP_" & bfind & "l.emi"
        If Not My.Computer.FileSystem.FileExists(archivo) Then
            Return False
        End If
        Dim valores(9) As String
        Try
            FileOpen(1, archivo, OpenMode.Input)
            Do While Not EOF(1)
                ' The extra tab guarantees one more element after splitting. A line with four tabs
                ' still gives six parts, with valores(5) as "". A line with three tabs gives five
                ' parts, so valores(5) throws; the Catch returns False and keeps the rows already
                ' added.
                valores = Split(LineInput(1) & vbTab, vbTab)
                dbhis.Rows.Add(New Object() {valores(0), valores(1), valores(2), valores(3), valores(4),
                                             valores(5)})
            Loop
            Return (True)
        Catch ex As Exception
            FileClose(1)
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Appends one history line to the file that AbrirHistoricodePagoEmpleados reads. bfind is not
    ''' stripped here, so callers must pass the ID without dots or dashes, or the line lands in a
    ''' file the reader never opens.
    ''' </summary>
    Public Function HistoricoDePagosEmpleadoss(ByVal bfind As String, ByVal nrecibo As Integer, ByVal lafecha As String, ByVal elperiodo As String, ByVal tcargos As Double, ByVal tdeduc As Double, ByVal totpagado As Double) As Boolean
        ' The folder is created before the empty-ID check, so even a call that returns False can
        ' create it.
        If Not My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder & "Cuentas\Employs\") Then
            My.Computer.FileSystem.CreateDirectory(RutaMain.ToString & EmpFolder & "Cuentas\Employs\")
        End If

        Dim archivo = RutaMain.ToString & EmpFolder & "Cuentas\Employs\" & "EMP_" & bfind & "l.emi"
        If bfind = "" Then
            Return False
        End If

        Try
            FileOpen(1, archivo, OpenMode.Append)
            ' The field order (date, period, charges, deductions, paid, receipt) must match the
            ' six grid columns in AbrirHistoricodePagoEmpleados. The doubles are turned into text
            ' with the current culture's number format.
            PrintLine(1, lafecha & vbTab & elperiodo & vbTab & tcargos & vbTab & tdeduc & vbTab & totpagado &
                      vbTab & nrecibo)
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return (False)
        Finally
            FileClose(1)
        End Try
    End Function

End Class
