Imports System.Runtime.InteropServices

Namespace Printer

    ''' <summary>
    ''' Sends text unchanged to a printer queue as a raw job: through the Windows spooler on Windows,
    ''' and through CUPS (lp -o raw) elsewhere.
    ''' </summary>
    Public Class RawHelper

        ''' <summary>
        ''' Sequential layout with a Unicode character set lets the three string fields marshal in
        ''' this order as the document-info structure that StartDocPrinterW reads at level 1.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
        Private Class DOCINFO
            Public pDocName As String = "DEW2018 Label"
            Public pOutputFile As String = Nothing
            ''' <summary>
            ''' The RAW data type makes the spooler pass the bytes to the printer unchanged, with no
            ''' driver rendering.
            ''' </summary>
            Public pDataType As String = "RAW"
        End Class

        ''' <summary>
        ''' OpenPrinterW fills phPrinter with a handle that ClosePrinter must release. Passing
        ''' IntPtr.Zero for pDefault uses the printer's default settings.
        ''' </summary>
        Private Declare Unicode Function OpenPrinter Lib "winspool.drv" Alias "OpenPrinterW" (ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As IntPtr) As Boolean
        Private Declare Function ClosePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
        ''' <summary>
        ''' DOCINFO is a class, so passing it ByVal with In marshals a pointer to its fields, which
        ''' is the form StartDocPrinterW expects.
        ''' </summary>
        Private Declare Unicode Function StartDocPrinter Lib "winspool.drv" Alias "StartDocPrinterW" (ByVal hPrinter As IntPtr, ByVal Level As Integer, <[In]()> ByVal pDocInfo As DOCINFO) As Boolean
        Private Declare Function EndDocPrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
        Private Declare Function StartPagePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
        Private Declare Function EndPagePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr) As Boolean
        ''' <summary>
        ''' dwWritten reports how many bytes the spooler accepted, and that count can be lower than
        ''' dwCount.
        ''' </summary>
        Private Declare Function WritePrinter Lib "winspool.drv" (ByVal hPrinter As IntPtr, ByVal pBytes As Byte(), ByVal dwCount As Integer, ByRef dwWritten As Integer) As Boolean

        ''' <summary>
        ''' Both paths send the same UTF-8 bytes. The result is True only when lp exits with 0, or
        ''' when WritePrinter accepts every byte.
        ''' </summary>
        Public Shared Function SendStringToPrinter(ByVal pstrPrinterName As String, ByVal pstrText As String) As Boolean
            Dim aryBytes() As Byte = Text.Encoding.UTF8.GetBytes(pstrText)
            ' Any platform other than Win32NT takes the lp path. That branch returns in every
            ' case, so the spooler code below runs only on Windows.
            If Environment.OSVersion.Platform <> PlatformID.Win32NT Then
                Try
                    ' Quoting the name keeps a queue name with spaces as one lp argument. The -o
                    ' raw option skips CUPS filtering. Redirecting standard input requires
                    ' UseShellExecute to be False.
                    Dim objStart As New ProcessStartInfo("lp", "-d """ & pstrPrinterName & """ -o raw") With {.UseShellExecute = False, .RedirectStandardInput = True}
                    Using objProcess As Process = Process.Start(objStart)
                        ' Writing to BaseStream sends the bytes as they are, without the stream
                        ' writer's own encoding.
                        objProcess.StandardInput.BaseStream.Write(aryBytes, 0, aryBytes.Length)
                        ' Closing standard input ends the job data. Until then, lp keeps reading
                        ' and WaitForExit would not return.
                        objProcess.StandardInput.Close()
                        objProcess.WaitForExit()
                        Return objProcess.ExitCode = 0
                    End Using
                Catch ex As Exception
                    ' Failing to start lp, for example when it is not installed, is reported as
                    ' False rather than thrown.
                    Return False
                End Try
            End If

            Dim hPrinter As IntPtr
            Dim intWritten As Integer = 0
            Dim blnSent As Boolean = False
            ' Each End call runs only after its matching Start succeeded, and the handle is closed
            ' whenever it was opened.
            If OpenPrinter(pstrPrinterName, hPrinter, IntPtr.Zero) Then
                If StartDocPrinter(hPrinter, 1, New DOCINFO) Then
                    If StartPagePrinter(hPrinter) Then
                        ' A partial write counts as failure: with 120 bytes and 100 written, the
                        ' result is False.
                        blnSent = WritePrinter(hPrinter, aryBytes, aryBytes.Length, intWritten) AndAlso intWritten = aryBytes.Length
                        EndPagePrinter(hPrinter)
                    End If
                    EndDocPrinter(hPrinter)
                End If
                ClosePrinter(hPrinter)
            End If
            Return blnSent
        End Function

    End Class

End Namespace
