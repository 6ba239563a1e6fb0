''' <summary>
''' The order screen: the selected order's customer, lines and total, and the screens opened from it.
''' </summary>
Public Class frmDEPOrderEdit

    Private mstrError As String = ""
    Private mstrZebraPrinter As String = ""

    ''' <summary>
    ''' The filter that Device History applies: 0 none, 1 CatNum, 2 SCNum, 3 PCNum, 4 Brand, 5 PHNum.
    ''' </summary>
    Public ReadOnly Property mintFilterBy As Integer
        Get
            Return cboFilterBy.SelectedIndex
        End Get
    End Property

    Public ReadOnly Property mstrFilterBy As String
        Get
            Return txtFilterBy.Text
        End Get
    End Property

    Private Sub frmDEPOrderEdit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Text = gstrAppName & " - Order " & objSettings.objSelOrder.intOrderID
        lblCustomer.Text = objSettings.objSelOrder.objCustomer.strCustomer
        cboUnit.SelectedIndex = 0
        cboFilterBy.SelectedIndex = 0
        RefreshGridNew()
        UpdatePrices()
    End Sub

    ''' <summary>
    ''' Reloads the order's lines from the database into the grid.
    ''' </summary>
    Public Function RefreshGridNew() As Boolean
        Try
            dg.DataSource = objSettings.objSelOrder.objLines.GetLines()
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            lblTotal.Text = "Error : " & mstrError
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows the order's total from the lines' quantities and the items' prices.
    ''' </summary>
    Public Sub UpdatePrices()
        Dim decTotal As Decimal = 0
        Dim objTable As DataTable = TryCast(dg.DataSource, DataTable)
        If objTable Is Nothing Then Exit Sub
        For Each objRow As DataRow In objTable.Rows
            decTotal += objRow("Qty") * objRow("Price")
        Next
        lblTotal.Text = "Total: " & decTotal.ToString("N2")
    End Sub

    Private Sub btnDeviceHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeviceHistory.Click
        Dim frm As New frmDEPDeviceHistory
        frm.frmParent = Me
        frm.Show(Me)
    End Sub

    Private Sub btnPrintLabels_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintLabels.Click
        Using frm As New frmDEPPrintLabels
            frm.Dialog_Load()
        End Using
    End Sub

    Private Sub btnZebra_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnZebra.Click
        Dim blnCancelled As Boolean = False
        Using dia As New diaDEWZebra
            Dim strPrinter As String = dia.GetPrinter(mstrZebraPrinter, blnCancelled)
            If Not blnCancelled Then mstrZebraPrinter = strPrinter
        End Using
    End Sub

End Class
