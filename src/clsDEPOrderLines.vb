''' <summary>
''' The selected order's lines, kept in the database: one line per item number.
''' </summary>
Public Class clsDEPOrderLines

    Private mobjOrder As clsDEPOrder
    Public strError As String = ""

    Public Sub New(ByVal pobjOrder As clsDEPOrder)
        mobjOrder = pobjOrder
    End Sub

    ''' <summary>
    ''' Adds the line, or sets the quantity and unit of the item's line already on the order. Unit 0
    ''' is the item's standard selling unit.
    ''' </summary>
    Public Function AddItem(ByVal pstrItemNum As String, ByVal pstrQty As String, ByVal pstrUnit As String) As Boolean
        Return Execute("INSERT INTO order_lines (orderid, itemnum, qty, unit) VALUES (@p0, @p1, @p2, COALESCE(NULLIF(@p3, 0), (SELECT stdsell FROM items WHERE itemnum = @p1))) " &
                       "ON CONFLICT (orderid, itemnum) DO UPDATE SET qty = EXCLUDED.qty, unit = EXCLUDED.unit", pstrItemNum, pstrQty, pstrUnit)
    End Function

    Public Function UpdateQty(ByVal pstrItemNum As String, ByVal pstrQty As String, ByVal pstrUnit As String) As Boolean
        Return Execute("UPDATE order_lines SET qty = @p2 WHERE orderid = @p0 AND itemnum = @p1", pstrItemNum, pstrQty, pstrUnit)
    End Function

    Public Function UpdateUnit(ByVal pstrItemNum As String, ByVal pstrQty As String, ByVal pstrUnit As String) As Boolean
        Return Execute("UPDATE order_lines SET unit = @p3 WHERE orderid = @p0 AND itemnum = @p1", pstrItemNum, pstrQty, pstrUnit)
    End Function

    Public Function DeleteItem(ByVal pstrItemNum As String, ByVal pstrUnit As String) As Boolean
        Return Execute("DELETE FROM order_lines WHERE orderid = @p0 AND itemnum = @p1", pstrItemNum, "0", pstrUnit)
    End Function

    ''' <summary>
    ''' The order's lines with each item's description and price.
    ''' </summary>
    Public Function GetLines() As DataTable
        Return GetTable("SELECT l.itemnum AS ""ItemNum"", i.item AS ""Item"", l.qty AS ""Qty"", l.unit AS ""Unit"", i.price AS ""Price"" " &
                        "FROM order_lines l JOIN items i ON i.itemnum = l.itemnum WHERE l.orderid = @p0 ORDER BY l.itemnum", mobjOrder.intOrderID)
    End Function

    Private Function Execute(ByVal pstrSQL As String, ByVal pstrItemNum As String, ByVal pstrQty As String, ByVal pstrUnit As String) As Boolean
        Try
            If mobjOrder.intOrderID = 0 Then Throw New Exception("No order is selected.")
            ExecuteSQL(pstrSQL, mobjOrder.intOrderID, pstrItemNum, CInt(pstrQty), CInt(pstrUnit))
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

End Class
