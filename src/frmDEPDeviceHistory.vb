''' <summary>
''' Shows a customer's item history in a grid beside an order-edit form, and lets the user change
''' that order's lines by clicking grid cells. On load it copies the parent's selected unit index
''' and filter into fields, binds the grid from the history object and sets which columns are shown.
''' A click on Qty raises the quantity, a double-click lowers it, a click on Unit moves to another
''' allowed selling unit, and a click on a column header copies that column into Qty. Each change
''' goes through the selected order's line collection, then asks the parent to refresh its grid and
''' prices. When a change fails, the grid table is rolled back and the error appears in the message
''' label. frmParent must be assigned before the form loads, because Load reads the parent's unit
''' and filter from it.
''' </summary>
Public Class frmDEPDeviceHistory

    ''' <summary>
    ''' Parent order-edit form. Load reads its unit combo and filter values, and every order change
    ''' calls its RefreshGridNew and UpdatePrices.
    ''' </summary>
    Public frmParent As frmDEPOrderEdit
    Private mobjDeviceHistory As clsDEPDeviceHistory
    ''' <summary>
    ''' Holds the parent's unit combo SelectedIndex converted to text, so index 2 is stored as "2".
    ''' It is passed as the unit to every add, update and delete call.
    ''' </summary>
    Private mstrDefaultUnit As String = "0"
    ''' <summary>
    ''' Filter code and text copied from the parent on load. They are passed unchanged to the
    ''' history lookup.
    ''' </summary>
    Private mintFilterBy As Integer = 0
    Private mstrFilterBy As String = ""
    ''' <summary>
    ''' Last error text. Every catch block overwrites it.
    ''' </summary>
    Private mstrError As String = ""

    Private Sub frmDEPDeviceHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' strMessage ignores blank text, so a single dot is what replaces the previous label
            ' text.
            strMessage(".")
            InitTabletEvents()

            ' A new history object is created only when none is set yet.
            If (mobjDeviceHistory Is Nothing) Then
                mobjDeviceHistory = New clsDEPDeviceHistory
            End If

            lblCustomer.Text = objSettings.objSelOrder.objCustomer.strCustomer
            ' SelectedIndex is an Integer converted to a string here, so an empty combo (-1) gives
            ' "-1".
            mstrDefaultUnit = frmParent.cboUnit.SelectedIndex
            mintFilterBy = frmParent.mintFilterBy
            mstrFilterBy = frmParent.mstrFilterBy
            ' LoadGrid reports failure only through its return value and mstrError, and neither is
            ' read here.
            LoadGrid()
            Location = New Point(20, 20)
        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
        End Try
    End Sub

    Private Function LoadGrid() As Boolean
        Try
            ' The click handlers later cast DataSource to a DataTable, so the object returned here
            ' must be a DataTable.
            dg.DataSource = mobjDeviceHistory(mintFilterBy, mstrFilterBy, 0, "")

            dg.AutoResizeColumns()

            Dim i As Integer
            ' Columns from index 8 onward are treated as numeric: right-aligned and formatted N0,
            ' with thousands separators and no decimals. A grid with eight or fewer columns skips
            ' the loop.
            For i = 8 To (dg.ColumnCount - 1)
                ' Each column has its own Try, so one failing column does not stop the rest. Only
                ' the last error is kept.
                Try
                    dg.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    dg.Columns(i).DefaultCellStyle.Format = "N0"
                Catch ex As Exception
                    mstrError = ex.Message
                End Try
            Next

            'Adjust Columns for this screen
            With dg
                ' Columns are looked up by name. A missing name throws, the outer catch returns
                ' False, and the columns after it stay unadjusted.
                .Columns("Qty").Visible = True
                .Columns("Unit").Visible = True
                .Columns("ItemNum").Visible = True
                .Columns("Item").Visible = True

                .Columns("Whse").Visible = False
                .Columns("UM1").Visible = False
                .Columns("UM2").Visible = False
                .Columns("UM3").Visible = False
                .Columns("UM4").Visible = False
                .Columns("U1ss").Visible = False
                .Columns("U2ss").Visible = False
                .Columns("U3ss").Visible = False
                .Columns("U4ss").Visible = False
                .Columns("QM1").Visible = False
                .Columns("QM2").Visible = False
                .Columns("QM3").Visible = False
                .Columns("QM4").Visible = False
                .Columns("UPC1").Visible = True
                .Columns("UPC2").Visible = True
                .Columns("UPC3").Visible = False
                .Columns("UPC4").Visible = False
                .Columns("RtlPak").Visible = True
                .Columns("GuReturn").Visible = False
                .Columns("SubItem").Visible = False
                .Columns("Status").Visible = False
                .Columns("StdSell").Visible = False
                .Columns("SSUQOH").Visible = True

                .Columns("CatNum").Visible = False
                .Columns("SCNum").Visible = False
                .Columns("PCNum").Visible = False
                .Columns("Brand").Visible = False
                .Columns("PHNum").Visible = False

            End With
            dg.Columns("Qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            dg.Columns("SSUQOH").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' The handlers take the table row bound to the clicked grid row, so a sorted view still
            ' changes the clicked item.
            dg.Columns("Qty").SortMode = DataGridViewColumnSortMode.NotSortable

            Return True
        Catch ex As Exception
            mstrError = ex.Message
            Return False
        End Try
    End Function

    Private Sub dg_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellClick
        ' Header cells have an index of -1, so clicks on the header row or row header are ignored
        ' here.
        If e.ColumnIndex < 0 Then
            Exit Sub
        End If
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Try
            Dim strFieldName As String = dg.Columns(e.ColumnIndex).Name
            ' Names are compared upper-cased, so column-name casing does not matter.
            Select Case strFieldName.ToUpper
                Case "QTY", "UNIT"
                    If e.RowIndex >= 0 Then
                        If strFieldName.ToUpper = "QTY" Then
                            PerformUpdateGridWithAdd1(e.RowIndex, e.ColumnIndex)
                        Else
                            PerformUpdateUnit(e.RowIndex, e.ColumnIndex)
                        End If

                    End If
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            strMessage("Could not open detail.")
        End Try
    End Sub

    ''' <summary>
    ''' Only the Qty column reacts to a double-click. It lowers the quantity through
    ''' PerformUpdateGridWithSub1.
    ''' </summary>
    Private Sub dg_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellDoubleClick
        If e.ColumnIndex < 0 Then
            Exit Sub
        End If
        If e.RowIndex < 0 Then
            Exit Sub
        End If

        Try
            Dim strFieldName As String = dg.Columns(e.ColumnIndex).Name
            Select Case strFieldName.ToUpper
                Case "QTY"
                    If e.RowIndex >= 0 Then

                        PerformUpdateGridWithSub1(e.RowIndex, e.ColumnIndex)

                    End If
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            strMessage("Could not open detail.")
        End Try
    End Sub

    ''' <summary>
    ''' This handler acts only on header-row clicks (RowIndex -1). Body-cell clicks are left to
    ''' dg_CellClick.
    ''' </summary>
    Private Sub dg_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dg.CellContentClick
        If e.ColumnIndex < 0 Then
            Exit Sub
        End If

        Try
            Dim strFieldName As String = dg.Columns(e.ColumnIndex).Name

            If e.RowIndex < 0 Then
                Select Case strFieldName.ToUpper
                    Case "QTY", "ITEMNUM", "ITEM"
                        'Do nothing on this screen.
                    Case Else
                        ' The user must confirm before every row is changed from the clicked
                        ' column.
                        If MsgBox("Update Qty column with values in the '" & strFieldName & "' column?", vbYesNo) = vbYes Then
                            If PerformUpdateGridWithColumn(strFieldName) Then
                                strMessage("Items and quantities updated.")
                            Else
                                strMessageBox("Problem loading grid.")
                            End If
                        End If
                End Select
            End If
        Catch ex As Exception
            strMessage("Could not open detail.")
        End Try
    End Sub

    ''' <summary>
    ''' Raises the clicked row's quantity by one. For example, an empty cell counts as 0, becomes 1
    ''' and adds a new order line. A cell holding 3 becomes 4 and updates the existing line.
    ''' </summary>
    Private Function PerformUpdateGridWithAdd1(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean
        Try
            Dim objTable As DataTable = dg.DataSource
            ' The grid row's bound DataRowView gives the underlying DataRow, so the change lands
            ' in the table row.
            Dim myRow As DataRow = CType(dg.Rows(pintRow).DataBoundItem, DataRowView).Row
            Dim intQty As Integer = 0
            Dim intChangedQty As Integer = 0

            ' pintCol is the grid column index used directly as a table column index. This relies
            ' on grid columns keeping the table's column order.
            If myRow(pintCol) Is DBNull.Value Then
                intQty = 0
            Else
                intQty = myRow(pintCol)
            End If

            'Increment Quantity by 1
            intChangedQty = intQty + 1
            myRow(pintCol) = intChangedQty

            ' An error from the order update is shown in the message label, and the grid takes back
            ' the new quantity.
            If intQty = 0 Then
                ' A starting quantity of 0 means the order has no line for the item yet, so one is
                ' added. Otherwise the line's quantity is replaced.
                AddItemLine(myRow("ItemNum"), mstrDefaultUnit, intChangedQty)
            Else
                UpdateItemLine(myRow("ItemNum"), mstrDefaultUnit, intChangedQty)
            End If

            ' The new value is committed only after the order call succeeds. If the call throws,
            ' the catch's RejectChanges restores the old quantity.
            objTable.AcceptChanges()
            dg.DataSource = objTable

            ' Colours the item number by stock on hand. A value of -3 turns it red, 5 turns it
            ' yellow, and 10 or more leaves the existing colour.
            If Val(dg.Item("SSUQOH", pintRow).Value) < 0 Then
                dg.Item("ItemNum", pintRow).Style.BackColor = Color.Red
            ElseIf Val(dg.Item("SSUQOH", pintRow).Value) < 10 Then
                dg.Item("ItemNum", pintRow).Style.BackColor = Color.Yellow
            End If
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            CType(dg.DataSource, DataTable).RejectChanges()
            strMessage(mstrError, 1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lowers the clicked row's quantity. An empty cell or a quantity of 1 or less throws, so the
    ''' row is rolled back and the message is shown in the label.
    ''' </summary>
    Private Function PerformUpdateGridWithSub1(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean
        Try
            Dim objTable As DataTable = dg.DataSource
            Dim myRow As DataRow = CType(dg.Rows(pintRow).DataBoundItem, DataRowView).Row
            Dim intQty As Integer = 0
            Dim intChangedQty As Integer = 0

            If myRow(pintCol) Is DBNull.Value Then
                Throw New Exception("Quantity can be negative")
            Else
                intQty = myRow(pintCol)
            End If
            If intQty <= 1 Then
                Throw New Exception("Quantity can be negative")
            End If

            ' The quantity drops by two. For example, 5 becomes 3 and the line is updated, while 2
            ' becomes 0 and the line is deleted.
            intChangedQty = intQty - 2
            myRow(pintCol) = intChangedQty

            If intChangedQty = 0 Then
                DeleteItemLine(myRow("ItemNum"), mstrDefaultUnit)
            Else
                UpdateItemLine(myRow("ItemNum"), mstrDefaultUnit, intChangedQty)
            End If

            objTable.AcceptChanges()
            dg.DataSource = objTable
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            CType(dg.DataSource, DataTable).RejectChanges()
            strMessage(mstrError, 1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Moves the row to another selling unit. The row must already have a quantity, and a unit of 0
    ''' is first replaced with the item's StdSell unit. The units flagged "Y" in U1SS through U4SS
    ''' are listed in order 1 to 4, and the first one that differs from the current unit is chosen.
    ''' For example, with flags Y,N,Y,N, unit 1 moves to 3 and unit 3 moves back to 1.
    ''' </summary>
    Private Function PerformUpdateUnit(ByVal pintRow As Integer, ByVal pintCol As Integer) As Boolean
        Try
            Dim objTable As DataTable = dg.DataSource
            Dim myRow As DataRow = CType(dg.Rows(pintRow).DataBoundItem, DataRowView).Row
            Dim intQty As Integer = 0
            Dim intOldUnit As Integer = 0
            Dim intNewUnit As Integer = 0

            If myRow(pintCol) Is DBNull.Value Then
                intOldUnit = 0
            Else
                intOldUnit = myRow(pintCol)
            End If
            If myRow("Qty") Is DBNull.Value Then
                intQty = 0
            Else
                intQty = myRow("Qty")
            End If

            ' Changing the unit without a quantity throws, which rolls the row back and shows the
            ' message.
            If intQty = 0 Then
                Throw New Exception("Set quantity before changing the unit")
            End If
            If intOldUnit = 0 Then
                intOldUnit = myRow("StdSell")  'Set to Standard Selling if not set.
            End If

            '
            '  Build string of possible Selling units. 
            '
            'Selling Unit Logic. . . . 
            Dim strTemp As String = ""

            ' Table column lookup ignores case, so U1SS finds the column the grid calls U1ss.
            If myRow("U1SS") = "Y" Then
                If strTemp.Trim.Length = 0 Then
                    ' The length check only decides whether a comma goes before the unit number.
                    strTemp = strTemp + "1"
                Else
                    strTemp = strTemp + ",1"
                End If
            End If
            If myRow("U2SS") = "Y" Then
                If strTemp.Trim.Length = 0 Then
                    strTemp = strTemp + "2"
                Else
                    strTemp = strTemp + ",2"
                End If
            End If
            If myRow("U3SS") = "Y" Then
                If strTemp.Trim.Length = 0 Then
                    strTemp = strTemp + "3"
                Else
                    strTemp = strTemp + ",3"
                End If
            End If
            If myRow("U4SS") = "Y" Then
                If strTemp.Trim.Length = 0 Then
                    strTemp = strTemp + "4"
                Else
                    strTemp = strTemp + ",4"
                End If
            End If

            ' With no unit flagged, the text is empty and Split returns one empty element. Val
            ' turns that into 0, so no unit is chosen.
            Dim aryUnits() As String = strTemp.Split(",")
            Dim intAvailUnit As Integer = 0
            Dim i As Integer
            Dim intNextUnit As Integer = 0

            For i = 0 To aryUnits.Length - 1
                Try
                    ' Val returns 0 for text that is not a number, and such entries are passed
                    ' over.
                    intAvailUnit = Val(aryUnits(i).Trim)
                Catch ex As Exception

                End Try

                'Don't change the unit if they are the same.
                If intAvailUnit > 0 And intAvailUnit <> intOldUnit Then
                    ' Only the first flagged unit that differs from the current one is applied. If
                    ' the only flagged unit is the current one, nothing changes.
                    intNewUnit = Val(aryUnits(i))
                    myRow(pintCol) = intNewUnit

                    ' The order line receives the new unit number together with the row's current
                    ' Qty.
                    UpdateItemUnit(myRow("ItemNum"), intNewUnit, myRow("Qty"))

                    objTable.AcceptChanges()
                    dg.DataSource = objTable

                    Exit For
                End If
            Next
            ' The label is cleared on success, including when no unit was changed.
            lblMessage.Text = ""
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            CType(dg.DataSource, DataTable).RejectChanges()
            strMessage(mstrError, 1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For each row with a positive value in the chosen column, Qty takes that value only if Qty is
    ''' empty or 0, and then AddItemLine is called with the row's Qty. For example, a column value
    ''' of 6 with an empty Qty gives Qty 6 and adds 6. An existing Qty of 2 stays 2 and is still
    ''' passed to AddItemLine.
    ''' </summary>
    Private Function PerformUpdateGridWithColumn(ByVal pstrColName As String) As Boolean
        Try
            Dim objTable As DataTable = dg.DataSource

            Dim intQty As Integer = 0
            For Each itm As DataRow In objTable.Rows
                If itm(pstrColName) Is DBNull.Value Then
                    'Do nothing, current quantity is good.
                Else
                    ' Zero, negative and non-numeric values are skipped, so those rows keep their
                    ' quantity and make no order call.
                    If Val(itm(pstrColName)) > 0 Then
                        'Copy from the column over to the Quantity.
                        If itm("Qty") Is DBNull.Value Then
                            'Move the quantity to the ordered column
                            itm("Qty") = itm(pstrColName)
                        Else
                            If Val(itm("Qty")) = 0 Then
                                'Move the quantity to the ordered column
                                itm("Qty") = itm(pstrColName)
                            End If
                        End If
                        ' If AddItemLine throws, the loop stops at that row. Calls for earlier
                        ' rows have already been made, and this catch does not call RejectChanges.
                        intQty = itm("Qty")
                        AddItemLine(itm("ItemNum"), mstrDefaultUnit, intQty)
                    End If
                End If
            Next

            objTable.AcceptChanges()
            dg.DataSource = objTable

            Return True
        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
            Return False
        End Try
    End Function

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Each of these order-line calls is followed by a refresh of the parent grid and its prices.
    ''' On failure the refresh is skipped, and the error from objLines is shown and passed on.
    ''' </summary>
    Private Sub AddItemLine(ByVal pstrItemNo As String, ByVal pstrUnit As String, ByVal pstrQty As String)
        ' AddItem takes its arguments as item, quantity, unit, which differs from this method's
        ' parameter order.
        Try
            If Not objSettings.objSelOrder.objLines.AddItem(pstrItemNo, pstrQty, pstrUnit) Then
                Throw New Exception(objSettings.objSelOrder.objLines.strError)
            End If
            frmParent.RefreshGridNew()
            frmParent.UpdatePrices()
        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
            ' Rethrowing lets the calling Perform method run RejectChanges on the grid table.
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the quantity of the order line that matches the item and unit.
    ''' </summary>
    Private Sub UpdateItemLine(ByVal pstrItemNo As String, ByVal pstrUnit As String, ByVal pstrQty As String)
        Try
            If Not objSettings.objSelOrder.objLines.UpdateQty(pstrItemNo, pstrQty, pstrUnit) Then
                Throw New Exception(objSettings.objSelOrder.objLines.strError)
            End If
            frmParent.RefreshGridNew()
            frmParent.UpdatePrices()
        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Here pstrUnit carries the new unit number, and the line is found by item number.
    ''' </summary>
    Private Sub UpdateItemUnit(ByVal pstrItemNo As String, ByVal pstrUnit As String, ByVal pstrQty As String)
        Try
            If Not objSettings.objSelOrder.objLines.UpdateUnit(pstrItemNo, pstrQty, pstrUnit) Then
                Throw New Exception(objSettings.objSelOrder.objLines.strError)
            End If
            frmParent.RefreshGridNew()
            frmParent.UpdatePrices()
        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Removes the order line that matches the item and unit.
    ''' </summary>
    Private Sub DeleteItemLine(ByVal pstrItemNo As String, ByVal pstrUnit As String)
        Try
            If Not objSettings.objSelOrder.objLines.DeleteItem(pstrItemNo, pstrUnit) Then
                Throw New Exception(objSettings.objSelOrder.objLines.strError)
            End If
            frmParent.RefreshGridNew()
            frmParent.UpdatePrices()

        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
            Throw
        End Try
    End Sub

    Private Sub AddItemLine2(ByVal pstrItemNo As String, ByVal pstrQty As String)
        Try
            Dim dblWeight As Integer = 0
            Dim dblQty As Integer = 0
            Dim intLineNo As Integer = 0

        Catch ex As Exception
            mstrError = ex.Message
            strMessage(mstrError, 1)
        End Try
    End Sub


    ''' <summary>
    ''' A pintColor above 0 only adds an "Error : " prefix; it does not colour anything. Blank or
    ''' whitespace text leaves the label unchanged.
    ''' </summary>
    Private Sub strMessage(ByVal pstrMessage As String, Optional ByVal pintColor As Integer = 0)
        If pintColor > 0 Then
            If pstrMessage.Trim.Length > 0 Then
                Me.lblMessage.Text = "Error : " + pstrMessage
            End If
        Else
            If pstrMessage.Trim.Length > 0 Then
                Me.lblMessage.Text = pstrMessage
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the text in the label and also in a message box titled with the application name.
    ''' Blank text does nothing.
    ''' </summary>
    Private Sub strMessageBox(ByVal pstrMessage As String, Optional ByVal pintColor As Integer = 0)
        If pstrMessage.Trim.Length = 0 Then Exit Sub

        If pintColor > 0 Then
            Me.lblMessage.Text = "Error : " + pstrMessage
            MsgBox(pstrMessage, vbInformation, "" & gstrAppName & " - Error")
        Else
            Me.lblMessage.Text = pstrMessage
            MsgBox(pstrMessage, vbInformation, "" & gstrAppName & " - Message")
        End If
    End Sub

#Region " TABLET FUNCTIONS MANAGEMENT "

    ''' <summary>
    ''' The display-change handler is attached only when the screen-rotate setting is on. The
    ''' initializing message is shown either way.
    ''' </summary>
    Private Sub InitTabletEvents()
        Try
            strMessage("Initializing Tablet Functions...")
            If Not objSettings.blnScreenRotate Then Exit Sub
            AddHandler Microsoft.Win32.SystemEvents.DisplaySettingsChanged, AddressOf DetectScreenRotation
        Catch ex As Exception
            mstrError = ex.Message
            strMessageBox(mstrError, 1)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to a display-settings change only by showing the current orientation in the label.
    ''' </summary>
    Private Sub DetectScreenRotation(ByVal sender As Object, ByVal e As EventArgs)
        Try
            strMessage("Screen Rotation Detected: " & objSettings.Orientation, 0)
        Catch ex As Exception
            mstrError = ex.Message
            strMessageBox(mstrError, 1)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Tries the web help first, whose path comes from replacing the file name in the support path.
    ''' If Process.Start throws, it falls back to the installed PDF, and if that file is missing the
    ''' error is shown in the label.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        Try
            Dim strFilePath As String = objSettings.strInstallPath & "DEPHelp\DEPDeviceHistory.pdf"
            Dim strWebVersion As String
            strWebVersion = gstrSupportPath.Replace("Start.pdf", "DEW-DeviceHistory.pdf")

            Try
                System.Diagnostics.Process.Start(strWebVersion)
            Catch ex As Exception
                mstrError = ex.Message
                If System.IO.File.Exists(strFilePath) Then
                    System.Diagnostics.Process.Start(strFilePath)
                Else
                    Throw New Exception("Help file has not been installed.")
                End If
            End Try
        Catch ex As Exception
            ' The cursor is reset to an arrow before the error is shown.
            Cursor = Cursors.Arrow
            mstrError = ex.Message
            strMessage(mstrError, 1)
        End Try
    End Sub

End Class
