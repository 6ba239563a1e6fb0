''' <summary>
''' The Zebra dialog on the printer stand-in: the CUPS raw queue Zebra, the default printer, whose
''' jobs arrive in /tmp/dew2018-zebra.prn.
''' </summary>
Public Class diaDEWZebraTests

    ''' <summary>
    ''' The dialog lists the Templates folder beside the program, which under the test runner is
    ''' the test host's folder, so the build's templates are copied there.
    ''' </summary>
    Public Sub New()
        ' Application.StartupPath is the test host's folder, while BaseDirectory holds the built
        ' templates.
        Directory.CreateDirectory(Path.Combine(Application.StartupPath, "Templates"))
        For Each strFile As String In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"), "*.prn")
            ' Overwriting lets each run pick up the current build's templates.
            File.Copy(strFile, Path.Combine(Application.StartupPath, "Templates", Path.GetFileName(strFile)), True)
        Next
    End Sub

    ''' <summary>
    ''' Opens the dialog as the order screen does, runs the action while it is shown, then closes it.
    ''' </summary>
    Private Function GetPrinter(ByVal pstrCurrent As String, ByVal pobjAction As Action(Of diaDEWZebra)) As String
        ' An assertion that fails inside the Shown handler is kept here and rethrown once the
        ' dialog has closed, with the original as the inner exception.
        Dim objError As Exception = Nothing
        ' Starts as True, so the later assertion passes only if GetPrinter reports that it was not
        ' cancelled.
        Dim blnCancelled As Boolean = True
        Using dia As New diaDEWZebra
            AddHandler dia.Shown, Sub()
                                      Try
                                          pobjAction(dia)
                                      Catch ex As Exception
                                          objError = ex
                                      End Try
                                      ' Closing from the handler ends the dialog, so GetPrinter
                                      ' returns even after a failed action.
                                      dia.Close()
                                  End Sub
            Dim strPrinter As String = dia.GetPrinter(pstrCurrent, blnCancelled)
            If objError IsNot Nothing Then Throw New Exception(objError.Message, objError)
            Assert.False(blnCancelled)
            Return strPrinter
        End Using
    End Function

    <Fact>
    Public Sub OpensOnThePrintersAndTemplates()
        GetPrinter("", Sub(dia)
                           Assert.Contains("Zebra", dia.cboPrinterList.Items.Cast(Of String))
                           Assert.Contains(Path.Combine(Application.StartupPath, "Templates", "ShelfLabel.prn"), dia.cboTemplate.Items.Cast(Of String))
                       End Sub)
    End Sub

    <Fact>
    Public Sub PrintSendsTheShownTemplateWithItsEditsRaw()
        Dim strSent As String = ""
        GetPrinter("Zebra", Sub(dia)
                                dia.cboTemplate.SelectedItem = Path.Combine(Application.StartupPath, "Templates", "ShelfLabel.prn")
                                Assert.StartsWith("^XA", dia.rtbZPL.Text)
                                Assert.Contains("^FDSample Item^FS", dia.rtbZPL.Text)
                                ' Ticks makes the sent text unique, so output from an earlier run
                                ' cannot satisfy the check.
                                dia.rtbZPL.Text = dia.rtbZPL.Text.Replace("Sample Item", "Edited " & Now.Ticks)
                                strSent = dia.rtbZPL.Text
                                dia.btnPrint.PerformClick()
                            End Sub)
        ' CUPS writes the job in the background, so the test polls up to 50 times 200 ms, about
        ' ten seconds, before the final assertion.
        For i As Integer = 1 To 50
            If File.Exists("/tmp/dew2018-zebra.prn") AndAlso File.ReadAllText("/tmp/dew2018-zebra.prn").EndsWith(strSent) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.EndsWith(strSent, File.ReadAllText("/tmp/dew2018-zebra.prn"))
    End Sub

    <Fact>
    Public Sub GetPrinterOpensOnTheCurrentPrinterElseTheDefaultAndReturnsTheChoice()
        ' lpadmin adds and enables a raw queue pointing at a local socket. The Finally block
        ' removes it even when an assertion fails.
        Process.Start("lpadmin", "-p ZebraTest -E -v socket://127.0.0.1:9100 -m raw").WaitForExit()
        Try
            Assert.Equal("ZebraTest", GetPrinter("ZebraTest", Sub(dia) Assert.Equal("ZebraTest", dia.cboPrinterList.Text)))
            ' A current printer that is not in the list makes the dialog open on the default
            ' queue.
            Assert.Equal("Zebra", GetPrinter("Missing", Sub(dia) Assert.Equal("Zebra", dia.cboPrinterList.Text)))
            Assert.Equal("ZebraTest", GetPrinter("Zebra", Sub(dia) dia.cboPrinterList.SelectedItem = "ZebraTest"))
        Finally
            Process.Start("lpadmin", "-x ZebraTest").WaitForExit()
        End Try
    End Sub

End Class
