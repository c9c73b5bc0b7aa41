' Partial Windows Forms window class: construction runs the designer's InitializeComponent,
' disposal releases the component container before the base Form, and the class holds private
' counters and flags plus event-bound control references.
Imports MySql.Data
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Cuenta
    Inherits System.Windows.Forms.Form

    Dim Slrow As Integer
    Dim Page1 As Integer
    Dim Maximototal As Integer
    Dim ItemsImpresos As Integer
    Dim ContenidofueCambiado As Boolean = False
    Dim nidProveeOrCustomer As Integer = 0
    Dim nRespuestas As Byte = 0
    Dim nPeriodoSEarch As Byte = 0

    ''' <summary>
    ''' InitializeComponent runs first so the designer-created controls exist before any other code
    ''' on this instance uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose (disposing True), not on the
            ' finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Form disposal run even if releasing the container throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events; each reference stays Nothing
    ''' until assigned.
    ''' </summary>
    Friend WithEvents ImprimirListadoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImprimirListadoCategorizadoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DbTemp As DataGridView
    Friend WithEvents lblsaldoinfClon As Label
    Friend WithEvents lblpagadoinfClon As Label
    Friend WithEvents lbldocstotalClon As Label

#Region "Section: private Procedures"

#End Region

End Class
