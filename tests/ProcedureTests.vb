''' <summary>
''' Tab 處置, driven through the form's controls and handlers.
''' </summary>
Public Class ProcedureTests
    ''' <summary>
    ''' Opens a fresh window on its own database copy and switches to the procedure tab, index 1.
    ''' </summary>
    Private Function OpenOnProcedures() As Familiar
        Dim f = UI.Open()
        UI.Run(Sub() f.TabControl1.SelectedIndex = 1)
        Return f
    End Function

    ''' <summary>
    ''' Rad5 and Rad_C start checked; every word of the text must occur, so adding endoscopic drops
    ''' the open-approach row, and a blank text only brings up the request for a keyword.
    ''' </summary>
    <Fact>
    Public Sub KeywordSearchMatchesEveryWordOrAsksForOne()
        Dim f = OpenOnProcedures()
        Assert.True(f.Rad5.Checked AndAlso f.Rad_C.Checked)
        UI.Run(Sub()
                   f.Txt2.Text = "appendix"
                   f.But_serch4.PerformClick()
               End Sub)
        Assert.Equal({"0DTJ0ZZ|Resection of Appendix, Open Approach", "0DTJ4ZZ|Resection of Appendix, Percutaneous Endoscopic Approach"}, UI.Cells(f.DataGridView2, 1, 2))
        UI.Run(Sub()
                   f.Txt2.Text = "appendix endoscopic"
                   f.But_serch4.PerformClick()
               End Sub)
        Assert.Equal({"0DTJ4ZZ"}, UI.Cells(f.DataGridView2, 1))
        Dim seen = UI.Run(Sub()
                              f.Txt2.Text = " "
                              f.But_serch4.PerformClick()
                          End Sub)
        Assert.Contains(seen, Function(t) t.Contains("請輸入要查詢的關鍵字"))
    End Sub

    ''' <summary>
    ''' 各科常見處置 up to the picked 處置項目; returns the dialogs seen.
    ''' </summary>
    Private Function PickByDepartment(ByVal f As Familiar, ByVal inpatient As Boolean, ByVal dept As String, ByVal item As String) As List(Of String)
        ' Chk_B1 is checked before Comb8 is set, since setting Comb8 without it asks for a
        ' hospital type and keeps Comb_6 hidden, as the test below shows; FindStringExact gives -1
        ' for a missing name, which leaves that box with no selection.
        Return UI.Run(Sub()
                          f.Rad4.PerformClick()
                          If inpatient Then f.Rad_D.PerformClick()
                          f.Chk_B1.Checked = True
                          f.Comb8.SelectedIndex = f.Comb8.FindStringExact("內科")
                          f.Comb_7.SelectedIndex = f.Comb_7.FindStringExact(dept)
                          f.Comb_6.SelectedIndex = f.Comb_6.FindStringExact(item)
                      End Sub)
    End Function

    ''' <summary>
    ''' An empty dialog list means the search raised no message; the inpatient pick uses a second
    ''' fresh window, so the first pick's choices do not carry over.
    ''' </summary>
    <Fact>
    Public Sub DepartmentSearchListsOutpatientAndInpatientRows()
        Dim f = OpenOnProcedures()
        Assert.Empty(PickByDepartment(f, False, "心臟內科", "Electrocardiogram"))
        Assert.Equal({"4A02X4Z|Measurement of Cardiac Electrical Activity, External Approach"}, UI.Cells(f.DataGridView2, 1, 2))
        Dim g = OpenOnProcedures()
        Assert.Empty(PickByDepartment(g, True, "心臟內科", "Percutaneous transluminal coronary angioplasty"))
        Assert.Equal({"027034Z"}, UI.Cells(g.DataGridView2, 1))
    End Sub

    <Fact>
    Public Sub DepartmentSearchAsksForAHospitalType()
        Dim f = OpenOnProcedures()
        Dim seen = UI.Run(Sub()
                              f.Rad4.PerformClick()
                              f.Comb8.SelectedIndex = 0
                          End Sub)
        Assert.Contains(seen, Function(t) t.Contains("請選擇醫院類型。"))
        Assert.False(f.Comb_6.Visible)
    End Sub

    ''' <summary>
    ''' Clicking column 3 of the first row adds it once; the second click only reports that it
    ''' exists, and the stored row keeps the picked item in Number_Str.
    ''' </summary>
    <Fact>
    Public Sub AddingAProcedureStoresItOnce()
        Dim f = OpenOnProcedures()
        PickByDepartment(f, False, "心臟內科", "Electrocardiogram")
        Dim seen = UI.Run(Sub() UI.ClickCell(f.DataGridView2, 3, 0))
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已加入成功。"))
        seen = UI.Run(Sub() UI.ClickCell(f.DataGridView2, 3, 0))
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已存在資料中。"))
        Assert.Equal({"門診|4A02X4Z|Measurement of Cardiac Electrical Activity, External Approach|Electrocardiogram"},
                     UI.Rows("select Type, Code, Code_Name, Number_Str from ICD10_FL_PCS"))
    End Sub

    ''' <summary>
    ''' The list shows the rows in the reverse of their insert order, the keyword search filters it
    ''' with every word required, and a Yes to the confirmation deletes the single shown row from
    ''' the table.
    ''' </summary>
    <Fact>
    Public Sub MyProceduresListFilterAndDelete()
        Dim f = OpenOnProcedures()
        For Each c In {"0DTJ4ZZ", "0DTJ0ZZ", "5A1D70Z"}
            Call New CM().ExecuteSQL(cntxt, "insert into ICD10_FL_PCS (Type, Code, Code_Name) select '門診', code, longdes from codespcs where code='" & c & "'")
        Next
        UI.Run(Sub() f.Rad6.PerformClick())
        Assert.Equal({"5A1D70Z", "0DTJ0ZZ", "0DTJ4ZZ"}, UI.Cells(f.DataGridView2, 1))
        UI.Run(Sub()
                   f.Txt2.Text = "appendix open"
                   f.But_serch4.PerformClick()
               End Sub)
        Assert.Equal({"0DTJ0ZZ"}, UI.Cells(f.DataGridView2, 1))
        Dim seen = UI.Run(Sub() UI.ClickCell(f.DataGridView2, 3, 0), DialogResult.Yes)
        Assert.Contains(seen, Function(t) t.Contains("該筆資料已成功刪除。"))
        Assert.Equal({"0DTJ4ZZ", "5A1D70Z"}, UI.Rows("select Code from ICD10_FL_PCS order by Code"))
    End Sub

    ''' <summary>
    ''' serch_dept finds the code though it is given in lower case; 0DTJ4ZZ has no department for
    ''' outpatients but has one once Rad_D is checked.
    ''' </summary>
    <Fact>
    Public Sub DepartmentOfAProcedureComesFromTheOutpatientOrHospitalTable()
        Dim f = OpenOnProcedures()
        Dim found = UI.Run(Function() f.serch_dept("4a02x4z", "Measurement of Cardiac Electrical Activity, External Approach"))
        Assert.Equal("心臟內科", found)
        Assert.Equal("", UI.Run(Function() f.serch_dept("0DTJ4ZZ", "Resection of Appendix, Percutaneous Endoscopic Approach")))
        UI.Run(Sub() f.Rad_D.Checked = True)
        Assert.Equal("一般外科", UI.Run(Function() f.serch_dept("0DTJ4ZZ", "Resection of Appendix, Percutaneous Endoscopic Approach")))
    End Sub
End Class
