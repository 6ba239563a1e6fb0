''' <summary>
''' A Zebra label template read from a *.prn file. Nothing fills fields in a template, so the ZPL to
''' print is the template as read.
''' </summary>
Public Class ZPLTemplate

    Private mstrTemplate As String

    Public Sub New(ByVal pstrTemplate As String)
        mstrTemplate = pstrTemplate
    End Sub

    Public ReadOnly Property Output As String
        Get
            Return mstrTemplate
        End Get
    End Property

End Class
