' Stand-in for Microsoft.Office.Interop.Excel: Excel is a host program reached through COM, and
' neither runs here. Only the members that Familiar.ExcelData calls. A workbook keeps the cells it
' is given and saves them to, and reopens them from, a plain text file: a line with a sheet's name,
' then a line a cell with sheet name, row, column and value, separated by tabs. Column widths and
' borders are not kept.
Namespace Global.Microsoft.Office.Interop.Excel

    Public Class Application
        Public Property Visible As Boolean
        Public Property DisplayAlerts As Boolean
        Public Property StatusBar As Object
        Public ReadOnly Property Workbooks As New Workbooks

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return Workbooks.Active
            End Get
        End Property

        Public ReadOnly Property Sheets(ByVal index As Object) As Worksheet
            Get
                Return ActiveWorkbook.Sheets(index)
            End Get
        End Property

        Public Sub Quit()
        End Sub
    End Class

    Public Class Workbooks
        Friend Active As Workbook

        ''' <summary>
        ''' A new workbook with one empty sheet, Sheet1.
        ''' </summary>
        Public Function Add() As Workbook
            Active = New Workbook
            Active.ActiveSheet = Active.AddSheet("Sheet1")
            Return Active
        End Function

        Public Function Open(ByVal filename As String) As Workbook
            Active = New Workbook
            For Each line As String In System.IO.File.ReadAllLines(filename)
                Dim f As String() = line.Split(ControlChars.Tab)
                Dim sheet As Worksheet = Active.AddSheet(f(0))
                If f.Length = 4 Then sheet.Cells(CInt(f(1)), CInt(f(2))).Value = f(3)
            Next
            Return Active
        End Function

        Public Sub Close()
            Active = Nothing
        End Sub
    End Class

    Public Class Workbook
        Private ReadOnly list As New List(Of Worksheet)
        Public Property ActiveSheet As Worksheet

        ''' <summary>
        ''' The sheet of that name, or the index-th sheet counted from 1; throws when there is none.
        ''' </summary>
        Public ReadOnly Property Sheets(ByVal index As Object) As Worksheet
            Get
                If TypeOf index Is String Then
                    Dim sheet As Worksheet = list.Find(Function(s) String.Equals(s.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If sheet Is Nothing Then Throw New ArgumentException("No sheet " & CStr(index))
                    Return sheet
                End If
                Return list(CInt(index) - 1)
            End Get
        End Property

        Friend Function AddSheet(ByVal name As String) As Worksheet
            Dim sheet As Worksheet = list.Find(Function(s) s.Name = name)
            If sheet Is Nothing Then
                sheet = New Worksheet With {.Name = name, .Workbook = Me}
                list.Add(sheet)
            End If
            Return sheet
        End Function

        Public Sub SaveAs(ByVal filename As String)
            Dim lines As New List(Of String)
            For Each sheet As Worksheet In list
                lines.Add(sheet.Name)
                For Each cell As KeyValuePair(Of Tuple(Of Integer, Integer), Object) In sheet.Values
                    lines.Add(String.Join(ControlChars.Tab, sheet.Name, cell.Key.Item1, cell.Key.Item2, cell.Value))
                Next
            Next
            System.IO.File.WriteAllLines(filename, lines)
        End Sub

        Public Sub Close()
        End Sub
    End Class

    Public Class Worksheet
        Public Property Name As String
        Friend Workbook As Workbook
        Friend ReadOnly Values As New Dictionary(Of Tuple(Of Integer, Integer), Object)

        Public Sub Activate()
            Workbook.ActiveSheet = Me
        End Sub

        Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
            Get
                Return New Range With {.Sheet = Me, .Cell = Tuple.Create(row, column)}
            End Get
        End Property

        ''' <summary>
        ''' Columns such as "A:A"; only their formatting is asked for.
        ''' </summary>
        Public ReadOnly Property Columns(ByVal address As String) As Range
            Get
                Return New Range With {.Sheet = Me}
            End Get
        End Property

        ''' <summary>
        ''' A block such as "A1:B1"; only its formatting is asked for.
        ''' </summary>
        Public ReadOnly Property Range(ByVal address As String) As Global.Microsoft.Office.Interop.Excel.Range
            Get
                Return New Range With {.Sheet = Me}
            End Get
        End Property
    End Class

    Public Class Range
        Friend Sheet As Worksheet
        Friend Cell As Tuple(Of Integer, Integer)
        Public ReadOnly Property Borders As New Borders

        ''' <summary>
        ''' The cell's value, Nothing when empty; setting Nothing empties it.
        ''' </summary>
        Public Property Value As Object
            Get
                Dim v As Object = Nothing
                Sheet.Values.TryGetValue(Cell, v)
                Return v
            End Get
            Set(ByVal v As Object)
                If v Is Nothing Then Sheet.Values.Remove(Cell) Else Sheet.Values(Cell) = v
            End Set
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return Me
            End Get
        End Property

        Public Sub AutoFit()
        End Sub
    End Class

    Public Class Borders
        Public Property LineStyle As Object
    End Class
End Namespace
