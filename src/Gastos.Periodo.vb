' Keeps the period-selection controls of the Gastos form in step, and adds a cancel handler, a
' panel lock toggle and a duplicate-expense lookup. Choosing a period in cmbmoving fills date1 and
' date2 from the cash date shown in Main.LblFecaja, or unlocks them for manual entry. Every change
' of the combo or of either picker then calls Seleccionar, which rebuilds the lblopcione caption
' from the chosen period. The lookup works through the shared MyCommand, MyAdapter, MyData and
' CoN, opened by ConectaLe.
Imports MySql.Data.MySqlClient
Partial Public Class Gastos
  Inherits System.Windows.Forms.Form

  Private Sub cmbmoving_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbmoving.SelectedIndexChanged
    date1.Enabled = False
    date2.Enabled = False
    ' Because Or evaluates both sides, an empty text and "HOY" are treated alike, and an empty
    ' combo is forced to "HOY".
    If cmbmoving.Text = "" Or cmbmoving.Text = "HOY" Then
      Me.cmbmoving.Text = "HOY"
      Me.date1.Text = Main.LblFecaja.Text
      Me.date2.Text = date1.Text
    ElseIf Me.cmbmoving.Text = "AYER" Then
      ' Subtracts one day from the cash date, so 15/03 gives 14/03; CDate parses the label text
      ' with the current culture.
      Me.date1.Text = DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString
      Me.date2.Text = date1.Text
    ElseIf Me.cmbmoving.Text = "EL DIA" Then
      Me.date2.Text = date1.Text
      Me.date1.Enabled = True
      Me.date1.Focus()
    ElseIf Me.cmbmoving.Text = "MES ACTUAL" Then
      Me.date1.Text = Main.LblFecaja.Text
      Me.date2.Text = date1.Text
    ElseIf Me.cmbmoving.Text = "MES ANTERIOR" Then
      ' DateAdd clamps to the last valid day, so a cash date of 31/03 gives 28/02 or 29/02.
      Me.date1.Text = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString
      Me.date2.Text = date1.Text
    ElseIf Me.cmbmoving.Text = "MES" Then
      Me.date2.Text = date1.Text
      Me.date1.Enabled = True
      Me.date1.Focus()
    ElseIf Me.cmbmoving.Text = "AÑO ACTUAL" Then
      Me.date1.Text = Main.LblFecaja.Text
      Me.date2.Text = date1.Text
    ElseIf Me.cmbmoving.Text = "AÑO ANTERIOR" Then
      Me.date1.Text = DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString
      Me.date2.Text = date1.Text
    ElseIf Me.cmbmoving.Text = "POR RANGO" Then
      Me.date1.Enabled = True
      Me.date2.Enabled = True
      Me.date1.Focus()
    End If
    ' Called even when the picker values did not change, because ValueChanged would not fire then
    ' and the caption would stay stale.
    Seleccionar(False)
  End Sub

  ''' <summary>
  ''' The caption prefix is kept in lblopcione.Tag: "Lista de Gastos" when chispa is False, an empty
  ''' string otherwise.
  ''' </summary>
  Private Sub Seleccionar(Optional ByVal chispa As Boolean = False)
    Dim x As Date = Me.date1.Value
    If chispa = False Then
      Me.lblopcione.Tag = "Lista de Gastos"
    Else
      Me.lblopcione.Tag = ""
    End If
    '\\\\\\\\\\\\\\\\\\\INICIA LA LECTURA \\\\\\\\\\\\\\\\\\\\
    If cmbmoving.Text = "HOY" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "De " & Me.cmbmoving.Text & " (" & Me.date1.Value & ")"
    ElseIf cmbmoving.Text = "AYER" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "De " & Me.cmbmoving.Text & " (" & Me.date1.Value & ")"
    ElseIf cmbmoving.Text = "EL DIA" Then
      ' "D" joined to "EL DIA" produces "DEL DIA".
      Me.lblopcione.Text = lblopcione.Tag & " " & "D" & Me.cmbmoving.Text & " (" & Me.date1.Value & ")"
      ' Keeps date2 equal to date1 while the user edits the single day; this fires
      ' date2_ValueChanged, which calls this method again with the same result.
      Me.date2.Value = date1.Value
    ElseIf cmbmoving.Text = "MES ACTUAL" Then
      ' The month number of date1 (1 to 12) is passed to Dev_Mes, and its result forms the
      ' caption.
      Me.lblopcione.Text = lblopcione.Tag & " " & "Del Mes " & Dev_Mes(CInt(Val(x.Month))) & " - " & x.Year
    ElseIf cmbmoving.Text = "MES ANTERIOR" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "Del Mes " & Dev_Mes(CInt(Val(x.Month))) & " - " & x.Year
    ElseIf cmbmoving.Text = "MES" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "Del Mes " & Dev_Mes(CInt(Val(x.Month))) & " - " & x.Year
      Me.date2.Value = date1.Value
    ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "Del Año " & x.Year
    ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "Del Año " & x.Year
    ElseIf cmbmoving.Text = "POR RANGO" Then
      Me.lblopcione.Text = lblopcione.Tag & " " & "Por Rango" & " Desde (" & Me.date1.Value & ") Hasta (" & Me.date2.Value & ")"
    End If
  End Sub

  Private Sub date1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date1.KeyPress
    If e.KeyChar = Chr(13) Then
      ' Enter moves on to date2 only when it is unlocked, which happens only for "POR RANGO".
      If Me.date2.Enabled = True Then Me.date2.Focus()
    End If
  End Sub

  Private Sub date2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date2.KeyPress
    If e.KeyChar = Chr(13) Then
      Me.ToolStrip3.Focus()
    End If
  End Sub

  Private Sub date2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles date2.ValueChanged
    Seleccionar(False)
  End Sub

  Private Sub date1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles date1.ValueChanged
    Seleccionar(False)
  End Sub

  Private Sub btndelette_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfin.Click
    Dim R As Integer
    R = MsgBox("¿Seguro que desea cancelar esta Gasto?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gastos y Servicios")
    '///////////////////////////////////////
    '6 Yes
    '7 No
    '//////////////////////////
    If R = vbNo Then Exit Sub
    ' After confirmation the form returns to the first tab with the apply, end, edit, delete and
    ' payment-view controls disabled.
    LIMPIAR_tODOS()
    Me.TabControl1.SelectTab(0)
    Me.btnaplica.Enabled = False
    Me.btnfin.Enabled = False
    Me.LblCompran.Text = ""
    Me.tledit.Enabled = False
    Me.tlkill.Enabled = False
    Me.TlSeePayWay.Enabled = False
  End Sub

  ''' <summary>
  ''' True enables the three containers and False disables them.
  ''' </summary>
  Public Sub LockAll(ByVal falsep As Boolean)
    Me.TlP1.Enabled = falsep
    Me.TlDocMain.Enabled = falsep
    Me.TlTotales.Enabled = falsep
  End Sub

  Private Function VerificarSiExisteoNoGasto(ByVal inlidprov As Integer, ByVal inlndoc As String, ByVal inlnctrl As String) As Boolean
    ' A failed connection returns False, the same as "not found".
    If ConectaLe(ModMain.Ser_localHost, ModMain.UserD3xDRoot, ModMain.PassD3xDRoot, ModMain.DBGlobal) = False Then Return False
    Try
      MyData = New DataTable
      MyCommand.Connection = CoN
      MyCommand.CommandText = "select gnumerof from lista_gastos where gnumerof=@doc and gncontrol=@ctrl and gidprov=@prov;"
      ' MyCommand is shared, so its parameters are cleared before use and again after the fill to
      ' leave no stale values.
      MyCommand.Parameters.Clear()
      MyCommand.Parameters.AddWithValue("@doc", inlndoc)
      MyCommand.Parameters.AddWithValue("@ctrl", inlnctrl)
      MyCommand.Parameters.AddWithValue("@prov", CStr(inlidprov))
      MyAdapter.SelectCommand = MyCommand
      MyAdapter.Fill(MyData)
      MyCommand.Parameters.Clear()
      ' True only when a row matches the document number, control number and provider together.
      If MyData.Rows.Count = 0 Then
        CN_Close(CoN)
        Return False
      Else
        CN_Close(CoN)
        Return True
      End If
    Catch ex As Exception
      MyCommand.Parameters.Clear()
      CN_Close(CoN)
      Return False
    End Try
  End Function

End Class
