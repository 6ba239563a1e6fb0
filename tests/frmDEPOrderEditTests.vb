''' <summary>
''' Opens the order screen on sample order 1 and checks its customer, its A100 and B200 lines and
''' the total label.
''' </summary>
Public Class frmDEPOrderEditTests

    <Fact>
    Public Sub StartsOnTheOrderWithItsLinesAndTotal()
        SelectSampleOrder(1)
        Using frm As frmDEPOrderEdit = OpenOrderScreen()
            Assert.Equal("Riverside Hardware", frm.lblCustomer.Text)
            Dim dt As DataTable = frm.dg.DataSource
            Assert.Equal({"A100", "B200"}, dt.Rows.Cast(Of DataRow).Select(Function(r) r("ItemNum").ToString))
            Assert.Equal("Total: 83.50", frm.lblTotal.Text)
        End Using
    End Sub

End Class
