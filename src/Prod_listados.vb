''' <summary>
''' Fixed lists that the screens and printers share: payment means and their categories,
''' customer kinds, and the countries the program is set up for.
''' </summary>
Partial Public Class Prod_listados
End Class
