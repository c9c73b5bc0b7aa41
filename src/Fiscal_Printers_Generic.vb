''' <summary>
''' Base of the fiscal printer driver classes that derive from it (FiscalPrinters_Lannerel). The
''' drivers hold all of their own members, so the base adds none.
''' </summary>
Partial Public Class Fiscal_Printers_Generic
End Class
