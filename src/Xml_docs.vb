' Writes a fiscal document (invoice, credit note or debit note) to an XML file and reads member
' entries back from another XML file. XmlDocFiscal builds one flat "Documento" element holding
' header fields, one "Item" element per grid row, totals and tax bases and amounts, then saves it.
' XML_Iread loads a file and walks its "/Equipo/Miembro" nodes. Both report success as a Boolean
' and swallow every exception.
Imports System.Xml
Public Class Xml_docs
    Friend Function XmlDocFiscal(ByVal NombreArchivo As String, ByVal Ndoc1 As String, ByVal Ncontrol As String, ByVal eltip As Integer, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double, ByVal i1a As Double, ByVal i2a As Double, ByVal i3a As Double, ByVal i4a As Double, ByVal moned As String, ByVal retencionIva As Double, ByVal retencionislr As Double, ByVal nota1 As String, ByVal nota2 As String) As Boolean
        ' Starts as False so that any exception caught below leaves the caller with a failure
        ' result.
        XmlDocFiscal = False
        Dim MyType As String = "FCT"
        ' eltip picks the document type code: 1 gives "NCD", 2 gives "NDB", and any other value,
        ' including 0 or negatives, falls back to "FCT".
        If eltip = 1 Then
            MyType = "NCD"
        ElseIf eltip = 2 Then
            MyType = "NDB"
        Else
            MyType = "FCT"
        End If
        Try
            ' Obji must be a DataGridView; any other object throws here, which the Catch turns
            ' into a False return without writing a file.
            Dim grilla_aux As DataGridView = CType(Obji, DataGridView)
            Dim xmlDoc As New XmlDocument()
            Dim xmlNode As XmlNode
            xmlNode = xmlDoc.CreateElement("Documento")
            xmlDoc.AppendChild(xmlNode)

            xmlNode = xmlDoc.CreateElement("Empresa")
            xmlNode.InnerText = NombreEmpresa.ToString()
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Registro")
            xmlNode.InnerText = RifEmpresa.ToString()
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("TipoDoc")
            xmlNode.InnerText = MyType
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("NroDoc")
            xmlNode.InnerText = Ndoc1
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("NroControl")
            xmlNode.InnerText = Ncontrol
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("FechaEmite")
            xmlNode.InnerText = FechaEmite
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("FechaVence")
            xmlNode.InnerText = FechaVence
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            ' The payment condition is written in a second element that uses the same tag as the
            ' due date, with text chosen from Cond_pago.
            xmlNode = xmlDoc.CreateElement("FechaVence")
            If Cond_pago = True Then
                xmlNode.InnerText = "CREDITO"
            Else
                xmlNode.InnerText = "CONTADO"
            End If
            xmlDoc.DocumentElement.AppendChild(xmlNode)

            xmlNode = xmlDoc.CreateElement("DocDev")
            xmlNode.InnerText = nota1
            xmlDoc.DocumentElement.AppendChild(xmlNode)

            xmlNode = xmlDoc.CreateElement("Customer")
            xmlNode.InnerText = clinti
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("CustomerRegistro")
            xmlNode.InnerText = cii
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Vendedor")
            xmlNode.InnerText = vendedor
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Adress")
            xmlNode.InnerText = diri
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Phone")
            xmlNode.InnerText = tili
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            Dim I As Integer
            ' Each row becomes one pipe-separated string in the column order 0, 1, 2, 7, 3, 4, 5.
            ' Columns 3 and 4 are converted to Double and formatted "#,##0.00", so 1234.5 becomes
            ' "1,234.50" under a culture with those separators. A value that cannot be converted
            ' throws and aborts the whole save.
            For I = 0 To grilla_aux.RowCount - 1
                xmlNode = xmlDoc.CreateElement("Item")
                xmlNode.InnerText = grilla_aux.Item(0, I).Value & "|" & _
                       grilla_aux.Item(1, I).Value & "|" & _
                       grilla_aux.Item(2, I).Value & "|" & grilla_aux.Item(7, I).Value & "|" & _
                       Format(CType(grilla_aux.Item(3, I).Value, Double), _
                       "#,##0.00") & "|" & Format(CType(grilla_aux.Item(4, I).Value, _
                       Double), "#,##0.00") & "|" & _
                       grilla_aux.Item(5, I).Value
                xmlDoc.DocumentElement.AppendChild(xmlNode)
            Next
            xmlNode = xmlDoc.CreateElement("Total_items")
            ' After the For loop the counter is one past the last index, so it equals RowCount:
            ' three rows leave I = 3, and an empty grid leaves I = 0.
            xmlNode.InnerText = I
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("SubTotal")
            ' Numeric values are converted to text implicitly with the current culture, so decimal
            ' separators follow the machine settings.
            xmlNode.InnerText = SubTotal
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("PorcentajeDescuento")
            xmlNode.InnerText = prdes
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("TotalDescuento")
            xmlNode.InnerText = Tot_Desc
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("PorcentajeRecargo")
            xmlNode.InnerText = prRec
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("TotalRecargo")
            xmlNode.InnerText = Tot_Recargo
            xmlDoc.DocumentElement.AppendChild(xmlNode)

            ' These element names come from DevTaxNameSTR entries 0 to 4. A name that is not a
            ' valid XML name makes CreateElement throw, so the method returns False.
            xmlNode = xmlDoc.CreateElement(DevTaxNameSTR(0))
            xmlNode.InnerText = bea
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Base1")
            xmlNode.InnerText = b1a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement(DevTaxNameSTR(1))
            xmlNode.InnerText = i1a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Base2")
            xmlNode.InnerText = b2a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement(DevTaxNameSTR(2))
            xmlNode.InnerText = i2a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Base3")
            xmlNode.InnerText = b3a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement(DevTaxNameSTR(3))
            xmlNode.InnerText = i3a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("Base4")
            xmlNode.InnerText = b4a
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement(DevTaxNameSTR(4))
            xmlNode.InnerText = i4a
            xmlDoc.DocumentElement.AppendChild(xmlNode)

            xmlNode = xmlDoc.CreateElement("MontoApagar")
            xmlNode.InnerText = MontoApagar
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("TotalEnLetras")
            xmlNode.InnerText = Num2Text(CStr(MontoApagar))
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            xmlNode = xmlDoc.CreateElement("MensajeEnFactura")
            xmlNode.InnerText = mensajePre.ToString()
            xmlDoc.DocumentElement.AppendChild(xmlNode)
            ' Save creates or overwrites the target file. It runs only after every element is
            ' built, so a failure earlier leaves any existing file untouched.
            xmlDoc.Save(NombreArchivo)
            XmlDocFiscal = True
        Catch ex As Exception
            XmlDocFiscal = False
        End Try
    End Function
    Friend Function XML_Iread(ByVal NombreArchivo As String) As Boolean
        Try
            Dim xmlDoc As XmlDocument
            Dim xmlNodes As XmlNodeList
            Dim xmlNode As XmlNode
            Dim appListaTemp As ArrayList
            xmlDoc = New XmlDocument()
            ' Clearing the resolver stops the load from fetching external resources referenced by
            ' the document.
            xmlDoc.XmlResolver = Nothing
            appListaTemp = New ArrayList()
            xmlDoc.Load(NombreArchivo)
            ' Only "Miembro" children of a root "Equipo" element match. Any other root yields an
            ' empty list, and the method still returns True.
            xmlNodes = xmlDoc.SelectNodes("/Equipo/Miembro")
            For Each xmlNode In xmlNodes
                ' Takes the text of each member's first child node. A member with no children
                ' makes Item(0) return Nothing, and the resulting exception ends the method with
                ' the default False.
                appListaTemp.Add(xmlNode.ChildNodes.Item(0).InnerText)
            Next
            ' Reached only when loading and the whole traversal succeed. The Catch sets nothing,
            ' so any failure leaves the function's default value of False.
            XML_Iread = True
        Catch ex As Exception
        End Try
    End Function

End Class
