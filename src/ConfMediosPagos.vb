''' <summary>
''' Payment means settings: lblidbanco holds the bank account that Bancos hands back when it is
''' opened to pick one (Bancos.lblAction "1"). Nothing in the program opens this screen yet.
''' </summary>
Partial Public Class ConfMediosPagos
End Class
