Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

' The tests share the program's module fields (cntxt), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the tests' form work on one thread, as the program runs it, and answers every modal
''' dialog (message box, file dialog, frmContent) that the work opens.
''' </summary>
Friend Module UI
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private ReadOnly worker As Thread = StartWorker()

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Runs act on the form thread. Each dialog it opens is first handed to look, then answered
    ''' with reply. Returns the dialogs' texts (a message box's message and title).
    ''' </summary>
    Public Function Run(ByVal act As Action, Optional ByVal reply As DialogResult = DialogResult.OK, Optional ByVal look As Action(Of Form) = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        Dim err As Exception = Nothing
        Using done As New ManualResetEventSlim
            work.Add(Sub()
                         Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                         ' A dialog is answered once, at the tick after the one that first sees it,
                         ' once its Load (which may pump messages itself) has ended.
                         Dim sighted As New HashSet(Of Form), answered As New HashSet(Of Form)
                         AddHandler timer.Tick, Sub()
                                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                        If f.Modal AndAlso f.Visible AndAlso Not sighted.Add(f) AndAlso answered.Add(f) Then
                                                            seen.Add(DialogText(f))
                                                            If look IsNot Nothing Then look(f)
                                                            ' Mono shows a file dialog again in the same form, which still holds
                                                            ' the last answer.
                                                            f.DialogResult = DialogResult.None
                                                            f.DialogResult = reply
                                                        End If
                                                    Next
                                                End Sub
                         timer.Start()
                         Try
                             act()
                         Catch ex As Exception
                             err = ex
                         End Try
                         timer.Dispose()
                         done.Set()
                     End Sub)
            done.Wait()
        End Using
        If err IsNot Nothing Then Throw New Exception(err.ToString, err)
        Return seen
    End Function

    ''' <summary>
    ''' The value of a call made on the form thread.
    ''' </summary>
    Public Function Run(Of T)(ByVal fn As Func(Of T)) As T
        Dim value As T
        Run(Sub() value = fn())
        Return value
    End Function

    Private Function DialogText(ByVal f As Form) As String
        Dim texts As New List(Of String) From {f.Text}
        For Each fi As FieldInfo In f.GetType.GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            If fi.FieldType Is GetType(String) AndAlso fi.DeclaringType Is f.GetType Then texts.Add(CStr(fi.GetValue(f)))
        Next
        Return String.Join(" ", texts)
    End Function

    ''' <summary>
    ''' A new main window, shown as the program shows it, on its own copy of the database.
    ''' </summary>
    Public Function Open() As Familiar
        Dim copy As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".mdb")
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ICD10_FL.mdb"), copy)
        cntxt = "Provider=Microsoft.Jet.Oledb.4.0;Data Source=" & copy & ";"
        cntxt_PCS = cntxt
        Dim f As Familiar = Nothing
        Run(Sub()
                f = New Familiar
                f.Show()
            End Sub)
        Return f
    End Function

    ''' <summary>
    ''' A click on a cell, as the grid raises it.
    ''' </summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        grid.CurrentCell = grid.Rows(row).Cells(column)
        Raise(grid, "OnCellClick", New DataGridViewCellEventArgs(column, row))
    End Sub

    ''' <summary>
    ''' Calls a control's protected On... method, which raises that event to its handlers.
    ''' </summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal args As EventArgs)
        Dim m As MethodInfo = target.GetType.GetMethods(BindingFlags.Instance Or BindingFlags.NonPublic).First(Function(x) x.Name = method AndAlso x.GetParameters.Length = 1 AndAlso x.GetParameters(0).ParameterType.IsInstanceOfType(args))
        m.Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' The grid's rows, one string a row: the given columns' values joined by "|".
    ''' </summary>
    Public Function Cells(ByVal grid As DataGridView, ByVal ParamArray columns() As Integer) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", columns.Select(Function(c) CStr(r.Cells(c).Value)))).ToList()
    End Function

    ''' <summary>
    ''' The rows of a query on the test's database, one string a row, fields joined by "|".
    ''' </summary>
    Public Function Rows(ByVal sql As String) As List(Of String)
        Dim dt As DataTable = New CM().GetData(sql, cntxt)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) v.ToString))).ToList()
    End Function
End Module
