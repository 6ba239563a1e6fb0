Imports System.IO
Imports UglyToad.PdfPig.Core
Imports UglyToad.PdfPig.Content
Imports UglyToad.PdfPig.Fonts.Standard14Fonts
Imports UglyToad.PdfPig.Writer

''' <summary>
''' Retail labels: the label versions, and the labels of the retail data exported to a PDF on the
''' loaded version's sheet.
''' </summary>
Public Class clsPDFRetailLabels2

    Public strError As String = ""
    Public objLabelVersions As New clsLabelVersions

    'export settings
    Public blnPrintHeader As Boolean = True
    ''' <summary>
    ''' True lays the labels out on a Letter page, False on an A4 page. The sheet margins are
    ''' measured from that page's top-left corner.
    ''' </summary>
    Public blnPDFView8511 As Boolean = True
    ''' <summary>
    ''' Picks among the columns whose names start with Retail, in column order. With only the one
    ''' Retail column, any value other than 0 makes ElementAt throw and the export fail.
    ''' </summary>
    Public intDisplayRetailIndex As Integer = 0
    ''' <summary>
    ''' Selects the column UPC1 to UPC4. Any other value names a missing column and throws while the
    ''' labels are being written.
    ''' </summary>
    Public intUPCUnitIndex As Integer = 1
    ''' <summary>
    ''' Points by which every label moves down the page.
    ''' </summary>
    Public intPrinterOffset As Integer = 0
    Public blnExcludeLogo As Boolean = False
    Public blnExcludeRetail As Boolean = False

    ''' <summary>
    ''' CreateDirectory also makes missing parent folders and does nothing when the folder already
    ''' exists.
    ''' </summary>
    Public Function InitFolderStructure() As Boolean
        Try
            Directory.CreateDirectory(objSettings.strRetailLabelsPath)
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Binds the combo to the versions, as rows with an IDName column such as "2 Large Shelf".
    ''' </summary>
    Public Function FillLabelVersionsCBO(ByVal pcbo As ComboBox) As Boolean
        Try
            ' PostgreSQL's || joins the ID and name into one text, such as "2 Large Shelf".
            Dim dt As DataTable = GetTable("SELECT versionid || ' ' || name AS ""IDName"" FROM label_versions ORDER BY versionid")
            objLabelVersions.intLabelVersionsCount = dt.Rows.Count
            pcbo.DisplayMember = "IDName"
            pcbo.DataSource = dt
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes one label per retail data row onto the loaded sheet, page after page, into a PDF in
    ''' the retail labels folder, then opens it.
    ''' </summary>
    Public Function ExportToPDF() As Boolean
        Try
            Dim objSheet As clsLabelSheet = objLabelVersions.objLabelSheet
            If objSheet Is Nothing Then Throw New Exception("No label sheet is loaded.")
            Dim dt As DataTable = objLabelVersions.dtRetailData
            If dt.Rows.Count = 0 Then Throw New Exception("There are no labels to print.")
            ' Throws when intDisplayRetailIndex exceeds the number of Retail columns.
            Dim objRetailColumn As DataColumn = dt.Columns.Cast(Of DataColumn).Where(Function(c) c.ColumnName.StartsWith("Retail")).ElementAt(intDisplayRetailIndex)
            Dim strLogoPath As String = Path.Combine(objSettings.strRetailLabelsPath, "Logo.png")
            ' A missing logo file leaves the labels without a logo, with no error.
            Dim blnLogo As Boolean = Not blnExcludeLogo AndAlso File.Exists(strLogoPath)
            Dim aryLogo() As Byte = If(blnLogo, File.ReadAllBytes(strLogoPath), Nothing)
            ' The name is stamped to the second, so two exports in the same second write to the
            ' same file.
            Dim strFile As String = Path.Combine(objSettings.strRetailLabelsPath, "RetailLabels" & Now.ToString("yyyyMMddHHmmss") & ".pdf")

            Using objBuilder As New PdfDocumentBuilder
                Dim objFont = objBuilder.AddStandard14Font(Standard14Font.Helvetica)
                Dim objBold = objBuilder.AddStandard14Font(Standard14Font.HelveticaBold)
                Dim objPage As PdfPageBuilder = Nothing
                ' Labels per page. On the 3 x 10 sheet this is 30, so the 31st row starts page
                ' two.
                Dim intPerPage As Integer = objSheet.intColumns * objSheet.intRows
                ' The text size is a fifth of the label height, capped at 10: a 72-point label
                ' gets 10, a 36-point label gets 7.2.
                Dim dblSize As Double = Math.Min(10, objSheet.dblLabelHeight / 5)

                For i As Integer = 0 To dt.Rows.Count - 1
                    If i Mod intPerPage = 0 Then
                        objPage = objBuilder.AddPage(If(blnPDFView8511, PageSize.Letter, PageSize.A4))
                        If blnPrintHeader Then
                            ' The header sits 14 points below the page's top edge, aligned with
                            ' the sheet's left margin.
                            objPage.AddText("Retail Labels: " & objLabelVersions.objLabelVersion.strName & " on " & objSheet.strDescription, 8, New PdfPoint(objSheet.dblMarginLeft, objPage.PageSize.Height - 14), objFont)
                        End If
                    End If
                    Dim objRow As DataRow = dt.Rows(i)
                    Dim intSlot As Integer = i Mod intPerPage
                    Dim dblLeft As Double = objSheet.dblMarginLeft + (intSlot Mod objSheet.intColumns) * (objSheet.dblLabelWidth + objSheet.dblColumnGap)
                    ' PDF y grows upward, so the top is the page height minus the margin, the rows
                    ' above and the offset. For the 3 x 10 sheet and row index 34 on Letter: slot
                    ' 4, column 1, row 1, so left = 13.5 + 198 = 211.5 and top = 792 − 36 − 72 =
                    ' 684.
                    Dim dblTop As Double = objPage.PageSize.Height - objSheet.dblMarginTop - (intSlot \ objSheet.intColumns) * (objSheet.dblLabelHeight + objSheet.dblRowGap) - intPrinterOffset

                    ' Baselines are measured down from the label's top: the name first, the item
                    ' number below it, the UPC 4 points above the bottom.
                    objPage.AddText(objRow("Item").ToString, dblSize, New PdfPoint(dblLeft + 4, dblTop - dblSize - 2), objBold)
                    objPage.AddText("Item# " & objRow("ItemNum").ToString, dblSize * 0.8, New PdfPoint(dblLeft + 4, dblTop - dblSize * 2.2 - 2), objFont)
                    objPage.AddText("UPC " & objRow("UPC" & intUPCUnitIndex).ToString, dblSize * 0.8, New PdfPoint(dblLeft + 4, dblTop - objSheet.dblLabelHeight + 4), objFont)
                    If Not blnExcludeRetail AndAlso Not IsDBNull(objRow(objRetailColumn)) Then
                        ' The right alignment is only an estimate of 0.9 × size per character. For
                        ' "$9.99" at size 10, the price starts 45 + 4 points left of the label's
                        ' right edge.
                        Dim strRetail As String = Format(objRow(objRetailColumn), "$0.00")
                        objPage.AddText(strRetail, dblSize * 1.6, New PdfPoint(dblLeft + objSheet.dblLabelWidth - 4 - strRetail.Length * dblSize * 0.9, dblTop - objSheet.dblLabelHeight + 4), objBold)
                    End If
                    If blnLogo Then
                        ' The logo is a square of 40% of the label height, set 2 points inside the
                        ' top-right corner: 28.8 points on a 72-point label.
                        Dim dblLogo As Double = objSheet.dblLabelHeight * 0.4
                        objPage.AddPng(aryLogo, New PdfRectangle(dblLeft + objSheet.dblLabelWidth - dblLogo - 2, dblTop - dblLogo - 2, dblLeft + objSheet.dblLabelWidth - 2, dblTop - 2))
                    End If
                Next
                ' Build produces the whole document once, after every label has been added.
                File.WriteAllBytes(strFile, objBuilder.Build())
            End Using

            ' The labels are exported even where no program opens the PDF; the reason is kept in strError.
            Try
                Process.Start(strFile)
            Catch ex As Exception
                strError = "Labels saved to " & strFile & ", but could not be opened: " & ex.Message
            End Try
            Return True
        Catch ex As Exception
            strError = ex.Message
            Return False
        End Try
    End Function

End Class
