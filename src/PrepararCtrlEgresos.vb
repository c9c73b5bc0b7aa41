Partial Module ModMain

    ''' <summary>
    ''' The movements Egresosmultip applies, by the LBLTIPO.Tag its BtnOK reads.
    ''' </summary>
    Friend Enum TipoCtrlEgreso
        Compra = 7
    End Enum

    ''' <summary>
    ''' What the payment does to the document it is linked to; cancelando pays it off.
    ''' </summary>
    Friend Enum accionEnlace
        cancelando = 1
    End Enum

    ''' <summary>
    ''' Opens the outflow screen (Egresosmultip) to pay a document with several origins of money.
    ''' Detalle names the documents as "code***kind***paid~"; the amount still owed is Total less
    ''' what was already Pagado. SaldoA, SaldoB and SaldoC are the payee's balances in favour in
    ''' Mone, Monex1 and Monex2. Accion tells the payment screens whether money goes in or out; the
    ''' operator (Usuario) is the one of the day that the postings name.
    ''' </summary>
    Friend Sub PrepararCtrlEgresos(ByVal Tipo As Integer, ByVal Accion As Integer, ByVal DeudaInicial As Double, ByVal Titulo As String,
                                   ByVal Detalle As String, ByVal NroDoc As String, ByVal Fecha As String, ByVal Pagado As Double,
                                   ByVal Total As Double, ByVal SaldoA As Double, ByVal SaldoB As Double, ByVal SaldoC As Double,
                                   ByVal Recibo As Boolean, ByVal IdLocal As Integer, ByVal Usuario As String, ByVal Moneda As Integer)
        Egresosmultip.LBLTIPO.Tag = Tipo
        Egresosmultip.LBLTIPO.Text = Titulo
        Egresosmultip.lblentraosale.Text = CStr(Accion)
        Egresosmultip.txtdeudainicia.Text = My_Formati(DeudaInicial, decTot, 1)
        Egresosmultip.lblcodigoclass.Text = Detalle
        Egresosmultip.lblambito.Text = If(Split(Detalle, "~").Length > 2, "Varios Documentos", "Documento Unico")
        Egresosmultip.txtndoc.Text = NroDoc
        Egresosmultip.txtfecha.Text = Fecha
        Egresosmultip.lblfinal.Text = My_Formati(Total - Pagado, decTot, 1)
        Egresosmultip.lblafavorA.Text = CStr(SaldoA)
        Egresosmultip.lblafavorB.Text = CStr(SaldoB)
        Egresosmultip.lblafavorC.Text = CStr(SaldoC)
        Egresosmultip.chkrecibo.Checked = Recibo
        Egresosmultip.lbllocalid.Text = CStr(IdLocal)
        Egresosmultip.lblregistarenmoneda.Text = CStr(Moneda)
        Egresosmultip.ShowDialog()
    End Sub

End Module
