Imports System.Text.RegularExpressions

Public Class StartTests
    ''' <summary>
    ''' The window is built directly, without UI.Open, and the timer's tick is raised by hand so the
    ''' title already holds the time when it is checked.
    ''' </summary>
    <Fact>
    Public Sub MainWindowOpensOnDiagnosisTabInSearchModeWithTicklingTitle()
        Dim f As Familiar = Nothing
        Dim seen = UI.Run(Sub()
                              f = New Familiar
                              f.Show()
                              UI.Raise(f.Timer1, "OnTick", EventArgs.Empty)
                          End Sub)
        ' The test host's folder holds no database, so the program first says so.
        Assert.Equal(IO.File.Exists(Application.StartupPath & "/ICD10_FL.mdb"), Not seen.Any(Function(t) t.Contains("找不到 ICD10_FL.mdb 資料庫")))
        Assert.Equal({"診斷", "處置"}, f.TabControl1.TabPages.Cast(Of TabPage).Select(Function(p) p.Text).ToArray())
        Assert.Equal(0, f.TabControl1.SelectedIndex)
        Assert.True(f.Rb2.Checked)
        Assert.True(f.Txt_1.Visible AndAlso f.But_Srch.Visible)
        ' The time is matched as two-digit hours, minutes and seconds after the fixed title text.
        Assert.Matches("^常見診斷與處置 \(版本：2\.0\.0\.4\)   現在時間：\d\d:\d\d:\d\d$", f.Text)
    End Sub

    ''' <summary>
    ''' F6 runs the diagnosis search from Txt_1 on the first tab; on the second tab, once Rad4,
    ''' Chk_B1 and Comb8 are set, F5 runs the department search.
    ''' </summary>
    <Fact>
    Public Sub KeysRunTheSearchesOfTheShownTab()
        Dim f = UI.Open()
        UI.Run(Sub()
                   f.Txt_1.Text = "cholera"
                   UI.Raise(f, "OnKeyDown", New KeyEventArgs(Keys.F6))
               End Sub)
        Assert.Equal({"A00.0", "A00.9"}, UI.Cells(f.DataGridView1, 1))
        UI.Run(Sub()
                   f.TabControl1.SelectedIndex = 1
                   f.Rad4.PerformClick()
                   f.Chk_B1.Checked = True
                   f.Comb8.SelectedIndex = 0
                   UI.Raise(f, "OnKeyDown", New KeyEventArgs(Keys.F5))
               End Sub)
        Assert.Equal({"4A02X4Z", "4A12X4Z", "5A1D70Z"}, UI.Cells(f.DataGridView2, 1))
    End Sub

    ''' <summary>
    ''' With no manual file beside the program, Button7 reports the file as missing.
    ''' </summary>
    <Fact>
    Public Sub ManualMissingBesideTheProgramSaysSo()
        Dim f = UI.Open()
        Dim seen = UI.Run(Sub() f.Button7.PerformClick())
        Assert.Contains(seen, Function(t) t.Contains("找不到檔案。"))
    End Sub

    ''' <summary>
    ''' The sorter puts "with" first, then "with weight of", then infant and newborn by text;
    ''' children go by ImageKey, so keys 1, 2, 4 come out in that order where sorting their texts
    ''' would give 4, 2, 1.
    ''' </summary>
    <Fact>
    Public Sub SorterPutsWithNodesFirstAndWeightChildrenByImageKey()
        Dim tree As New TreeView
        Dim weight As New TreeNode("with weight of")
        weight.Nodes.Add(New TreeNode("500-749 grams") With {.ImageKey = "2"})
        weight.Nodes.Add(New TreeNode("1000-1249 grams") With {.ImageKey = "4"})
        weight.Nodes.Add(New TreeNode("less than 500 grams") With {.ImageKey = "1"})
        tree.Nodes.AddRange({New TreeNode("newborn"), New TreeNode("infant"), weight, New TreeNode("with")})
        tree.TreeViewNodeSorter = New SorterClass
        tree.Sort()
        Dim top = tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray()
        Assert.Equal({"with", "with weight of", "infant", "newborn"}, top)
        Assert.Equal({"1", "2", "4"}, weight.Nodes.Cast(Of TreeNode).Select(Function(n) n.ImageKey).ToArray())
    End Sub
End Class
