Partial Class accmore
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EstablecerPreciosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirTodosLosPreciosDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirSoloElPrecioDeVenta1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirSoloElPrecioDeCostoFacturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TodosLosProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonedaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudefine1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudefine2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudefine3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExistenciaAgotadaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirUnMontoMínimoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedondearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GananciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AplicarUnRedondeoTodosLosPreciosDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AjustarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AqToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CorregirErroresEnElDeGananciaTodosLosPreciosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtrosCostosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirDeCostoDirectoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirDeCostoIndirectoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlq As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents NoFiltrarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiltrarPorAgotadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FiltrarPorExistenciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlfiltro As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblqueencontre As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip

End Class
