' Lets the user pick an installed printer and a .prn label template from the Templates folder
' beside the executable, shows the template's ZPL output for editing, and sends that text raw to
' the chosen printer. Callers open it through GetPrinter, which fills and preselects the printer
' list before Load runs, so Load reloads printers only when the list is empty. The isLoading flag
' keeps template selection from reading files before Load finishes.
Imports System.Drawing.Printing
Imports System.IO



Public Class diaDEWZebra
    Private mstrError As String = ""
    Private selectedPrinter As String = String.Empty
    Private cancelled As Boolean = False
    Private LabelTemplate As ZPLTemplate
    Private isLoading As Boolean = True

    Private Sub diaDEWZebra_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' GetPrinter has already filled the list and selected the current printer.
            If cboPrinterList.Items.Count = 0 Then LoadPrinters()
            LoadTemplates()
            isLoading = False
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub LoadPrinters()
        Dim strPrinter As String

        cboPrinterList.Items.Clear()


        For Each strPrinter In PrinterSettings.InstalledPrinters
            cboPrinterList.Items.Add(strPrinter)
        Next
    End Sub

    ''' <summary>
    ''' Blocks until the dialog closes, then returns whatever text the printer combo holds and
    ''' reports the cancelled field through userCancelled.
    ''' </summary>
    Public Function GetPrinter(currentPrinter As String, ByRef userCancelled As Boolean) As String
        LoadPrinters()

        SelectPrinter(currentPrinter)

        ShowDialog()
        selectedPrinter = cboPrinterList.Text

        userCancelled = cancelled

        Return selectedPrinter
    End Function

    Private Sub SelectPrinter(printerName As String)
        Dim found As Boolean = False
        For Each pr As String In cboPrinterList.Items
            If pr = printerName Then
                cboPrinterList.SelectedItem = pr
                found = True
                Exit For
            End If
        Next

        ' A name not among installed printers falls back to the system default printer.
        If Not found Then
            ' Set to default printer
            Dim prtDefault As New PrinterSettings
            cboPrinterList.SelectedItem = prtDefault.PrinterName
        End If
    End Sub

    ''' <summary>
    ''' Any exception here is kept in mstrError and reported as False.
    ''' </summary>
    Private Function LoadTemplates() As Boolean
        Try
            cboTemplate.Items.AddRange(GetTemplateList(Path.Combine(Application.StartupPath, "Templates")).ToArray)
            Return True
        Catch ex As Exception
            mstrError = ex.Message
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Items are full paths, which SelectFile later opens directly; a failure shows a message and
    ''' returns the files collected so far, possibly none.
    ''' </summary>
    Private Function GetTemplateList(baseDirectory As String) As List(Of String)
        Dim files As New List(Of String)
        Dim strFile As String
        Try
            For Each strFile In Directory.GetFiles(baseDirectory, "*.prn")
                files.Add(strFile)
            Next
        Catch ex As Exception
            MessageBox.Show(String.Format("Error reading the template file list: {0}", ex.Message), "Error Getting Template List", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return files
    End Function

    Private Sub cboTemplate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTemplate.SelectedIndexChanged

        If isLoading Then Exit Sub


        SelectFile(cboTemplate.Text)

        btnPrint.Focus()
    End Sub

    Private Sub SelectFile(filePath As String)
        Using textReader As New StreamReader(filePath)
            LabelTemplate = New ZPLTemplate(textReader.ReadToEnd)
        End Using

        ' The editable box, not LabelTemplate, is what gets printed, so user edits reach the
        ' printer.
        rtbZPL.Text = LabelTemplate.Output

    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        ' Prints nothing useful until a template has been chosen, since rtbZPL only gets text from
        ' SelectFile.
        DEW2018.Printer.RawHelper.SendStringToPrinter(cboPrinterList.Text, rtbZPL.Text)
    End Sub
End Class
