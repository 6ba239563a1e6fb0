Imports System.Drawing
Imports System.Reflection
Imports UglyToad.PdfPig

''' <summary>
''' Print Labels on the sample order 1 (A100 x 6, B200 x 10).
''' </summary>
Public Class frmDEPPrintLabelsTests
    Implements IDisposable

    ''' <summary>
    ''' Created with each test-class instance, so every test gets a new dialog, disposed in Dispose.
    ''' </summary>
    Private mfrm As New frmDEPPrintLabels

    Public Sub New()
        ' Loads the sample rows and selects order 1 before any test opens the dialog.
        SelectSampleOrder(1)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mfrm.Dispose()
    End Sub

    ''' <summary>
    ''' Opens the dialog as the order screen does; it is closed once shown.
    ''' </summary>
    Private Sub OpenDialog()
        ' The handler is attached before Dialog_Load, so it is already in place when the form is
        ' first shown.
        AddHandler mfrm.Shown, Sub() mfrm.Close()
        mfrm.Dialog_Load()
    End Sub

    Private Function ItemsOf(ByVal pobjList As IEnumerable, ByVal pstrColumn As String) As String()
        ' Combo items are DataRowView objects, while grid rows are DataGridViewRow objects whose
        ' DataBoundItem is the DataRowView; either way the named column is read as text.
        Return pobjList.Cast(Of Object).Select(Function(r) CType(If(TypeOf r Is DataRowView, r, CType(r, DataGridViewRow).DataBoundItem), DataRowView)(pstrColumn).ToString).ToArray
    End Function

    Private Function PrintAndReadPDF() As String
        Return ExportAndReadPDF(Sub() CallPrivate(mfrm, "btnPrint_Click", Nothing, EventArgs.Empty))
    End Function

    Private Function ExportAndReadPDF(ByVal pobjExport As Action) As String
        Dim strFolder As String = objSettings.strRetailLabelsPath
        ' Deletes every PDF in the labels folder first, so the export should leave exactly one;
        ' Single throws on none or more than one.
        Array.ForEach(Directory.GetFiles(strFolder, "*.pdf"), AddressOf File.Delete)
        pobjExport()
        Using objPDF As PdfDocument = PdfDocument.Open(Directory.GetFiles(strFolder, "*.pdf").Single)
            ' Each page's text is followed by its image count, and pages are joined by "|"; one
            ' page with two images ends in " images:2".
            Return String.Join("|", objPDF.GetPages.Select(Function(p) p.Text & " images:" & p.GetImages.Count))
        End Using
    End Function

    <Fact>
    Public Sub OpenRemovesOldImagesWritesDefaultVersionsAndListsTheOrder()
        Dim strFolder As String = objSettings.strRetailLabelsPath
        ' Seeds a gif inside a subfolder Old, plus RSL2.gif and Keep.gif at the top. After
        ' opening, only Keep.gif is left anywhere under the folder.
        Directory.CreateDirectory(Path.Combine(strFolder, "Old"))
        File.WriteAllText(Path.Combine(strFolder, "Old", "Pag1.gif"), "")
        File.WriteAllText(Path.Combine(strFolder, "RSL2.gif"), "")
        File.WriteAllText(Path.Combine(strFolder, "Keep.gif"), "")
        OpenDialog()
        Assert.Equal({"Keep.gif"}, Directory.GetFiles(strFolder, "*.gif", SearchOption.AllDirectories).Select(AddressOf Path.GetFileName))
        ' The log shows 0 versions and then 3 on consecutive lines as the defaults are written.
        Assert.Contains("Versions: 0" & vbNewLine & "Versions: 3", mfrm.rtbLog.Text)
        Assert.Equal({"1 Small Shelf", "2 Large Shelf", "3 Peg Hook"}, ItemsOf(mfrm.cboVersions.Items, "IDName"))
        Assert.Equal("Sheet: Letter 3 x 10, 2 5/8 x 1 in", mfrm.lblSheet.Text)
        Assert.Equal({"A100", "B200"}, ItemsOf(mfrm.dg.Rows, "ItemNum"))
    End Sub

    <Fact>
    Public Sub ChoosingAVersionShowsItsSheetOrNoneWhenItHasNone()
        OpenDialog()
        ' Selecting the second version updates both the sheet and the version labels.
        mfrm.cboVersions.SelectedIndex = 1
        Assert.Equal("Sheet: Letter 2 x 5, 4 x 2 in", mfrm.lblSheet.Text)
        Assert.Equal("Version: Large Shelf", mfrm.lblVersion.Text)

        ' A version inserted with no sheet. The private mcls property is read through reflection
        ' so the combo can be refilled with it; it lands at index 3.
        ExecuteSQL("INSERT INTO label_versions (name) VALUES (@p0)", "No Sheet")
        Dim objLabels As clsPDFRetailLabels2 = mfrm.GetType.GetProperty("mcls", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(mfrm)
        objLabels.FillLabelVersionsCBO(mfrm.cboVersions)
        mfrm.cboVersions.SelectedIndex = 3
        Assert.Equal("Sheet: ", mfrm.lblSheet.Text)
        ' With no sheet, the sheet label has nothing after "Sheet: " and ExportToPDF returns
        ' False.
        Assert.False(objLabels.ExportToPDF())
    End Sub

    <Fact>
    Public Sub ResetWritesTheVersionsAnew()
        OpenDialog()
        ' The extra version is gone after Reset, and the log ends with the three defaults.
        ExecuteSQL("INSERT INTO label_versions (name) VALUES (@p0)", "Extra")
        CallPrivate(mfrm, "btnReset_Click", Nothing, EventArgs.Empty)
        Assert.Equal({"1 Small Shelf", "2 Large Shelf", "3 Peg Hook"}, ItemsOf(mfrm.cboVersions.Items, "IDName"))
        Assert.EndsWith("Versions: 3" & vbNewLine, mfrm.rtbLog.Text)
    End Sub

    <Fact>
    Public Sub PrintWritesTheOrdersLabelsWithTheChosenOptions()
        OpenDialog()
        Dim strLogo As String = Path.Combine(objSettings.strRetailLabelsPath, "Logo.png")
        ' Copies the stub image in as Logo.png; Finally deletes it so later tests run without a
        ' logo.
        File.Copy(Path.Combine(ImageFolder, "NoImage.png"), strLogo, True)
        Try
            ' One page with both items and their prices and two images. With the retail and logo
            ' options excluded, the prices are gone and the page has no images.
            Assert.Equal("Hammer 16 ozItem# A100UPC 012345678905$12.99Wood Screws #8 x 1inItem# B200UPC 023456789011$5.49 images:2", PrintAndReadPDF())
            mfrm.chkExcRetail.Checked = True
            mfrm.chkExcLogo.Checked = True
            Assert.Equal("Hammer 16 ozItem# A100UPC 012345678905Wood Screws #8 x 1inItem# B200UPC 023456789011 images:0", PrintAndReadPDF())
        Finally
            File.Delete(strLogo)
        End Try
    End Sub

    <Fact>
    Public Sub SampleRowIsPrintedUntilAnOrderIsImported()
        ' A labels object built without the dialog; after the versions are set up and version 2 is
        ' loaded, the export ends with the sample item.
        Dim objLabels As New clsPDFRetailLabels2
        Assert.True(objLabels.objLabelVersions.InitLabelSheetsAndVersions())
        Assert.True(objLabels.objLabelVersions.LoadVersionDataFromDB(2))
        Assert.EndsWith("Sample ItemItem# SAMPLEUPC 012345678905$9.99 images:0", ExportAndReadPDF(Sub() Assert.True(objLabels.ExportToPDF())))
    End Sub

    Private ReadOnly Property ImageFolder As String
        Get
            ' Four levels up from the test output folder, then stubs/images.
            Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "stubs", "images"))
        End Get
    End Property

    <Fact>
    Public Sub UPCClickShowsTheItemsImageElseNoImage()
        OpenDialog()
        ' A 20 by 10 JPEG named after A100's first UPC, deleted in Finally.
        Dim strImage As String = Path.Combine(ImageFolder, "012345678905.jpg")
        Using objImage As New Bitmap(20, 10)
            objImage.Save(strImage, Imaging.ImageFormat.Jpeg)
        End Using
        Try
            ' Row 0 is A100. Its UPC1 image is the 20-pixel file written above; its UPC2 has no
            ' file, so an image 64 pixels wide is shown instead.
            CallPrivate(mfrm, "dg_CellContentClick", mfrm.dg, New DataGridViewCellEventArgs(mfrm.dg.Columns("UPC1").Index, 0))
            Assert.Equal("Item Details: 012345678905", mfrm.grpItemDetails.Text)
            Assert.Equal(20, mfrm.picItemImage.Image.Width)
            CallPrivate(mfrm, "dg_CellContentClick", mfrm.dg, New DataGridViewCellEventArgs(mfrm.dg.Columns("UPC2").Index, 0))
            Assert.Equal("Item Details: 112345678902", mfrm.grpItemDetails.Text)
            Assert.Equal(64, mfrm.picItemImage.Image.Width)
        Finally
            File.Delete(strImage)
        End Try
    End Sub

End Class
