Imports System.Drawing

''' <summary>
''' Device History on the sample order 3 (B200 x 3), whose customer's earlier orders are 1 (A100 x 6,
''' B200 x 10, 2026-10-01) and 2 (C300 x 2, A100 x 4, 2026-11-15).
''' </summary>
Public Class frmDEPDeviceHistoryTests
    Implements IDisposable

    ''' <summary>
    ''' Order screen opened on sample order 3; the history form is shown as its child, and the order
    ''' lines and total are read back from this form's grid and labels.
    ''' </summary>
    Private mfrmOrder As frmDEPOrderEdit
    ''' <summary>
    ''' Set only by OpenHistory, so it stays Nothing in any test that never opens the history.
    ''' </summary>
    Private mfrm As frmDEPDeviceHistory

    ''' <summary>
    ''' xUnit builds a fresh instance for each test, so every test reloads the sample rows and
    ''' selects order 3 before the order screen opens.
    ''' </summary>
    Public Sub New()
        SelectSampleOrder(3)
        mfrmOrder = OpenOrderScreen()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Null-conditional because the history form exists only after OpenHistory; the child is
        ' disposed before its owner.
        mfrm?.Dispose()
        mfrmOrder.Dispose()
    End Sub

    Private Function OpenHistory() As DataTable
        ' The object initializer sets frmParent before Show runs, so it is already in place when
        ' the form loads.
        mfrm = New frmDEPDeviceHistory With {.frmParent = mfrmOrder}
        mfrm.Show(mfrmOrder)
        ' The tests keep this table and call Rows.Find on it, which needs a primary key; here the
        ' key is the item number.
        Return mfrm.dg.DataSource
    End Function

    Private Sub Click(ByVal pstrItemNum As String, ByVal pstrColumn As String, Optional ByVal pblnDouble As Boolean = False)
        ' The row index is looked up by item number rather than passed in, so a click still lands
        ' on the right item after the grid has been sorted.
        Dim objArgs As New DataGridViewCellEventArgs(mfrm.dg.Columns(pstrColumn).Index, RowOf(pstrItemNum))
        CallPrivate(mfrm, "dg_CellClick", mfrm.dg, objArgs)
        ' A double click runs both handlers, CellClick first, in the order the grid raises them
        ' for a real double click.
        If pblnDouble Then CallPrivate(mfrm, "dg_CellDoubleClick", mfrm.dg, objArgs)
    End Sub

    Private Function RowOf(ByVal pstrItemNum As String) As Integer
        ' Returns the row's displayed index in the grid. First throws if the item is not listed.
        Return mfrm.dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("ItemNum").Value.ToString = pstrItemNum).Index
    End Function

    Private Function OrderLines() As String
        ' Each line is written as item, "x", quantity, "u", unit, and lines are joined by spaces.
        ' Sample order 3 gives "B200x3u1"; an order with no lines gives an empty string.
        Return String.Join(" ", CType(mfrmOrder.dg.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) r("ItemNum") & "x" & r("Qty") & "u" & r("Unit")))
    End Function

    <Fact>
    Public Sub OpensOnTheCustomersItemsWithAColumnPerEarlierOrder()
        Dim dt As DataTable = OpenHistory()
        Assert.Equal("Riverside Hardware", mfrm.lblCustomer.Text)
        Assert.Equal({"A100", "B200", "C300"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("ItemNum").ToString))
        ' Checks only the last three columns: PHNum, then one column per earlier order with the
        ' newest date first.
        Assert.Equal({"PHNum", "2026-11-15", "2026-10-01"}, dt.Columns.Cast(Of DataColumn).Skip(dt.Columns.Count - 3).Select(Function(c) c.ColumnName))
        ' Qty holds the current order's quantity, while each date column holds the quantity on
        ' that earlier order.
        Assert.Equal(3, dt.Rows.Find("B200")("Qty"))
        Assert.Equal(10, dt.Rows.Find("B200")("2026-10-01"))
        Assert.Equal(4, dt.Rows.Find("A100")("2026-11-15"))
        Assert.True(mfrm.dg.Columns("SSUQOH").Visible)
        Assert.False(mfrm.dg.Columns("StdSell").Visible)
    End Sub

    <Fact>
    Public Sub OrderScreensFilterLimitsTheItems()
        ' The order screen's filter, set here before the history opens, leaves only C300.
        mfrmOrder.cboFilterBy.SelectedIndex = 4
        mfrmOrder.txtFilterBy.Text = "Stanley"
        Assert.Equal({"C300"}, OpenHistory().Rows.Cast(Of DataRow).Select(Function(r) r("ItemNum").ToString))
    End Sub

    <Fact>
    Public Sub QtyClickAddsOrUpdatesTheLineAndColoursTheItemByStock()
        mfrmOrder.cboUnit.SelectedIndex = 2
        Dim dt As DataTable = OpenHistory()
        Click("A100", "Qty")
        Assert.NotEqual(Color.Yellow, mfrm.dg.Item("ItemNum", RowOf("A100")).Style.BackColor)
        Click("B200", "Qty")
        Assert.Equal(Color.Yellow, mfrm.dg.Item("ItemNum", RowOf("B200")).Style.BackColor)
        Click("C300", "Qty")
        Assert.Equal(Color.Red, mfrm.dg.Item("ItemNum", RowOf("C300")).Style.BackColor)
        ' Each Qty click adds one: B200 goes from 3 to 4, and the empty A100 and C300 rows become
        ' 1.
        Assert.Equal(4, dt.Rows.Find("B200")("Qty"))
        Assert.Equal("A100x1u2 B200x4u1 C300x1u2", OrderLines())
        Assert.Equal("Total: 32.50", mfrmOrder.lblTotal.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickTakesOneOffAndDeletesTheLineAtZero()
        Dim dt As DataTable = OpenHistory()
        ' One double click takes B200 from 3 to 2.
        Click("B200", "Qty", True)
        Assert.Equal(2, dt.Rows.Find("B200")("Qty"))
        Assert.Equal("B200x2u1", OrderLines())
        Click("B200", "Qty", True)
        Click("B200", "Qty", True)
        ' At zero the grid keeps 0 rather than clearing the cell, but the order line is removed.
        Assert.Equal(0, dt.Rows.Find("B200")("Qty"))
        Assert.Equal("", OrderLines())
        Assert.Equal("Total: 0.00", mfrmOrder.lblTotal.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickOnAnEmptyQtyIsRefused()
        Dim dt As DataTable = OpenHistory()
        ' Column 0 is passed directly and only the double-click handler runs, so no CellClick
        ' fills the empty A100 quantity first.
        CallPrivate(mfrm, "dg_CellDoubleClick", mfrm.dg, New DataGridViewCellEventArgs(0, RowOf("A100")))
        Assert.True(IsDBNull(dt.Rows.Find("A100")("Qty")))
        Assert.Equal("Error : Quantity can be negative", mfrm.lblMessage.Text)
        Assert.Equal("B200x3u1", OrderLines())
    End Sub

    <Fact>
    Public Sub UnitClickCyclesThroughTheAllowedUnits()
        Dim dt As DataTable = OpenHistory()
        ' Unit clicks on B200 go from 1 to 2 and then back to 1.
        Click("B200", "Unit")
        Assert.Equal(2, dt.Rows.Find("B200")("Unit"))
        Assert.Equal("B200x3u2", OrderLines())
        Click("B200", "Unit")
        Assert.Equal("B200x3u1", OrderLines())
    End Sub

    <Fact>
    Public Sub UnitClickTakesStdSellWhenUnsetAndRefusesARowWithoutQty()
        Dim dt As DataTable = OpenHistory()
        ' A100 has no quantity, so the unit click is refused and Unit stays DBNull.
        Click("A100", "Unit")
        Assert.Equal("Error : Set quantity before changing the unit", mfrm.lblMessage.Text)
        Assert.True(IsDBNull(dt.Rows.Find("A100")("Unit")))
        ' Once A100 has a quantity, a unit click gives 2; the same steps leave C300 on unit 1.
        Click("A100", "Qty")
        Click("A100", "Unit")
        Assert.Equal(2, dt.Rows.Find("A100")("Unit"))
        Click("C300", "Qty")
        Click("C300", "Unit")
        Assert.Equal("A100x1u2 B200x3u1 C300x1u1", OrderLines())
    End Sub

    <Fact>
    Public Sub ClicksInASortedGridChangeTheClickedItem()
        OpenHistory()
        ' Sorting descending moves C300 to the top; RowOf still finds each item by number.
        mfrm.dg.Sort(mfrm.dg.Columns("ItemNum"), ComponentModel.ListSortDirection.Descending)
        Click("C300", "Qty")
        Click("B200", "Unit")
        Assert.Equal("B200x3u2 C300x1u1", OrderLines())
    End Sub

    <Fact>
    Public Sub HistoryColumnFillsEmptyQtyAndKeepsExistingOnes()
        Dim dt As DataTable = OpenHistory()
        ' Copies the 2026-10-01 column into empty Qty cells only. A100 gets 6, B200 keeps 3, and
        ' C300, absent from that order, stays DBNull.
        Assert.True(CallPrivate(mfrm, "PerformUpdateGridWithColumn", "2026-10-01"))
        Assert.Equal(6, dt.Rows.Find("A100")("Qty"))
        Assert.Equal(3, dt.Rows.Find("B200")("Qty"))
        Assert.True(IsDBNull(dt.Rows.Find("C300")("Qty")))
        Assert.Equal("A100x6u1 B200x3u1", OrderLines())
    End Sub

    <Fact>
    Public Sub ScreenRotationShowsTheOrientation()
        ' The setting is shared, so Finally turns it off again for the tests that follow.
        objSettings.blnScreenRotate = True
        Try
            OpenHistory()
            CallPrivate(mfrm, "DetectScreenRotation", Nothing, EventArgs.Empty)
            ' The expected text comes from the primary screen's bounds; equal width and height
            ' counts as Landscape.
            Assert.Equal("Screen Rotation Detected: " & If(Screen.PrimaryScreen.Bounds.Width >= Screen.PrimaryScreen.Bounds.Height, "Landscape", "Portrait"), mfrm.lblMessage.Text)
        Finally
            objSettings.blnScreenRotate = False
        End Try
    End Sub

End Class
