''' <summary>
''' The selected order's customer's item history: one row per item on any of the customer's
''' orders, with the current order's quantity and unit, and a quantity column per earlier order.
''' </summary>
Public Class clsDEPDeviceHistory

    ''' <summary>
    ''' Holds the message of the most recent failure in Item. A later success does not clear it.
    ''' </summary>
    Public strError As String = ""

    ' The fields that a filter number selects: 0 none, 1 CatNum, 2 SCNum, 3 PCNum, 4 Brand, 5 PHNum.
    Private ReadOnly maryFilterFields() As String = {"", "catnum", "scnum", "pcnum", "brand", "phnum"}

    ''' <summary>
    ''' Each filter number indexes maryFilterFields, and 0 adds no condition. A number above 5
    ''' throws, which the Catch turns into a Nothing result. Only column names come from the fixed
    ''' array; both filter values bind as parameters.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal pintFilterBy As Integer, ByVal pstrFilterBy As String, ByVal pintFilterBy2 As Integer, ByVal pstrFilterBy2 As String) As DataTable
        Get
            Try
                Dim objOrder As clsDEPOrder = objSettings.objSelOrder
                ' The LEFT JOIN on the current order keeps items that are not on it, with Qty and
                ' Unit left as DBNull. The subquery limits the rows to items on any of the
                ' customer's orders.
                Dim strSQL As String = "SELECT l.qty AS ""Qty"", l.unit AS ""Unit"", i.itemnum AS ""ItemNum"", i.item AS ""Item"", i.whse AS ""Whse"", " &
                    "i.um1 AS ""UM1"", i.um2 AS ""UM2"", i.um3 AS ""UM3"", i.um4 AS ""UM4"", i.u1ss AS ""U1ss"", i.u2ss AS ""U2ss"", i.u3ss AS ""U3ss"", i.u4ss AS ""U4ss"", " &
                    "i.qm1 AS ""QM1"", i.qm2 AS ""QM2"", i.qm3 AS ""QM3"", i.qm4 AS ""QM4"", i.upc1 AS ""UPC1"", i.upc2 AS ""UPC2"", i.upc3 AS ""UPC3"", i.upc4 AS ""UPC4"", " &
                    "i.rtlpak AS ""RtlPak"", i.gureturn AS ""GuReturn"", i.subitem AS ""SubItem"", i.status AS ""Status"", i.stdsell AS ""StdSell"", i.ssuqoh AS ""SSUQOH"", " &
                    "i.catnum AS ""CatNum"", i.scnum AS ""SCNum"", i.pcnum AS ""PCNum"", i.brand AS ""Brand"", i.phnum AS ""PHNum"" " &
                    "FROM items i LEFT JOIN order_lines l ON l.itemnum = i.itemnum AND l.orderid = @p0 " &
                    "WHERE i.itemnum IN (SELECT h.itemnum FROM order_lines h JOIN orders o ON o.orderid = h.orderid WHERE o.custnum = @p1)"
                If pintFilterBy > 0 Then strSQL &= " AND i." & maryFilterFields(pintFilterBy) & " = @p2"
                If pintFilterBy2 > 0 Then strSQL &= " AND i." & maryFilterFields(pintFilterBy2) & " = @p3"
                ' The parameters are bound as p0 order ID, p1 customer, p2 and p3 filter values.
                ' The filter values are passed even when no condition names them.
                Dim dt As DataTable = GetTable(strSQL & " ORDER BY i.itemnum", objOrder.intOrderID, objOrder.strCustNum, pstrFilterBy, pstrFilterBy2)
                ' AddItem's conflict target means order_lines holds one row per order and item, so
                ' each item appears once and can be the key for Rows.Find below.
                dt.PrimaryKey = {dt.Columns("ItemNum")}

                ' One column per earlier order, newest first, named by its date.
                Dim objColumns As New Dictionary(Of Integer, String)
                ' Adding the columns in this query's order puts the newest order first. The ID
                ' tiebreak fixes the order among orders of the same date.
                For Each objOrderRow As DataRow In GetTable("SELECT orderid, orderdate FROM orders WHERE custnum = @p0 AND orderid <> @p1 ORDER BY orderdate DESC, orderid DESC", objOrder.strCustNum, objOrder.intOrderID).Rows
                    Dim strName As String = CDate(objOrderRow("orderdate")).ToString("yyyy-MM-dd")
                    ' A second order on the same date gets its ID appended: for order 812, the
                    ' name becomes the date followed by " #812".
                    If dt.Columns.Contains(strName) Then strName &= " #" & objOrderRow("orderid")
                    dt.Columns.Add(strName, GetType(Integer))
                    objColumns(objOrderRow("orderid")) = strName
                Next
                ' Lines for items that the filters removed have no row in dt, so Find returns
                ' Nothing and those lines are skipped.
                For Each objLine As DataRow In GetTable("SELECT h.orderid, h.itemnum, h.qty FROM order_lines h JOIN orders o ON o.orderid = h.orderid WHERE o.custnum = @p0 AND o.orderid <> @p1", objOrder.strCustNum, objOrder.intOrderID).Rows
                    Dim objRow As DataRow = dt.Rows.Find(objLine("itemnum"))
                    If objRow IsNot Nothing Then objRow(objColumns(objLine("orderid"))) = objLine("qty")
                Next
                ' Marks the filled quantities as original values, so the rows report no pending
                ' changes.
                dt.AcceptChanges()
                Return dt
            Catch ex As Exception
                strError = ex.Message
                Return Nothing
            End Try
        End Get
    End Property

End Class
