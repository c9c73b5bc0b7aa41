' Reads from the global database through the module's shared connection, command, adapter and data
' table. Two functions translate between a color's caid and its catipo text in tyccolorvinc, and a
' third loads every line item of one order from pedidos into a grid. After a successful ConectaLe,
' each function fills MyData and then calls CN_Close before returning. Because all three reuse and
' overwrite the same module-level objects, calls must not overlap.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Web.UI.WebControls
Imports System.Security.Cryptography
Imports System.Net.Mail

Partial Module ModMain

    ''' <summary>
    ''' Returns catipo from the first row whose caid matches. It returns an empty string when the
    ''' connection fails, when no row matches, or when any error occurs.
    ''' </summary>
    Friend Function DevColorName(ByVal bfind As Integer) As String
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return ""
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim Lval As String = ""
        Try
            MyCommand.CommandText = "Select catipo from tyccolorvinc where caid =" & CStr(bfind) & ";"
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Lval = MyData.Rows(0).Item("catipo").ToString
                CN_Close(CoN)
            End If
            CN_Close(CoN)
            Return Lval
        Catch ex As Exception
            CN_Close(CoN)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns caid for the first row whose catipo equals the given text, read through Val, so "12"
    ''' gives 12. It returns 0 for no match, a failed connection or an error, so a caid of 0 cannot
    ''' be told apart from not found.
    ''' </summary>
    Friend Function DevColorID(ByVal bfind As String) As Integer
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return 0
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim Lval As Integer = 0
        Try
            MyCommand.CommandText = "Select caid from tyccolorvinc where catipo =@catipo;"
            ' MyCommand is shared, so its parameters are cleared before and after the query. This
            ' keeps them from leaking into this query or the next caller's.
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@catipo", bfind)
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            If MyData.Rows.Count > 0 Then
                Lval = Val(MyData.Rows(0).Item("caid").ToString)
                CN_Close(CoN)
            End If
            CN_Close(CoN)
            Return Lval
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' The Boolean result is True only when the order has at least one line. A failed connection
    ''' exits with the default False.
    ''' </summary>
    Friend Function CargarUnPedidoCl(ByVal eNumeroP As Integer, ByVal enquelugar As Object) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from pedidos where jid=" & CStr(eNumeroP) & ";"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim checp As Boolean = False
            Dim rs As New DataGridView
            rs = enquelugar
            ' Existing rows are dropped first, so the grid shows only this order. An order with no
            ' lines leaves the grid empty and returns False.
            rs.Rows.Clear()
            If MyData.Rows.Count > 0 Then
                ' A grid with fewer than two columns is passed to ELocal_inicia before rows are
                ' added.
                If rs.ColumnCount < 2 Then ELocal_inicia(rs)
                Dim I As Integer

                For I = 0 To MyData.Rows.Count - 1
                    Dim eCant As Double = CDbl(MyData.Rows(I).Item("jcant").ToString)
                    Dim eMedida As String = MyData.Rows(I).Item("jmedida").ToString
                    Dim ePQty As String = MyData.Rows(I).Item("jqtypiezas").ToString
                    Dim eQtyPiezas As Double = 0.0
                    ' A non-numeric jqtypiezas becomes 0. Bad text in fields read with CDbl or
                    ' CBool throws instead and goes to the Catch.
                    If IsNumeric(ePQty) = True Then eQtyPiezas = CDbl(ePQty)
                    Dim eTipo As String = ""
                    ' Values are added by position, so their order must match the grid's column
                    ' order. eTipo, "" and 0 fill columns that get no database value. Quantity
                    ' uses the decimals that DevFormatoUnidadINT gives for jmedida, while price
                    ' and subtotal use decTot.
                    rs.Rows.Add(My_Formati(eCant, DevFormatoUnidadINT(eMedida), 0), MyData.Rows(I).Item("jcode").ToString, MyData.Rows(I).Item("jdescribe").ToString,
                        My_Formati(CDbl(MyData.Rows(I).Item("jprecio").ToString), decTot, 1), My_Formati(CDbl(MyData.Rows(I).Item("jsub_total").ToString), decTot, 1),
                            DevTaxNameSTR(CInt(Val(MyData.Rows(I).Item("jiva").ToString))), eMedida, MyData.Rows(I).Item("jgarantia").ToString, MyData.Rows(I).Item("jdepartamento").ToString,
                         MyData.Rows(I).Item("jextras").ToString, MyData.Rows(I).Item("jseriales").ToString, CDbl(MyData.Rows(I).Item("jcosto").ToString), CBool(MyData.Rows(I).Item("joblig").ToString),
                            MyData.Rows(I).Item("jidtipo").ToString, eTipo, Val(MyData.Rows(I).Item("jubica").ToString), CDbl(MyData.Rows(I).Item("jdesc1").ToString), CDbl(MyData.Rows(I).Item("jcomision").ToString), MyData.Rows(I).Item("jlote").ToString, MyData.Rows(I).Item("jvacio2").ToString, Val(MyData.Rows(I).Item("jtalla").ToString), Val(MyData.Rows(I).Item("jcolor").ToString), MyData.Rows(I).Item("jmedempaque").ToString, CDbl(MyData.Rows(I).Item("jempaque").ToString), MyData.Rows(I).Item("jcodeut").ToString, "", MyData.Rows(I).Item("jmsellers").ToString, Val(MyData.Rows(I).Item("jprout").ToString), Val(MyData.Rows(I).Item("jref").ToString), MyData.Rows(I).Item("jsubdepart").ToString, 0, Val(MyData.Rows(I).Item("jidthird").ToString), MyData.Rows(I).Item("jiditem").ToString, eQtyPiezas)

                Next

                checp = True
            End If

            CN_Close(CoN)
            Return checp
        Catch ex As Exception
            ' Any failure, including a bad number in one line item, returns False; rows added
            ' before the failure are removed from the grid.
            If TypeOf enquelugar Is DataGridView AndAlso DirectCast(enquelugar, DataGridView).DataSource Is Nothing Then DirectCast(enquelugar, DataGridView).Rows.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function
End Module
