Imports System.Configuration
Imports System.IO

''' <summary>
''' The program's settings, read from app.config, and the selected order.
''' </summary>
Public Class clsDEPSettings

    ''' <summary>
    ''' TrimEnd and then appending one separator leaves exactly one trailing separator, whether or
    ''' not BaseDirectory had one.
    ''' </summary>
    Public strInstallPath As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar) & Path.DirectorySeparatorChar
    Public strConnection As String = ConfigurationManager.ConnectionStrings("DEW2018").ConnectionString
    ''' <summary>
    ''' Path.Combine returns the setting itself when it is absolute. A relative setting ends up
    ''' under the install folder.
    ''' </summary>
    Public strRetailLabelsPath As String = Path.Combine(strInstallPath, ConfigurationManager.AppSettings("RetailLabelsPath"))
    Public strItemImageURL As String = ConfigurationManager.AppSettings("ItemImageURL")
    Public blnScreenRotate As Boolean = CBool(ConfigurationManager.AppSettings("ScreenRotate"))
    Public objSelOrder As New clsDEPOrder

    ''' <summary>
    ''' A square screen counts as Landscape because the comparison uses &gt;=.
    ''' </summary>
    Public ReadOnly Property Orientation As String
        Get
            If Screen.PrimaryScreen.Bounds.Width >= Screen.PrimaryScreen.Bounds.Height Then Return "Landscape"
            Return "Portrait"
        End Get
    End Property

End Class
