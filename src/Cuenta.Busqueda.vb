' Handles the search and print menu commands of the accounts form, with the form's title text
' choosing one of three reports: customer receivables, customer payables and supplier payables,
' passed on as index 0, 1 or 2. A search checks the chosen criterion and then calls that report's
' loader. ContenidofueCambiado marks filters that changed since the last accepted search. Plain
' printing goes through VerificarConten, which re-runs the search when the flag is set, and prints
' only if the flag ends up clear. Categorized printing depends on PreparaCategorizacionCustomers
' instead.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.Web
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Partial Public Class Cuenta
    Inherits System.Windows.Forms.Form

    'BUSCAR LOS DOCUMENTOS POR CRITERIOS
    ''' <summary>
    ''' Runs the search again first if the filters changed, so the plain list prints what the
    ''' current filters select.
    ''' </summary>
    Private Sub ImprimirListadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirListadoToolStripMenuItem.Click
        ' Nothing is printed when Db1 has no rows.
        If Db1.Rows.Count = 0 Then Exit Sub
        VerificarConten()
        ' The flag is still set only when the re-run search failed validation, so printing stops
        ' instead of printing rows from the old filters.
        If ContenidofueCambiado Then Exit Sub
        ' An unrecognized title matches no branch, so nothing is printed.
        If Text = "Cuentas por cobrar a clientes" Then
            Imprimirtodos(0, True)
        ElseIf Text = "Cuentas por pagar a clientes" Then
            Imprimirtodos(1, True)
        ElseIf Text = "Cuentas por pagar a proveedores" Then
            Imprimirtodos(2, True)
        End If
    End Sub
    Private Sub ImprimirListadoCategorizadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirListadoCategorizadoToolStripMenuItem.Click
        If Db1.Rows.Count = 0 Then Exit Sub
        If Text = "Cuentas por cobrar a clientes" Then
            ' Printing goes ahead only if preparation returns True; the supplier branch below uses
            ' the same preparer with index 2.
            If PreparaCategorizacionCustomers() Then ImprimirAqui(0, True)
        ElseIf Text = "Cuentas por pagar a clientes" Then
            MsgBox("Impresión No disponible para este reporte", MsgBoxStyle.Exclamation + vbOKOnly, "No aplica para este reporte")
        ElseIf Text = "Cuentas por pagar a proveedores" Then
            If PreparaCategorizacionCustomers() Then ImprimirAqui(2, True)
        End If
    End Sub
    Private Sub BtnSearch_Click(sender As Object, e As EventArgs) Handles BtnSearch.Click
        ' Only "No filtrar" may leave LblCriterioFinal empty; any other criterion must have its
        ' final value filled in.
        If (lblcriterio.Text <> "No filtrar" And LblCriterioFinal.Text = "") Then
            MsgBox("¡Debe definir un Criterio Válido!", MsgBoxStyle.Exclamation + vbOKOnly, "Criterio no definido")
            Exit Sub
        End If
        If Text = "Cuentas por cobrar a clientes" Then
            ' Val turns an empty or non-numeric Tag into 0, so a criterion with no selected record
            ' is rejected; a Tag of "15" gives 15 and passes.
            If lblcriterio.Text = "Por Cliente" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el cliente a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Cliente")
                Exit Sub
            End If
            If lblcriterio.Text = "Por Vendedor" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el Vendedor a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Vendedor")
                Exit Sub
            End If
            If lblcriterio.Text = "Por Grupo" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el Grupo vinculado a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Grupo")
                Exit Sub
            End If
            ' Receivables and supplier payables are bounded by the two dates, while customer
            ' payables get only the currency.
            CuentasxCobrar_Clientes(Date1.Value, Date2.Value, Lblmoneda.Text)
        ElseIf Text = "Cuentas por pagar a clientes" Then
            If lblcriterio.Text = "Por Cliente" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el cliente a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Cliente")
                Exit Sub
            End If
            If lblcriterio.Text = "Por Vendedor" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el Vendedor a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Vendedor")
                Exit Sub
            End If
            If lblcriterio.Text = "Por Grupo" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el Grupo vinculado a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Grupo")
                Exit Sub
            End If
            CuentasxPagar_Clientes(Lblmoneda.Text)
        ElseIf Text = "Cuentas por pagar a proveedores" Then
            If lblcriterio.Text = "Por Proveedor" And Val(LblCriterioFinal.Tag) = 0 Then
                MsgBox("¡No se ha definido el Vendedor a consultar!", MsgBoxStyle.Exclamation + vbOKOnly, "Falta el Vendedor")
                Exit Sub
            End If
            CuentasxPagar_Proveedores(Date1.Value, Date2.Value, Lblmoneda.Text)
        End If
        ' Cleared only once the criteria passed validation, so a rejected search keeps the
        ' changed-filters flag.
        ContenidofueCambiado = False
    End Sub
    ''' <summary>
    ''' Re-runs the search only when the filters changed; otherwise it leaves the grid untouched.
    ''' </summary>
    Sub VerificarConten()
        If ContenidofueCambiado Then
            MsgBox("¡Han sido cambiados los parametros de consulta!", MsgBoxStyle.Information + vbOKOnly, "Actualizando contenido")
            ' PerformClick runs BtnSearch_Click before returning. That handler clears the flag when
            ' the search is accepted, so printing does not prompt again until the filters change.
            BtnSearch.PerformClick()
        End If
    End Sub
End Class
