''' <summary>
''' The label sheets and versions kept in the database, the loaded version and its sheet, and the
''' retail data that the labels print.
''' </summary>
Public Class clsLabelVersions

    ''' <summary>
    ''' FillLabelVersionsCBO in clsPDFRetailLabels2 sets this count; nothing in this class updates
    ''' it.
    ''' </summary>
    Public intLabelVersionsCount As Integer = 0
    Public strError As String = ""
    Public objLabelVersion As New clsLabelVersion
    ''' <summary>
    ''' Nothing until LoadVersionDataFromDB succeeds. ExportToPDF refuses to run without it.
    ''' </summary>
    Public objLabelSheet As clsLabelSheet
    ''' <summary>
    ''' One row per label. The export reads Item, ItemNum, UPC1 to UPC4 and the columns whose names
    ''' start with Retail; it does not read Qty.
    ''' </summary>
    Public dtRetailData As DataTable

    ' The default letter-size sheets (sizes in points) and the version written on each.
    Private ReadOnly maryDefaults(,) As Object = {
        {"Letter 3 x 10, 2 5/8 x 1 in", 3, 10, 189, 72, 13.5, 36, 9, 0, "Small Shelf"},
        {"Letter 2 x 5, 4 x 2 in", 2, 5, 288, 144, 11, 36, 14, 0, "Large Shelf"},
        {"Letter 4 x 20, 1 3/4 x 1/2 in", 4, 20, 126, 36, 22, 36, 22, 0, "Peg Hook"}}

    ''' <summary>
    ''' Starts the retail data with one sample row, so an export works before any order is imported.
    ''' </summary>
    Public Sub New()
        dtRetailData = New DataTable
        For Each strColumn As String In {"ItemNum", "Item", "UPC1", "UPC2", "UPC3", "UPC4"}
            dtRetailData.Columns.Add(strColumn, GetType(String))
        Next
        dtRetailData.Columns.Add("Retail", GetType(Decimal))
        dtRetailData.Columns.Add("Qty", GetType(Integer))
        ' The values are positional in column order: six strings, then Retail 9.99, then Qty 1.
        dtRetailData.Rows.Add("SAMPLE", "Sample Item", "012345678905", "012345678912", "", "", 9.99D, 1)
    End Sub

    ''' <summary>
    ''' Each default row gives the sheet's description, columns, rows, width, height, left margin,
    ''' top margin, column gap, row gap and the version name. For the 3 x 10 sheet: 13.5 + 3 × 189 +
    ''' 2 × 9 = 598.5 of the 612-point letter width, and 36 + 10 × 72 = 756 of 792.
    ''' </summary>
    Public Function InitLabelSheetsAndVersions() As Boolean
        Try
            For i As Integer = 0 To maryDefaults.GetUpperBound(0)
                ' RETURNING makes ExecuteScalar yield the new sheet's ID, which links the version
                ' inserted next to it.
                Dim intSheetID As Integer = ExecuteSQL("INSERT INTO label_sheets (description, columns, rows, labelwidth, labelheight, marginleft, margintop, columngap, rowgap) " &
                                                       "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8) RETURNING sheetid", maryDefaults(i, 0), maryDefaults(i, 1), maryDefaults(i, 2),
                                                       maryDefaults(i, 3), maryDefaults(i, 4), maryDefaults(i, 5), maryDefaults(i, 6), maryDefaults(i, 7), maryDefaults(i, 8))
                ExecuteSQL("INSERT INTO label_versions (name, sheetid) VALUES (@p0, @p1)", maryDefaults(i, 9), intSheetID)
            Next
            ' Each insert runs on its own connection, so a failure part way keeps the rows already
            ' inserted. Nothing checks for existing rows, so a second call adds another set.
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

    Public Function DropLabelSheetsAndVersions() As Boolean
        Try
            ' RESTART IDENTITY resets the ID sequences. A following InitLabelSheetsAndVersions
            ' therefore numbers the versions 1 to 3, for example "2 Large Shelf".
            ExecuteSQL("TRUNCATE label_versions, label_sheets RESTART IDENTITY")
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads only the ID and name, which the export header uses. The sheet layout comes from
    ''' LoadVersionDataFromDB. A failed lookup leaves the previous values in place.
    ''' </summary>
    Public Function LoadVersionFromDB(ByVal pintVersionID As Integer) As Boolean
        Try
            Dim dt As DataTable = GetTable("SELECT versionid, name FROM label_versions WHERE versionid = @p0", pintVersionID)
            If dt.Rows.Count = 0 Then Throw New Exception("Version " & pintVersionID & " was not found.")
            objLabelVersion.intVersionID = dt.Rows(0)("versionid")
            objLabelVersion.strName = dt.Rows(0)("name")
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads the version's sheet; False when the version has none.
    ''' </summary>
    Public Function LoadVersionDataFromDB(ByVal pintVersionID As Integer) As Boolean
        Try
            Dim dt As DataTable = GetTable("SELECT s.* FROM label_versions v JOIN label_sheets s ON s.sheetid = v.sheetid WHERE v.versionid = @p0", pintVersionID)
            ' Cleared only after the query succeeds. A version without a sheet leaves it Nothing,
            ' but a failing query keeps the earlier sheet.
            objLabelSheet = Nothing
            If dt.Rows.Count = 0 Then Throw New Exception("Version " & pintVersionID & " has no label sheet.")
            Dim objRow As DataRow = dt.Rows(0)
            ' A NULL in any of these columns fails the conversion, so the load returns False with
            ' objLabelSheet still Nothing.
            objLabelSheet = New clsLabelSheet With {.strDescription = objRow("description"), .intColumns = objRow("columns"), .intRows = objRow("rows"),
                .dblLabelWidth = objRow("labelwidth"), .dblLabelHeight = objRow("labelheight"), .dblMarginLeft = objRow("marginleft"),
                .dblMarginTop = objRow("margintop"), .dblColumnGap = objRow("columngap"), .dblRowGap = objRow("rowgap")}
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the retail data, sample row included. An order ID that is not numeric throws before
    ''' the query and leaves the table unchanged. An order of another customer yields an empty
    ''' table, which ExportToPDF then rejects.
    ''' </summary>
    Public Function ImportSOLinesFromDB(ByVal pstrCustNum As String, ByVal pstrOrderID As String) As Boolean
        Try
            dtRetailData = GetTable("SELECT i.itemnum AS ""ItemNum"", i.item AS ""Item"", i.upc1 AS ""UPC1"", i.upc2 AS ""UPC2"", i.upc3 AS ""UPC3"", i.upc4 AS ""UPC4"", " &
                                    "i.retail AS ""Retail"", l.qty AS ""Qty"" FROM order_lines l JOIN orders o ON o.orderid = l.orderid JOIN items i ON i.itemnum = l.itemnum " &
                                    "WHERE o.custnum = @p0 AND o.orderid = @p1 ORDER BY l.itemnum", pstrCustNum, CInt(pstrOrderID))
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

End Class

Public Class clsLabelVersion
    Public intVersionID As Integer = 0
    Public strName As String = ""
End Class

''' <summary>
''' A label sheet's layout, in points.
''' </summary>
Public Class clsLabelSheet
    Public strDescription As String = ""
    Public intColumns As Integer = 0
    Public intRows As Integer = 0
    Public dblLabelWidth As Double = 0
    Public dblLabelHeight As Double = 0
    Public dblMarginLeft As Double = 0
    Public dblMarginTop As Double = 0
    Public dblColumnGap As Double = 0
    Public dblRowGap As Double = 0
End Class
