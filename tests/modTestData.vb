Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The tests' own rows: the sample data, with one of its orders selected.
''' </summary>
Module modTestData

    Public Sub SelectSampleOrder(ByVal pintOrderID As Integer)
        ExecuteSQL("TRUNCATE order_lines, orders, items, customers, label_versions, label_sheets RESTART IDENTITY")
        ExecuteSQL(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample.sql")))
        Assert.True(objSettings.objSelOrder.LoadFromDB(pintOrderID))
    End Sub

    Public Function OpenOrderScreen() As frmDEPOrderEdit
        Dim frm As New frmDEPOrderEdit
        frm.Show()
        Return frm
    End Function

    ''' <summary>
    ''' Calls a form's private member as its event would.
    ''' </summary>
    Public Function CallPrivate(ByVal pobjForm As Object, ByVal pstrName As String, ByVal ParamArray paryArgs() As Object) As Object
        Return pobjForm.GetType().GetMethod(pstrName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pobjForm, paryArgs)
    End Function

End Module
