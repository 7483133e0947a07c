''' <summary>
''' 資料處理: my lists to and from text files, and ExcelData on the Excel stand-in.
''' </summary>
Public Class ListFileTests
    ''' <summary>
    ''' Clicks an export button and answers the save dialog with reply; OK takes the file name the
    ''' program gives. Returns the file's path and the dialogs' texts.
    ''' </summary>
    Private Function Export(ByVal f As Familiar, ByVal button As Button, ByRef seen As List(Of String), Optional ByVal reply As DialogResult = DialogResult.OK) As String
        ' The look step runs before the reply is set, so on OK it presses the accept button and
        ' the save dialog takes the name the program filled in; on other replies nothing is
        ' pressed, so no name is taken.
        seen = UI.Run(Sub() button.PerformClick(), reply, Sub(d) If reply = DialogResult.OK AndAlso d.AcceptButton IsNot Nothing Then d.AcceptButton.PerformClick())
        ' Read once the click has returned; a cancelled export leaves it empty, as the first
        ' assertion on it checks.
        Return f.SaveFileDialog1.FileName
    End Function

    ''' <summary>
    ''' Clicks an import button and picks file in the open dialog. Returns the dialogs' texts.
    ''' </summary>
    Private Function Import(ByVal f As Familiar, ByVal button As Button, ByVal file As String) As List(Of String)
        ' Every dialog is answered Cancel; only the one whose title equals the open dialog's Title
        ' first gets file put into its FileName, so later message boxes are simply closed and
        ' their texts returned.
        Return UI.Run(Sub() button.PerformClick(), DialogResult.Cancel, Sub(d) If d.Text = f.OpenFileDialog1.Title Then f.OpenFileDialog1.FileName = file)
    End Function

    ''' <summary>
    ''' Round trip of the diagnosis list: three rows are exported, then the table and file are
    ''' altered so the import must both rename a kept code and add back a deleted one.
    ''' </summary>
    <Fact>
    Public Sub MyDiagnosesExportAndImportBackWhole()
        Dim f = UI.Open()
        For Each c In {"A00.9|Cholera, unspecified", "I10|Essential (primary) hypertension", "N17.9|Acute kidney failure, unspecified"}
            Call New CM().ExecuteSQL(cntxt, "insert into ICD10_FL_CM (Type, Code, Code_Name) values ('門診', '" & c.Split("|"c)(0) & "', '" & c.Split("|"c)(1) & "')")
        Next
        UI.Run(Sub() f.Rb3.PerformClick())
        Dim seen As List(Of String) = Nothing
        ' A cancelled save dialog writes nothing and reports nothing.
        Assert.Equal("", Export(f, f.Button2, seen, DialogResult.Cancel))
        Assert.DoesNotContain(seen, Function(t) t.Contains("文字檔 匯出處理完成"))
        Dim file = Export(f, f.Button2, seen)
        Assert.Contains(seen, Function(t) t.Contains("文字檔 匯出處理完成"))
        ' The expected order is not code order, so this pins the order the export writes; blank
        ' lines are dropped so a trailing line break does not count.
        Assert.Equal({"N17.9|Acute kidney failure, unspecified", "A00.9|Cholera, unspecified", "I10|Essential (primary) hypertension"},
                     IO.File.ReadAllLines(file).Where(Function(l) l <> "").ToArray())
        ' Removing I10 makes the import below insert it, while A00.9 and N17.9 stay to be matched.
        Call New CM().ExecuteSQL(cntxt, "delete from ICD10_FL_CM where Code='I10'")
        Dim changed = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        IO.File.WriteAllText(changed, IO.File.ReadAllText(file).Replace("Cholera, unspecified", "Cholera NOS"))
        Import(f, f.Button1, changed)
        ' A00.9 now carries the name from the file, I10 is back, and no code appears twice.
        Assert.Equal({"A00.9|Cholera NOS", "I10|Essential (primary) hypertension", "N17.9|Acute kidney failure, unspecified"},
                     UI.Rows("select Code, Code_Name from ICD10_FL_CM order by Code"))
        ' A file of a name imported before: the earlier copy is kept and read again.
        IO.File.WriteAllText(changed, "A00.9|Cholera")
        Assert.Contains(Import(f, f.Button1, changed), Function(t) t.Contains("文字檔匯入處理完成"))
        ' The name stays Cholera NOS rather than the new file's Cholera, and the grid still shows
        ' the three rows.
        Assert.Equal("A00.9|Cholera NOS", UI.Rows("select Code, Code_Name from ICD10_FL_CM order by Code")(0))
        Assert.Equal(3, f.DataGridView1.RowCount)
    End Sub

    ''' <summary>
    ''' Same round trip for procedures on the second tab, with names taken from the codespcs table's
    ''' longdes.
    ''' </summary>
    <Fact>
    Public Sub MyProceduresExportAndImportBackWhole()
        Dim f = UI.Open()
        UI.Run(Sub() f.TabControl1.SelectedIndex = 1)
        For Each c In {"0DTJ4ZZ", "0DTJ0ZZ", "5A1D70Z"}
            Call New CM().ExecuteSQL(cntxt, "insert into ICD10_FL_PCS (Type, Code, Code_Name) select '門診', code, longdes from codespcs where code='" & c & "'")
        Next
        UI.Run(Sub() f.Rad6.PerformClick())
        Dim seen As List(Of String) = Nothing
        Dim file = Export(f, f.Button5, seen)
        Assert.Equal(3, IO.File.ReadAllLines(file).Count(Function(l) l <> ""))
        Call New CM().ExecuteSQL(cntxt, "delete from ICD10_FL_PCS where Code='0DTJ4ZZ'")
        Dim changed = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".txt")
        ' A title line without a pipe is skipped, and the last line is read though no line break ends it.
        IO.File.WriteAllText(changed, "我的常見處置" & vbCrLf & IO.File.ReadAllText(file).Replace("Open Approach", "Open").TrimEnd())
        Import(f, f.Button6, changed)
        ' The title line adds no row, 0DTJ0ZZ takes the shortened name, and 0DTJ4ZZ, the deleted
        ' code, comes back from the last line.
        Assert.Equal({"0DTJ0ZZ|Resection of Appendix, Open", "0DTJ4ZZ|Resection of Appendix, Percutaneous Endoscopic Approach", "5A1D70Z|Performance of Urinary Filtration, Intermittent, Less than 6 Hours Per Day"},
                     UI.Rows("select Code, Code_Name from ICD10_FL_PCS order by Code"))
    End Sub

    ''' <summary>
    ''' With nothing inserted the list is empty, so the export stops at its own message and no
    ''' dialog with Save in its texts is opened.
    ''' </summary>
    <Fact>
    Public Sub ExportOfAnEmptyListSaysSo()
        Dim f = UI.Open()
        Dim seen = UI.Run(Sub()
                              f.Rb3.PerformClick()
                              f.Button2.PerformClick()
                          End Sub)
        Assert.Contains(seen, Function(t) t.Contains("尚無資料可匯出"))
        Assert.DoesNotContain(seen, Function(t) t.Contains("Save"))
    End Sub

    <Fact>
    Public Sub ExcelExportReadsBackAsTheSameRows()
        Dim f = UI.Open()
        Call New CM().ExecuteSQL(cntxt, "insert into ICD10_FL_CM (Type, Code, Code_Name) values ('門診', 'I10', 'Essential (primary) hypertension'), ('門診', 'A00.9', 'Cholera, unspecified')")
        Call New CM().ExecuteSQL(cntxt, "insert into ICD10_FL_PCS (Type, Code, Code_Name) values ('門診', '0DTJ4ZZ', 'Resection of Appendix, Percutaneous Endoscopic Approach')")
        For Each type In {"診斷", "處置"}
            Dim table = If(type = "診斷", "ICD10_FL_CM", "ICD10_FL_PCS")
            Dim before = UI.Rows("select Code, Code_Name from " & table & " order by Code")
            Dim out = IO.Path.GetFullPath("TXTData/Out")
            ' Files already present are noted so that Single below finds only the workbook this
            ' export made; a missing folder counts as none.
            Dim known = If(IO.Directory.Exists(out), IO.Directory.GetFiles(out), {})
            UI.Run(Sub()
                       ' In a single-line If the part after the colon belongs to Else, so the
                       ' procedure case both switches tab and clicks Rad6.
                       If type = "診斷" Then f.Rb3.PerformClick() Else f.TabControl1.SelectedIndex = 1 : f.Rad6.PerformClick()
                       f.ExcelData("Out", "Sheet1", type)
                   End Sub)
            Dim book = IO.Directory.GetFiles(out).Except(known).Single()
            Call New CM().ExecuteSQL(cntxt, "delete from " & table)
            Dim seen = UI.Run(Sub() f.ExcelData("IN", "Sheet1", type, book))
            Assert.Contains(seen, Function(t) t.Contains("Excecl匯入處理完成"))
            Assert.Equal(before, UI.Rows("select Code, Code_Name from " & table & " order by Code"))
        Next
    End Sub
End Class
