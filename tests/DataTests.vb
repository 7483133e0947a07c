''' <summary>
''' CM, the class every query of the program goes through.
''' </summary>
Public Class DataTests
    <Fact>
    Public Sub SelectDistinctKeepsOneRowPerPrefix()
        Dim source As New DataTable
        source.Columns.Add("Code")
        For Each c In {"A02", "A01.1", "A01.0", "B20"}
            source.Rows.Add(c)
        Next
        ' With a length of 3, A01.1 and A01.0 both become A01, so four codes give three rows, and
        ' the test expects them sorted even though A02 came first.
        Dim result = New CM().SelectDistinct(3, source, "Code")
        Assert.Equal({"A01", "A02", "B20"}, result.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub FailingQueriesShowTheErrorAndGiveNothing()
        UI.Open()
        Dim table As DataTable = Nothing
        ' Starting at -1 means the later assert of 0 proves ExecuteSQL returned a value.
        Dim count = -1
        Dim seen = UI.Run(Sub()
                              ' Both bad statements run inside one Run, so the test expects both
                              ' to be caught rather than thrown, and both error texts to be shown.
                              table = New CM().GetData("select nothing from nowhere", cntxt)
                              count = New CM().ExecuteSQL(cntxt, "update nowhere set a=1")
                          End Sub)
        Assert.Equal(0, table.Rows.Count)
        Assert.Equal(0, count)
        Assert.Contains(seen, Function(t) t.Contains("nowhere"))
        Assert.Contains(seen, Function(t) t.Contains("update nowhere set a=1"))
    End Sub
End Class
