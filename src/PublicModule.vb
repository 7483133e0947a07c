Module PublicModule
    ''' <summary>
    ''' Default for GetData when no path is given; Data.mdb is a relative path.
    ''' </summary>
    Public cntxt_old As String = "Provider=Microsoft.Jet.Oledb.4.0;Data Source=Data.mdb;"
End Module
