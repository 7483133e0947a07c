''' <summary>
''' Tab 診斷, driven through the form's controls and handlers.
''' </summary>
Public Class DiagnosisTests
    <Fact>
    Public Sub KeywordSearchMatchesEveryWordAndRangeNarrowsIt()
        Dim f = UI.Open()
        UI.Run(Sub()
                   ' The box's words are in a different case from the description, so the expected
                   ' match also shows that case is ignored.
                   f.Txt_1.Text = "cholera unspecified"
                   f.But_Srch.PerformClick()
               End Sub)
        ' Columns 1 and 2 hold the code and its description.
        Assert.Equal({"A00.9|Cholera, unspecified"}, UI.Cells(f.DataGridView1, 1, 2))
        ' The status text counts the rows found, here 1.
        Assert.Equal("搜尋完畢,共有: 1 筆", f.ToolStripStatusLabel1.Text)
        Dim seen = UI.Run(Sub()
                              ' Alone, "unspecified" matches more than one chapter, and picking a
                              ' chapter in Cob_Type then narrows the list to the two A codes.
                              f.Txt_1.Text = "unspecified"
                              f.But_Srch.PerformClick()
                              f.Cob_Type.SelectedIndex = f.Cob_Type.FindStringExact("Certain infectious and parasitic diseases")
                          End Sub)
        ' The dialog texts are put in the failure message so a failing run shows what appeared.
        Assert.True(seen.Count = 0, String.Join(vbLf, seen))
        Assert.True(f.Cob_Type.Visible)
        Assert.Equal({"A00.9", "A41.9"}, UI.Cells(f.DataGridView1, 1))
    End Sub

    <Fact>
    Public Sub KeywordSearchSaysWhenTheBoxIsEmptyOrNothingMatches()
        Dim f = UI.Open()
        ' The box is still empty on a fresh form, so the search should only prompt.
        Dim seen = UI.Run(Sub() f.But_Srch.PerformClick())
        Assert.Contains(seen, Function(t) t.Contains("請輸入要查詢的關鍵字"))
        seen = UI.Run(Sub()
                          ' Cholera and sepsis each match a code but no description has both
                          ' words, so every word must match.
                          f.Txt_1.Text = "cholera sepsis"
                          f.But_Srch.PerformClick()
                      End Sub)
        Assert.Contains(seen, Function(t) t.Contains("搜尋無資料...."))
        Assert.Equal(0, f.DataGridView1.RowCount)
    End Sub

    ''' <summary>
    ''' 各科常見診斷 up to the picked 診斷; returns the dialogs seen.
    ''' </summary>
    Private Function PickByDepartment(ByVal f As Familiar, ByVal inpatient As Boolean, ByVal dept As String, ByVal diagnosis As String) As List(Of String)
        Return UI.Run(Sub()
                          ' The order matters, because each list is filled from the choices made
                          ' before it, and no hospital type at all brings a prompt instead.
                          f.Rb1.PerformClick()
                          If inpatient Then f.Rad_B.PerformClick()
                          f.Chk_Center.Checked = True
                          f.Comb1.SelectedIndex = f.Comb1.FindStringExact("內科")
                          f.Comb_2.SelectedIndex = f.Comb_2.FindStringExact(dept)
                          f.Comb_1.SelectedIndex = f.Comb_1.FindStringExact(diagnosis)
                      End Sub)
    End Function

    <Fact>
    Public Sub DepartmentSearchListsTheDiagnosisRowsOfOutpatientAndInpatient()
        Dim f = UI.Open()
        ' An empty list of texts means no dialog appeared.
        Assert.Empty(PickByDepartment(f, False, "心臟內科", "Raynaud's syndrome"))
        ' The picked item, "Raynaud's syndrome", differs from the stored description, which is
        ' shown in full next to the department and code.
        Assert.Equal({"心臟內科|I73.00|Raynaud's syndrome without gangrene"}, UI.Cells(f.DataGridView1, 0, 1, 2))
        ' A second form starts without the first one's choices, so only the inpatient switch
        ' differs.
        Dim g = UI.Open()
        Assert.Empty(PickByDepartment(g, True, "心臟內科", "Raynaud's syndrome"))
        Assert.Equal({"I73.00"}, UI.Cells(g.DataGridView1, 1))
    End Sub

    <Fact>
    Public Sub DepartmentListsFollowTheHospitalTypes()
        Dim f = UI.Open()
        Dim seen = UI.Run(Sub()
                              ' No hospital type is checked yet, so picking a group is refused.
                              f.Rb1.PerformClick()
                              f.Comb1.SelectedIndex = 0
                          End Sub)
        Assert.Contains(seen, Function(t) t.Contains("請選擇醫院類型。"))
        UI.Run(Sub()
                   f.chk_base.Checked = True
                   f.Comb1.SelectedIndex = f.Comb1.FindStringExact("內科")
               End Sub)
        ' No department is picked yet, so 診斷 lists every department's items of that type.
        Assert.Equal({"心臟內科", "腎臟內科"}, f.Comb_2.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
        ' Under chk_base only one diagnosis is listed, unlike the two kidney and heart items that
        ' Chk_Center offers.
        Assert.Equal({"Chronic kidney disease, unspecified"}, f.Comb_1.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray())
    End Sub

    <Fact>
    Public Sub CodeDetailShowsTheCodeItsParentsNotesAndMark()
        Dim f = UI.Open()
        UI.Run(Sub()
                   f.Txt_1.Text = "sepsis"
                   f.But_Srch.PerformClick()
               End Sub)
        Dim shown As frmContent = Nothing
        Dim desc = "", excludes = "", mark = "", styles = ""
        ' A click on the description opens the row's code too.
        UI.Run(Sub() UI.ClickCell(f.DataGridView1, 2, 0), look:=Sub(d)
                                                                 shown = TryCast(d, frmContent)
                                                                 desc = shown.txtDesc1.Text
                                                                 excludes = shown.txtex11.Text
                                                                 mark = If(shown.Label4.Visible, shown.Label4.Text, "")
                                                                 ' The last letter of each entry carries that entry's style.
                                                                 For Each entry In {"Septicemia NOS", "A41 : Other sepsis"}
                                                                     ' This selects the entry's last character: for
                                                                     ' "Septicemia NOS", 14 long, it is the S at its
                                                                     ' start plus 13.
                                                                     shown.txtDesc1.Select(desc.IndexOf(entry) + entry.Length - 1, 1)
                                                                     styles &= shown.txtDesc1.SelectionFont.Bold & " "
                                                                 Next
                                                             End Sub)
        Assert.Equal("A41.9", shown.txtCode1.Text)
        Assert.Contains("A41.9 : Sepsis, unspecified organism", desc)
        Assert.Contains("Septicemia NOS", desc)
        Assert.Contains("A41 : Other sepsis", desc)
        Assert.Contains("A41 : neonatal (P36.-)", excludes)
        Assert.Equal("MCC", mark)
        ' The expected styles say the inclusion note is plain and the parent heading A41 is bold.
        Assert.Equal("False True ", styles)
    End Sub

    <Fact>
    Public Sub AddingFromKeywordSearchStoresTheRowOnce()
        Dim f = UI.Open()
        UI.Run(Sub()
                   f.Txt_1.Text = "cholera unspecified"
                   f.But_Srch.PerformClick()
               End Sub)
        ' Column 4 is the add button, so a second click on the same row must find it already
        ' stored.
        Dim seen = UI.Run(Sub() UI.ClickCell(f.DataGridView1, 4, 0))
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已加入成功。"))
        seen = UI.Run(Sub() UI.ClickCell(f.DataGridView1, 4, 0))
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已存在資料庫中。"))
        ' A keyword search leaves the department fields empty, and without Rad_B the type is 門診.
        Assert.Equal({"門診|A00.9|Cholera, unspecified|||"}, UI.Rows("select Type, Code, Code_Name, Dept, Sub_Dept, Number_Str from ICD10_FL_CM"))
    End Sub

    <Fact>
    Public Sub AddingFromDepartmentSearchStoresTheDepartmentBoxes()
        Dim f = UI.Open()
        PickByDepartment(f, True, "腎臟內科", "Acute kidney failure, unspecified")
        UI.Run(Sub() UI.ClickCell(f.DataGridView1, 4, 0))
        ' Rad_B makes the type 住院, and Number_Str keeps the diagnosis item picked in Comb_1.
        Assert.Equal({"住院|N17.9|Acute kidney failure, unspecified|腎臟內科|Acute kidney failure, unspecified"}, UI.Rows("select Type, Code, Code_Name, Dept, Number_Str from ICD10_FL_CM"))
    End Sub

    Private Sub Store(ByVal ParamArray codes() As String)
        For Each c In codes
            ' Single requires exactly one description per code.
            Dim desc = UI.Rows("select engdesc from ICD10_desc where code='" & c & "'").Single()
            ' Only type, code and description are set, as a keyword-search add leaves them.
            Call New CM().ExecuteSQL(cntxt, "insert into ICD10_FL_CM (Type, Code, Code_Name) values ('門診', '" & c & "', '" & desc & "')")
        Next
    End Sub

    <Fact>
    Public Sub MyDiagnosesListFilterOpenAndDelete()
        Dim f = UI.Open()
        Store("N17.9", "A00.9", "A41.9")
        UI.Run(Sub() f.Rb3.PerformClick())
        ' The list shows the rows in the order they were stored, not sorted by code.
        Assert.Equal({"N17.9", "A00.9", "A41.9"}, UI.Cells(f.DataGridView1, 1))
        UI.Run(Sub()
                   ' Reversed words with a double space still match A00.9 alone, so order and
                   ' extra spaces don't matter.
                   f.Txt_1.Text = "unspecified  cholera"
                   f.But_Srch.PerformClick()
               End Sub)
        Assert.Equal({"A00.9|Cholera, unspecified"}, UI.Cells(f.DataGridView1, 1, 2))
        Dim code = ""
        ' A click on column 1 opens the detail of the filtered row.
        UI.Run(Sub() UI.ClickCell(f.DataGridView1, 1, 0), look:=Sub(d) code = DirectCast(d, frmContent).txtCode1.Text)
        Assert.Equal("A00.9", code)
        ' Answering No to the delete question must leave all three rows.
        UI.Run(Sub() UI.ClickCell(f.DataGridView1, 4, 0), DialogResult.No)
        Assert.Equal(3, UI.Rows("select Code from ICD10_FL_CM").Count)
        Dim seen = UI.Run(Sub() UI.ClickCell(f.DataGridView1, 4, 0), DialogResult.Yes)
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已成功刪除!"))
        ' After Yes, only the filtered row, A00.9, is gone.
        Assert.Equal({"A41.9", "N17.9"}, UI.Rows("select Code from ICD10_FL_CM order by Code"))
    End Sub

    <Fact>
    Public Sub UpdatingACodeOfMyListSaysWhetherItWasThere()
        Dim f = UI.Open()
        Store("A00.9")
        Dim seen = UI.Run(Sub()
                              f.Rb3.PerformClick()
                              ' The update changes only the description and keeps the stored type.
                              f.InsDel_data("更新", "A00.9", "Cholera NOS")
                          End Sub)
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已更新成功!"))
        Assert.Equal({"門診|Cholera NOS"}, UI.Rows("select Type, Code_Name from ICD10_FL_CM where Code='A00.9'"))
        ' B99 is not in the list, so nothing is updated and the failure text is expected.
        seen = UI.Run(Sub() f.InsDel_data("更新", "B99", "none"))
        Assert.Contains(seen, Function(t) t.Contains("該筆資料更新失敗....。"))
    End Sub
End Class
