' Shows the selected sales order's lines in a grid, lets the user pick a label version, and
' exports retail labels to PDF through a clsPDFRetailLabels2 instance. Dialog_Load runs the setup
' steps in a fixed order, then shows the form modally. Steps after InitClass depend on the
' instance it creates, and selecting a version in the combo loads that version and its sheet from
' the database. Errors are kept in mstrError and shown in lblMessage and the rtbLog log. Most
' methods catch their own exceptions and return False, so one failed step does not stop the next.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net
Imports System.IO.Directory
Imports System.Drawing

Public Class frmDEPPrintLabels

    ''' <summary>
    ''' Set by btnPrint_Click to the export failure text before it is thrown.
    ''' </summary>
    Private mstrMessage As String = ""
    ''' <summary>
    ''' Created in InitClass and used by every handler below, so any handler that fires before
    ''' InitClass succeeds throws and lands in its own catch.
    ''' </summary>
    Dim WithEvents mcls As clsPDFRetailLabels2
    ''' <summary>
    ''' Most handlers overwrite this with the latest error, but CleanUpFiles appends to it.
    ''' </summary>
    Private mstrError As String = ""
    ''' <summary>
    ''' Written only in CleanUpFiles' catch and not copied to rtbLog.
    ''' </summary>
    Private mstrLog As String = ""

    Private mintDisplayRetailIndex As Integer = -1
    ''' <summary>
    ''' Stays -1 until LoadSettings sets it, and RefreshUI copies it into the combo.
    ''' </summary>
    Private mintVersionIndex As Integer = -1
    ''' <summary>
    ''' IDName of the selected combo row, which Val turns into the version ID passed to
    ''' LoadVersionFromDB.
    ''' </summary>
    Private mstrVersionIDName As String = ""

    ''' <summary>
    ''' Callers use this public method in place of ShowDialog. The return values of the steps are
    ''' ignored, so a False from one step does not stop the steps after it.
    ''' </summary>
    Public Sub Dialog_Load()
        Try
            'default behaviour
            InitLogging()
            ' Errors from this step go only to mstrError, which InitLogging has just cleared.
            CleanUpFiles()
            LoadSecurity()
            InitClass()
            LoadSettings()
            RefreshUI()
            LoadSalesOrder()
            ' Blocks until the form closes, for example when Cancel sets DialogResult.
            Me.ShowDialog()

        Catch ex As Exception
            mstrError = ex.Message
            lblMessage.Text = mstrError
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Function InitLogging() As Boolean
        Dim blnReturn As Boolean = False
        Try
            ' Cleared first so that text from an earlier session does not stay visible.
            mstrError = "" : lblMessage.Text = "" 'reset errors
            rtbLog.Text = "" ' reset log

            'start
            AddToLog("Initialize Logging")

            blnReturn = True
        Catch ex As Exception
            mstrError = ex.Message
            lblMessage.Text = mstrError
            AddToLog("*** Error: " & mstrError)
            Return False
        End Try

        Return blnReturn
    End Function

    Private Function LoadSecurity() As Boolean
        Dim blnSecStatus As Boolean = False
        Try
            AddToLog("Security Check")
            ' Print is enabled with no condition and is disabled only if this assignment throws.
            btnPrint.Enabled = True

            blnSecStatus = True
        Catch ex As Exception
            mstrError = ex.Message
            lblMessage.Text = mstrError
            AddToLog("*** Error: " & mstrError)
            btnPrint.Enabled = False
            Return False
        End Try
        Return blnSecStatus
    End Function

    Private Function ClearLog() As Boolean
        Try
            rtbLog.Text = ""
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            lblMessage.Text = mstrError
            Return False
        End Try
    End Function

    Private Function AddToLog(ByVal pstrMessage As String) As Boolean
        Try
            ' Each call rebuilds the whole Text, so the cost grows with the length of the log.
            rtbLog.Text = Me.rtbLog.Text + pstrMessage + vbNewLine
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            lblMessage.Text = mstrError
            Return False
        End Try
    End Function

    Private Function CleanUpFiles() As Boolean
        Try
            'GIF FILES
            Dim strGIFSearchPattern As String = "Pag*.gif"
            ' Both patterns are deleted under the retail labels path. A False from either only
            ' appends a message to mstrError, and the method still returns True. Only an exception
            ' returns False.
            If Not modDEPGlobals.RecursiveDelete(modDEPGlobals.objSettings.strRetailLabelsPath, strGIFSearchPattern) Then
                mstrError = mstrError + "Could not delete existing files." + vbNewLine
            End If
            strGIFSearchPattern = "RSL*.gif"
            If Not modDEPGlobals.RecursiveDelete(modDEPGlobals.objSettings.strRetailLabelsPath, strGIFSearchPattern) Then
                mstrError = mstrError + "Could not delete existing files." + vbNewLine
            End If
            Return True

        Catch ex As Exception
            mstrError = ex.Message
            mstrLog += mstrError + vbNewLine
            Return False
        End Try
    End Function

    Private Function InitClass() As Boolean
        Try
            ' Any existing instance is dropped, so each call starts from a new object.
            If mcls Is Nothing Then
                'load main class
            Else
                mcls = Nothing
            End If
            mcls = New clsPDFRetailLabels2

            'init subclasses
            If Not mcls.InitFolderStructure Then Throw New Exception(mcls.strError)

            'load versions
            If Not mcls.FillLabelVersionsCBO(Me.cboVersions) Then Throw New Exception(mcls.strError)
            AddToLog("Versions: " & mcls.objLabelVersions.intLabelVersionsCount)

            'initialization?
            If mcls.objLabelVersions.intLabelVersionsCount = 0 Then
                'try loading...
                If Not mcls.objLabelVersions.InitLabelSheetsAndVersions Then
                    AddToLog("Couldn't load sheets and versions: " & mcls.objLabelVersions.strError)
                Else
                    'reload versions now
                    If Not mcls.FillLabelVersionsCBO(Me.cboVersions) Then Throw New Exception(mcls.strError)
                    AddToLog("Versions: " & mcls.objLabelVersions.intLabelVersionsCount)
                End If
            End If

            Return True

        Catch ex As Exception
            mstrError = "***" & ex.Message
            lblMessage.Text = mstrError
            AddToLog(mstrError)
            Return False
        End Try
    End Function

    Private Sub btnReload_Click(sender As System.Object, e As System.EventArgs)
        Try
            ' Initialization runs only if the drop succeeds. Otherwise the user gets a message box
            ' and nothing is reloaded.
            If mcls.objLabelVersions.DropLabelSheetsAndVersions Then
                If Not mcls.objLabelVersions.InitLabelSheetsAndVersions Then
                    AddToLog("Couldn't load sheets and versions: " & mcls.objLabelVersions.strError)
                Else
                    'reload versions now
                    If Not mcls.FillLabelVersionsCBO(Me.cboVersions) Then Throw New Exception(mcls.strError)
                    AddToLog("Versions: " & mcls.objLabelVersions.intLabelVersionsCount)
                End If
            Else
                MsgBox("Could not reload data, try again later.")
            End If
        Catch ex As Exception
            mstrError = ex.Message
            AddToLog("Couldn't reload: " & mstrError)
        End Try
    End Sub

    Private Function LoadSettings() As Boolean
        Try
            'defaults...
            mintVersionIndex = 0

            'display retails
            mintDisplayRetailIndex = 0

            Return True

        Catch ex As Exception
            mstrError = "***" & ex.Message
            lblMessage.Text = mstrError
            AddToLog(mstrError)
            Return False
        End Try
    End Function

    Private Sub RefreshUI()
        Try

            ' Changing SelectedIndex raises SelectedIndexChanged, which loads the version. On an
            ' empty combo, index 0 throws ArgumentOutOfRangeException, which is caught and shown
            ' here.
            Me.cboVersions.SelectedIndex = mintVersionIndex

        Catch ex As Exception
            mstrError = "***" & ex.Message
            AddToLog(mstrError)
            lblMessage.Text = mstrError
        End Try
    End Sub

    Private Sub cboVersions_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboVersions.SelectedIndexChanged
        Try

            ' A cleared selection raises the event with no item, and that case is skipped.
            If Me.cboVersions.SelectedItem Is Nothing Then Exit Sub
            ' Items are DataRowView rows bound by FillLabelVersionsCBO. Val reads a leading
            ' number, so "12" gives 12 and non-numeric text gives 0.
            Me.mstrVersionIDName = CType(Me.cboVersions.SelectedItem, System.Data.DataRowView).Item("IDName")

            'version and sheet labels
            If Not mcls.objLabelVersions.LoadVersionFromDB(CInt(Val(Me.mstrVersionIDName))) Then Throw New Exception("Couldn't load version.")

            ' Uses the ID of the version loaded just above. When no data is found, both labels
            ' fall back to their bare prefixes.
            If Not mcls.objLabelVersions.LoadVersionDataFromDB(mcls.objLabelVersions.objLabelVersion.intVersionID) Then
                'no data
                Me.lblSheet.Text = "Sheet: "
                Me.lblVersion.Text = "Version: "
            Else
                Me.lblSheet.Text = "Sheet: " & mcls.objLabelVersions.objLabelSheet.strDescription
                Me.lblVersion.Text = "Version: " & mcls.objLabelVersions.objLabelVersion.strName
            End If

        Catch ex As Exception
            mstrError = "***" & ex.Message
            AddToLog(mstrError)
            lblMessage.Text = mstrError
        End Try
    End Sub

    Private Function LoadSalesOrder() As Boolean
        Try
            Dim intOrder As Integer = modDEPGlobals.objSettings.objSelOrder.intOrderID
            ' An order ID of 0 means no order is selected, so the grid is left unbound.
            If intOrder = 0 Then Return False
            Dim strCustNum As String = modDEPGlobals.objSettings.objSelOrder.strCustNum
            ' A failed import is only logged, and the grid is still bound to whatever dtRetailData
            ' holds.
            If Not mcls.objLabelVersions.ImportSOLinesFromDB(strCustNum, CStr(intOrder)) Then
                AddToLog("***Couldn't load order: " & intOrder)
            End If
            dg.DataSource = mcls.objLabelVersions.dtRetailData

            Return True
        Catch ex As Exception
            mstrError = ex.Message
            AddToLog("Couldn't load SO: " & mstrError)
            Return False
        End Try
    End Function

    Private Sub btnHelp_Click(sender As System.Object, e As System.EventArgs) Handles btnHelp.Click
        Dim strHelp As String = "DEPPrintLabels.pdf"
        Try
            ' The install path is joined as is, so it must end in a backslash. For example,
            ' "C:\App\" gives "C:\App\DEPHelp\DEPPrintLabels.pdf".
            Dim strFilePath As String = objSettings.strInstallPath & "DEPHelp\" & strHelp

            If System.IO.File.Exists(strFilePath) Then
                System.Diagnostics.Process.Start(strFilePath)
            Else

                Throw New Exception("Help file has not been installed.")
            End If
            Exit Sub

        Catch exp As Exception
            Me.Cursor = Cursors.Arrow
            mstrError = exp.Message

            ' Colour 1 shows the text in red with the "Error : " prefix.
            strMessage(mstrError, 1)
            Exit Sub

        End Try
    End Sub

    Private Sub btnHelp_MouseHover(sender As System.Object, e As System.EventArgs) Handles btnHelp.MouseHover
        Try
            strMessage("Click to display help in PDF format.  Adobe reader will be needed to view the help file.")

        Catch exp As Exception
            strMessage("")

        End Try
    End Sub

    Private Sub btnHelp_MouseLeave(sender As System.Object, e As System.EventArgs) Handles btnHelp.MouseLeave
        Try
            ' Cleared directly, because strMessage("") leaves the label text unchanged.
            lblMessage.Text = ""

        Catch exp As Exception
            strMessage("")

        End Try
    End Sub

    ''' <summary>
    ''' A blank message leaves the label unchanged, so strMessage("") does not clear earlier text. A
    ''' color above 0 adds the "Error : " prefix and shows the label in red.
    ''' </summary>
    Private Sub strMessage(ByVal pstrMessage As String, Optional ByVal pintColor As Integer = 0)
        Dim objColor As Color = Color.Black
        If pintColor > 0 Then
            objColor = Color.Red
            If pstrMessage.Trim.Length > 0 Then
                lblMessage.Text = "Error : " + pstrMessage
            End If
        Else
            If pstrMessage.Trim.Length > 0 Then
                lblMessage.Text = pstrMessage
            End If
        End If
        lblMessage.ForeColor = objColor

    End Sub
    ''' <summary>
    ''' Blank text shows nothing. Otherwise the text goes to the label and to a message box titled
    ''' with the application name, with "Error" or "Message" chosen by pintColor.
    ''' </summary>
    Private Sub strMessageBox(ByVal pstrMessage As String, Optional ByVal pintColor As Integer = 0)
        If pstrMessage.Trim.Length = 0 Then Exit Sub

        If pintColor > 0 Then
            lblMessage.Text = "Error : " + pstrMessage
            MsgBox(pstrMessage, MsgBoxStyle.Information, "" & modDEPGlobals.gstrAppName & " - Error")

        Else
            lblMessage.Text = pstrMessage
            MsgBox(pstrMessage, MsgBoxStyle.Information, "" & modDEPGlobals.gstrAppName & " - Message")
        End If

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Try
            ' This is only a warning, and the export still runs after it.
            If mcls.objLabelVersions.dtRetailData.Rows.Count <= 1 Then
                MsgBox("Select the items to export on the items tab, sample data will be used.")
            End If

            ' All export options are set again on every click, so the two checkboxes are read at
            ' the moment of printing.
            mcls.blnPrintHeader = False 'don't print headers
            mcls.blnPDFView8511 = True 'zoom view
            mcls.intDisplayRetailIndex = 0
            mcls.intUPCUnitIndex = 1
            mcls.intPrinterOffset = 0
            mcls.blnExcludeLogo = Me.chkExcLogo.Checked
            mcls.blnExcludeRetail = Me.chkExcRetail.Checked

            'export to PDF
            If Not mcls.ExportToPDF Then
                mstrMessage = "Could not export labels.  " & mcls.strError
                Throw New Exception(mstrMessage)
            End If

        Catch ex As Exception
            mstrError = ex.Message
            lblMessage.Text = mstrError
        End Try

    End Sub

    Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click

        Try
            ' The result of the drop is ignored here, so initialization runs even if the drop
            ' failed.
            mcls.objLabelVersions.DropLabelSheetsAndVersions()
            If Not mcls.objLabelVersions.InitLabelSheetsAndVersions Then
                AddToLog("Couldn't load sheets and versions: " & mcls.objLabelVersions.strError)
            Else
                'reload versions now
                If Not mcls.FillLabelVersionsCBO(Me.cboVersions) Then Throw New Exception(mcls.strError)
                AddToLog("Versions: " & mcls.objLabelVersions.intLabelVersionsCount)
            End If

        Catch ex As Exception
            mstrError = ex.Message
            AddToLog("Couldn't reset: " & mstrError)
        End Try

    End Sub

    Private Sub dg_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dg.CellContentClick

        Try
            ' Header clicks give a negative index. The column is checked before its name is read,
            ' and the row is checked after.
            If e.ColumnIndex < 0 Then Exit Sub
            Dim strColName As String = dg.Columns(e.ColumnIndex).Name
            If e.RowIndex < 0 Then Exit Sub

            Dim strItemNum As String = "NoImage"
            Dim strImgName As String = "NoImage.png"
            Dim strImgPath As String = objSettings.strItemImageURL
            Dim strText As String = ""

            Try
                ' Only the UPC1 to UPC4 columns take the cell value as the item number and build a
                ' .jpg name from it. A cell whose Value is Nothing throws on ToString and reaches
                ' the inner catch.
                Select Case strColName
                    Case Is = "UPC1"
                        strItemNum = dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        strImgName = strItemNum + ".jpg"
                    Case Is = "UPC2"
                        strItemNum = dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        strImgName = strItemNum + ".jpg"
                    Case Is = "UPC3"
                        strItemNum = dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        strImgName = strItemNum + ".jpg"
                    Case Is = "UPC4"
                        strItemNum = dg.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString
                        strImgName = strItemNum + ".jpg"
                    Case Else
                        strItemNum = "NoImage"
                        strImgName = strItemNum + ".png"
                End Select

                ' Val filters out "NoImage" and non-numeric codes. For example, "012345" gives
                ' 12345, which is above 0 and loads an image, while "NoImage" gives 0 and clears
                ' the picture.
                If Val(strItemNum) > 0 Then
                    grpItemDetails.Text = "Item Details: " & strItemNum

                    ' The image URL setting is expected to contain "NoImage.png", and that name is
                    ' swapped for the item's file. For example, ".../NoImage.png" becomes
                    ' ".../012345.jpg". A URL without that text stays unchanged.
                    strText = strImgPath.Replace("NoImage.png", strImgName)
                    ' The old bitmap is disposed before it is replaced so that its resources are
                    ' freed.
                    If picItemImage.Image IsNot Nothing Then picItemImage.Image.Dispose()
                    picItemImage.Image = Nothing
                    Try
                        ' The download runs synchronously on the UI thread. On failure the
                        ' placeholder URL is loaded instead, and if that also fails the outer
                        ' catch reports "Could not open detail".
                        picItemImage.Image = New Bitmap(New IO.MemoryStream(New WebClient().DownloadData(strText)))
                    Catch ex As Exception
                        mstrError = ex.Message
                        picItemImage.Image = New Bitmap(New IO.MemoryStream(New WebClient().DownloadData(strImgPath)))
                    End Try
                Else
                    grpItemDetails.Text = "Item Details: "
                    strText = ""
                    If picItemImage.Image IsNot Nothing Then picItemImage.Image.Dispose()
                    picItemImage.Image = Nothing
                End If
            Catch ex As Exception
                strMessage("Could not open detail: " & ex.Message)
            End Try

        Catch exp As Exception
            strMessage(exp.Message)
            Exit Sub

        End Try

    End Sub

End Class
