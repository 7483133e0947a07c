' Moves two-column code lists (code and name) between the form's two grids and database tables,
' using pipe-delimited text files or Excel workbooks. The tab text "診斷" maps to DataGridView1 and
' ICD10_FL_CM, and "處置" maps to DataGridView2 and ICD10_FL_PCS. An import reads the source into a
' DataTable with columns Code and CodeName. For each row, ChkDB_Da decides whether UpDB_Da or
' InsDB_Da writes it, and then Clern1 and GetMyData or GetMyData_2 run. An export writes grid
' columns 1 and 2 to the target file. Out_Txt takes the tab from TabControl1, while ExcelData
' takes it from Type2.
Imports System.IO
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Familiar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Type "IN" imports and "Out" exports. File number cnt + 1, which is 1, is opened in either
    ''' branch and closed by the single FileClose at the end.
    ''' </summary>
    Public Sub Out_Txt(ByVal Type As String)
        Dim cnt As Integer = 0
        Dim newline As String = ""

        Dim dg As DataGridView
        Dim filePath As String
        ' In the IN branch this path is opened directly. OpenFileDialog1 only carries the name and
        ' is never shown.
        filePath = chkFile(Type)
        Select Case Type
            Case "IN"
                Dim dt As New DataTable
                ' This one row is a scratch buffer and is never added to dt. Each line's values
                ' are copied into a fresh row by LoadDataRow.
                Dim dr As DataRow = dt.NewRow
                Dim i As Long = 0
                Dim myString As New ArrayList

                OpenFileDialog1.FileName = filePath

                ' Open file for input.
                FileOpen(cnt + 1, OpenFileDialog1.FileName, OpenMode.Input)


                ' Loop until EOF (end of file).
                While Not EOF(cnt + 1)
                    Dim mystr As String = LineInput(cnt + 1)
                    ' Lines without a pipe, such as the blank line that ends an exported file, are
                    ' skipped.
                    If InStr(mystr, "|") > 0 Then myString.Add(mystr)
                End While

                dt.Columns.Add("Code")
                dt.Columns.Add("CodeName")

                Do While i < myString.Count
                    ' Text after a second pipe is ignored.
                    Dim arrs() As String = Split(myString(i), "|")

                    dr.BeginEdit()

                    dr("Code") = Trim(arrs(0))
                    dr("CodeName") = Trim(arrs(1))

                    Debug.Print(dr("Code"))
                    Debug.Print(dr("CodeName"))

                    dr.EndEdit()

                    ' dt has no primary key, so LoadDataRow appends a new row every time. A code
                    ' repeated in the file is sent to the database twice: the first pass inserts
                    ' it and the second finds it and updates it.
                    dt.LoadDataRow(New Object() _
        {dr("Code"), dr("CodeName")}, False)
                    i = i + 1
                Loop

                Dim itab As Long
                'Update ICD10_FL Table
                Try
                    ' An exception from either helper stops this loop. Rows written before it stay
                    ' written, because no transaction is opened here.
                    For itab = 0 To dt.Rows.Count - 1
                        If ChkDB_Da(dt.Rows(itab).Item("Code").ToString.Trim, TabControl1.SelectedTab.Text) Then
                            UpDB_Da(dt.Rows(itab).Item("Code").ToString.Trim, TabControl1.SelectedTab.Text, dt, itab)
                        Else
                            InsDB_Da(TabControl1.SelectedTab.Text, dt, itab)
                        End If
                    Next

                    ' The helpers show their own database errors and then throw them on to this
                    ' Catch.
                    MsgBox("文字檔匯入處理完成", MsgBoxStyle.Information, "範例軟體工作室")
                Catch myError As Exception
                    MsgBox("文字檔匯入處理失敗", MsgBoxStyle.Critical, "範例軟體工作室")
                End Try

                'Clear
                Select Case TabControl1.SelectedTab.Text
                    ' The reload runs whether the import succeeded or failed.
                    Case "診斷"
                        Clern1()
                        GetMyData()
                    Case "處置"
                        Clern1()
                        GetMyData_2()
                End Select

            Case "Out"
                ' chkFile only proposes the name; the user may pick another file in the dialog.
                SaveFileDialog1.FileName = filePath
                SaveFileDialog1.Filter = "純文字檔案(*.txt)|*.txt"
                If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
                    ' Nothing is written; the empty name tells the caller.
                    SaveFileDialog1.FileName = ""
                    Exit Sub
                End If


                Debug.Print(SaveFileDialog1.FileName)
                ' Output mode creates the file or overwrites an existing one.
                FileOpen(cnt + 1, SaveFileDialog1.FileName, OpenMode.Output)
                Select Case TabControl1.SelectedTab.Text
                    Case "診斷"
                        dg = DataGridView1


                        ' Every row is written; the grids have no new-row placeholder.
                        For Irow As Long = 0 To dg.RowCount - 1
                            ' Both grids hold code and name in columns 1 and 2; an empty cell value
                            ' throws on ToString.
                            newline = newline + dg.Rows.Item(Irow).Cells(1).Value.ToString.Trim + "|" + dg.Rows.Item(Irow).Cells(2).Value.ToString.Trim + vbCrLf
                        Next
                    Case "處置"
                        dg = DataGridView2

                        For Irow As Long = 0 To dg.RowCount - 1
                            newline = newline + dg.Rows.Item(Irow).Cells(1).Value.ToString.Trim + "|" + dg.Rows.Item(Irow).Cells(2).Value.ToString.Trim + vbCrLf
                        Next
                End Select


                ' Each row already ends with vbCrLf, and PrintLine adds one more line end. For
                ' example, rows A|x and B|y give "A|x", "B|y", then an empty line.
                PrintLine(cnt + 1, newline)


        End Select

        ' In the Out branch, this is reached only after the dialog returned OK, so the file is
        ' open by then.
        FileClose(cnt + 1)


    End Sub

    ''' <summary>
    ''' vCitem is passed to Sheets(), so it can name or index the sheet. Type2 picks the table and
    ''' grid. Filename is read only by the IN branch; the Out branch replaces it with chkFile(Type).
    ''' </summary>
    Public Sub ExcelData(ByVal Type As String, ByVal vCitem As String, ByVal Type2 As String, Optional ByVal Filename As String = "")
        Dim dg As DataGridView
        Dim oExcel As Object = New Excel.Application
        Dim oBooks As Object
        Dim oBook As Object
        Dim oSheet As Excel.Worksheet = New Excel.Worksheet
        Dim Mystr As String = ""
        Dim BorderRange As String = ""


        Dim FirstDataRow As Long = 2
        Select Case Type
            Case "IN"
                Dim dt As New DataTable
                Dim dr As DataRow = dt.NewRow
                Dim i As Long = 0

                ' The workbook at Filename is opened, and sheet vCitem is activated and read from.
                oExcel.Workbooks.Open(Filename)
                oExcel.Visible = False
                oExcel.DisplayAlerts = False
                oExcel.Sheets(vCitem).Activate()
                oSheet = oExcel.ActiveWorkbook.ActiveSheet

                dt.Columns.Add("Code")
                dt.Columns.Add("CodeName")
                ' The body runs before the test, so sheet row 2 is always loaded, even if it is
                ' empty. Reading stops at the first row where both A and B are empty; a row with
                ' only one cell filled keeps the loop going. For example, with rows 2–4 filled and
                ' row 5 blank, i runs 0..2 and three rows load. Prefixing "" turns an empty cell's
                ' value into an empty string.
                Do

                    dr.BeginEdit()

                    ' FirstDataRow = 2 keeps row 1 for headers, so i = 0 reads sheet row 2.
                    dr("Code") = "" & Trim(oSheet.Cells(i + FirstDataRow, 1).Value)
                    dr("CodeName") = "" & Trim(oSheet.Cells(i + FirstDataRow, 2).Value)

                    Debug.Print(dr("Code"))
                    Debug.Print(dr("CodeName"))

                    dr.EndEdit()

                    dt.LoadDataRow(New Object() _
        {dr("Code"), dr("CodeName")}, False)
                    i = i + 1
                Loop Until oSheet.Cells(i + FirstDataRow, 1).Value = "" And oSheet.Cells(i + FirstDataRow, 2).Value = ""
                ' Excel is closed and its COM objects released before any database work starts, so
                ' a database failure does not leave Excel running.
                oExcel.Workbooks.Close() '關閉工作簿容器
                oExcel.Quit() '關閉excel應用程式
                NAR(oSheet)
                NAR(oExcel)

                Dim itab As Long
                'Update ICD10_FL Table
                Try
                    For itab = 0 To dt.Rows.Count - 1
                        ' The upsert and refresh follow the same steps as the text import, with
                        ' the tab chosen by Type2 instead of the selected tab.
                        If ChkDB_Da(dt.Rows(itab).Item("Code").ToString.Trim, Type2) Then
                            UpDB_Da(dt.Rows(itab).Item("Code").ToString.Trim, Type2, dt, itab)
                        Else
                            InsDB_Da(Type2, dt, itab)
                        End If
                    Next

                    MsgBox("Excecl匯入處理完成", MsgBoxStyle.Information, "範例軟體工作室")
                Catch myError As Exception
                    MsgBox("Excecl匯入處理失敗", MsgBoxStyle.Critical, "範例軟體工作室")
                End Try

                'Clear
                Select Case Type2
                    Case "診斷"
                        Clern1()
                        GetMyData()
                    Case "處置"
                        Clern1()
                        GetMyData_2()
                End Select

            Case "Out"
                ' A new workbook is created, so sheet vCitem must be one of its default sheets.
                oExcel.Visible = False '設定Excel可見 '(若不顯示出Excel則為False)
                oExcel.DisplayAlerts = False '關閉提示
                oExcel.StatusBar = "開始填入資料" '狀態欄顯示訊息
                oBooks = oExcel.Workbooks '獲得Excel工作簿容器
                oBook = oBooks.Add() '向檔案容器添加一個新檔(.xls)
                oExcel.Sheets(vCitem).Activate()
                oSheet = oExcel.ActiveWorkbook.ActiveSheet

                Select Case Type2
                    Case "診斷"
                        dg = DataGridView1

                        ' For an empty grid no header is written, but the workbook is still saved
                        ' below.
                        If dg.RowCount > 0 Then
                            ' Row 1 receives the grid's column header texts for columns 1 and 2.
                            oSheet.Cells(FirstDataRow - 1, 1).value = dg.Columns(1).HeaderText 'FirstDataRow = 2 oSheet.Cells(FirstDataRow - 1, 1) cell 建立 {第一個為行，第二個為行位置}
                            oSheet.Cells(FirstDataRow - 1, 2).value = dg.Columns(2).HeaderText
                            ' Grid row Irow goes to sheet row Irow + 2.
                            For Irow As Long = 0 To dg.RowCount - 1
                                oSheet.Cells(FirstDataRow + Irow, 1).value = dg.Rows(Irow).Cells(1).Value
                                oSheet.Cells(FirstDataRow + Irow, 2).value = dg.Rows(Irow).Cells(2).Value
                                oSheet.Columns("A:A").EntireColumn.AutoFit
                                oSheet.Columns("B:B").EntireColumn.AutoFit

                                ' This range is one row above the row just written. Irow = 0 gives
                                ' "A1:B1", the header row, and Irow = 1 gives "A2:B2".
                                BorderRange = "A" & CStr(Irow + FirstDataRow - 1) & ":B" & CStr(Irow + FirstDataRow - 1)
                                oSheet.Range(BorderRange).Borders.LineStyle = 1

                            Next
                        End If

                    Case "處置"
                        dg = DataGridView2

                        If dg.RowCount > 0 Then
                            oSheet.Cells(FirstDataRow - 1, 1).value = dg.Columns(1).HeaderText 'FirstDataRow = 2 oSheet.Cells(FirstDataRow - 1, 1) cell 建立 {第一個為行，第二個為行位置}
                            oSheet.Cells(FirstDataRow - 1, 2).value = dg.Columns(2).HeaderText
                            For Irow As Long = 0 To dg.RowCount - 1
                                oSheet.Cells(FirstDataRow + Irow, 1).value = dg.Rows(Irow).Cells(1).Value
                                oSheet.Cells(FirstDataRow + Irow, 2).value = dg.Rows(Irow).Cells(2).Value
                                oSheet.Columns("A:A").EntireColumn.AutoFit
                                oSheet.Columns("B:B").EntireColumn.AutoFit

                                BorderRange = "A" & CStr(Irow + FirstDataRow - 1) & ":B" & CStr(Irow + FirstDataRow - 1)
                                oSheet.Range(BorderRange).Borders.LineStyle = 1
                            Next
                        End If
                End Select

                ' No save dialog is shown; the workbook goes straight to the path chkFile gives
                ' for "Out".
                Filename = chkFile(Type)
                oBook.SaveAs(Filename) '保存工作簿
                oBook.Close() '關閉工作簿
                oBooks.Close() '關閉工作簿容器
                oExcel.Quit() '關閉excel應用程式
                ' The sheet and application COM references are released after Quit, then the
                ' locals are cleared.
                NAR(oSheet)
                NAR(oExcel)
                oSheet = Nothing
                oExcel = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Returns True when the chosen table has at least one row with the given code. On an exception
    ''' it shows the message and returns False, so the import then tries an insert.
    ''' </summary>
    Public Function ChkDB_Da(ByVal Code As String, ByVal type As String) As Boolean
        Dim mySQLstr As String = ""
        Dim Dp As New DataTable

        Dim cmdparams As OleDbParameterCollection

        mySQLstr = " Select * "
        Select Case type
            Case "診斷"
                mySQLstr &= " From ICD10_FL_CM "
            Case "處置"
                mySQLstr &= " From ICD10_FL_PCS "
        End Select
        mySQLstr &= " Where Code=@Code "
        ' The parameter collection comes from a throwaway OleDbCommand. It is filled here and
        ' passed, together with cntxt, to Sql.GetData.
        cmdparams = New OleDbCommand().Parameters
        cmdparams.Add("Code", OleDbType.VarChar)
        cmdparams("Code").Value = Code.Trim
        Try
            Dp = Sql.GetData(mySQLstr, cntxt, cmdparams)
            If Dp.Rows.Count > 0 Then
                ChkDB_Da = True
            Else
                ChkDB_Da = False
            End If
        Catch myError As Exception
            MsgBox(myError.Message, vbCritical, "")
            ChkDB_Da = False
        End Try
    End Function

    ''' <summary>
    ''' Writes row k of Dp into the table chosen by type, matching on its Code. Errors are shown
    ''' here and then rethrown, so the caller's loop stops.
    ''' </summary>
    Public Sub UpDB_Da(ByVal Code As String, ByVal type As String, ByVal Dp As DataTable, Optional ByVal k As Long = 0)
        Dim mySQLstr As String = ""
        Dim cmdparams As OleDbParameterCollection

        mySQLstr = " Update "
        Select Case type
            Case "診斷"
                mySQLstr &= " ICD10_FL_CM "
            Case "處置"
                mySQLstr &= " ICD10_FL_PCS "
        End Select
        mySQLstr &= " Set Code=@Code,Code_Name=@Code_Name Where Code=@Code "

        cmdparams = New OleDbCommand().Parameters
        cmdparams.Add("Code", OleDbType.VarChar)
        cmdparams.Add("Code_Name", OleDbType.VarChar)

        ' Both values are read from row k of Dp, which the import has already trimmed.
        cmdparams("Code").Value = Dp.Rows(k).Item("Code").ToString
        cmdparams("Code_Name").Value = Dp.Rows(k).Item("CodeName").ToString
        Try
            ' ExecuteSQL shows its own error and gives 0; the row's code then fails the import.
            If Sql.ExecuteSQL(cntxt, mySQLstr, cmdparams) = 0 Then Throw New DataException(Dp.Rows(k).Item("Code").ToString)
        Catch myError As Exception
            MsgBox(myError.Message, vbCritical, "")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds row k of Dp as a new record. Type, Dept, Sub_Dept and Number_Str are stored as empty
    ''' strings.
    ''' </summary>
    Public Sub InsDB_Da(ByVal type As String, ByVal Dp As DataTable, Optional ByVal k As Long = 0)
        Dim mySQLstr As String = ""
        Dim cmdparams As OleDbParameterCollection

        mySQLstr = " Insert Into "

        Select Case type
            Case "診斷"
                mySQLstr &= " ICD10_FL_CM "
            Case "處置"
                mySQLstr &= " ICD10_FL_PCS "
        End Select
        mySQLstr &= " (Type,Code,Code_Name,Dept,Sub_Dept,Number_Str) Values('',@Code,@CodeName,'','','') "

        cmdparams = New OleDbCommand().Parameters
        cmdparams.Add("Code", OleDbType.VarChar)
        cmdparams.Add("CodeName", OleDbType.VarChar)
        cmdparams("Code").Value = Dp.Rows(k).Item("Code").ToString
        cmdparams("CodeName").Value = Dp.Rows(k).Item("CodeName").ToString
        Try
            ' A result of 0 from ExecuteSQL becomes a DataException carrying the row's code. It is
            ' shown below and rethrown to the import loop.
            If Sql.ExecuteSQL(cntxt, mySQLstr, cmdparams) = 0 Then Throw New DataException(Dp.Rows(k).Item("Code").ToString)
        Catch myError As Exception
            MsgBox(myError.Message, vbCritical, "")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Releases a COM wrapper and ignores any error, so the cleanup steps after each call still
    ''' run. Setting o to Nothing affects only this ByVal copy; callers clear their own variables.
    ''' </summary>
    Private Sub NAR(ByVal o As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The manual is expected next to the executable.
        Dim AppPath As String = IO.Path.Combine(Application.StartupPath, "操作手冊.pdf")
        If System.IO.File.Exists(AppPath) Then
            ' Mono's shell execute does not reach the desktop's opener, so on Linux xdg-open is called.
            If Environment.OSVersion.Platform = PlatformID.Unix Then Process.Start("xdg-open", """" & AppPath & """") Else Process.Start(AppPath)
        Else
            ' The message box title is the first seven characters of the form's caption.
            MsgBox("找不到檔案。", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
        End If
    End Sub
End Class
