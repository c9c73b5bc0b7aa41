<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tlimpreso As ToolStripMenuItem
    Friend WithEvents tlpreview As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents lblCriterio As ToolStripLabel
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SeleccionarUnRegistroDeManeraAleatoriaEstiloSorteoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PorVentasSuperiorAlMontoDeterminadoToolStripMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Because these use Dim at class level, they are Private to RventasNew and hold 0 until
    ''' assigned.
    ''' </summary>
    Dim Slrow1 As Integer
    Dim Slrow2 As Integer
    Dim Page1 As Integer
    ''' <summary>
    ''' The print types that ImprimirAlla (documents) and ImprimirAqui (summaries) take, and the
    ''' grouping that Otr_ReportedeMovtoProdMarcasClasffi takes.
    ''' </summary>
    Private Const rTDocto As Int16 = 0, rTFiscal As Int16 = 2, rTResumelocal As Int16 = 3, rTResumeminimo As Int16 = 4
    Private Const tpMarca As Byte = 0, tpClasificacion As Byte = 1
End Class
