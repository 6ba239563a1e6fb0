''' <summary>
''' The selected order: its customer and its lines.
''' </summary>
Public Class clsDEPOrder

    Public intOrderID As Integer = 0
    Public strCustNum As String = ""
    Public objCustomer As New clsDEPCustomer
    Public objLines As New clsDEPOrderLines(Me)
    Public strError As String = ""

    ''' <summary>
    ''' Loads the order and its customer; an ID of 0 selects no order.
    ''' </summary>
    Public Function LoadFromDB(ByVal pintOrderID As Integer) As Boolean
        Try
            intOrderID = 0 : strCustNum = "" : objCustomer.strCustomer = ""
            If pintOrderID = 0 Then Return True
            Dim dt As DataTable = GetTable("SELECT o.custnum, c.customer FROM orders o JOIN customers c ON c.custnum = o.custnum WHERE o.orderid = @p0", pintOrderID)
            If dt.Rows.Count = 0 Then Throw New Exception("Order " & pintOrderID & " was not found.")
            intOrderID = pintOrderID
            strCustNum = dt.Rows(0)("custnum")
            objCustomer.strCustomer = dt.Rows(0)("customer")
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

End Class

Public Class clsDEPCustomer
    Public strCustomer As String = ""
End Class
