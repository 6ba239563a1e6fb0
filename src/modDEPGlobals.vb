Imports System.Configuration
Imports System.IO

Module modDEPGlobals

    Public gstrAppName As String = "CALRODOR Express"
    Public objSettings As New clsDEPSettings
    Public gstrSupportPath As String = ConfigurationManager.AppSettings("SupportPath")

    ''' <summary>
    ''' Starts on the order whose ID is the first argument; none or 0 selects no order.
    ''' </summary>
    <STAThread()>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Dim intOrderID As Integer = 0
        If args.Length > 0 Then intOrderID = CInt(Val(args(0)))
        If Not objSettings.objSelOrder.LoadFromDB(intOrderID) Then
            MsgBox(objSettings.objSelOrder.strError, vbExclamation, gstrAppName & " - Error")
        End If
        Application.Run(New frmDEPOrderEdit)
    End Sub

    ''' <summary>
    ''' Deletes the files matching the pattern from the folder and its subfolders. A folder that is
    ''' not there has nothing to delete.
    ''' </summary>
    Public Function RecursiveDelete(ByVal pstrPath As String, ByVal pstrPattern As String) As Boolean
        Try
            If Not Directory.Exists(pstrPath) Then Return True
            For Each strFile As String In Directory.GetFiles(pstrPath, pstrPattern, SearchOption.AllDirectories)
                File.Delete(strFile)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills a table from the database; the values take the parameters @p0, @p1 and so on.
    ''' </summary>
    Public Function GetTable(ByVal pstrSQL As String, ByVal ParamArray paryValues() As Object) As DataTable
        Dim dt As New DataTable
        Using objConn As New Npgsql.NpgsqlConnection(objSettings.strConnection), objAdapter As New Npgsql.NpgsqlDataAdapter(MakeCommand(objConn, pstrSQL, paryValues))
            objAdapter.Fill(dt)
        End Using
        Return dt
    End Function

    ''' <summary>
    ''' Runs a statement with its values as parameters @p0, @p1 and so on.
    ''' </summary>
    Public Function ExecuteSQL(ByVal pstrSQL As String, ByVal ParamArray paryValues() As Object) As Object
        Using objConn As New Npgsql.NpgsqlConnection(objSettings.strConnection)
            objConn.Open()
            Return MakeCommand(objConn, pstrSQL, paryValues).ExecuteScalar()
        End Using
    End Function

    Private Function MakeCommand(ByVal objConn As Npgsql.NpgsqlConnection, ByVal pstrSQL As String, ByVal paryValues() As Object) As Npgsql.NpgsqlCommand
        Dim objCommand As New Npgsql.NpgsqlCommand(pstrSQL, objConn)
        For i As Integer = 0 To paryValues.Length - 1
            objCommand.Parameters.AddWithValue("p" & i, If(paryValues(i), DBNull.Value))
        Next
        Return objCommand
    End Function

End Module
