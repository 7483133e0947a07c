''' <summary>
''' Holds shared Jet OLE DB connection strings, including cntxt_old, GetData's default, and two
''' shared Times New Roman fonts.
''' </summary>
Module PublicModule
    Public cntxt_old As String = "Provider=Microsoft.Jet.Oledb.4.0;Data Source=Data.mdb;"
    Public cntxt As String = "Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & Application.StartupPath & "\ICD10_FL.mdb;"
    Public cntxt_PCS As String = cntxt
    Public boldFont As New Font("Times New Roman", 12, FontStyle.Bold)
    Public tagFont As New Font("Times New Roman", 10, FontStyle.Regular)
End Module
