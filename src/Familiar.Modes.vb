' Sets up and switches the search modes of the Familiar form, a WinForms window whose two tabs
' each show a grid of codes. On load, it checks for the ICD10_FL.mdb database beside the
' executable. Start_Data then resets the first tab to free-text search and builds the grid columns
' through CreateBatchViewHeader. The radio buttons Rb1, Rb2 and Rb3 pick one of three first-tab
' modes: their Click handlers show the chosen mode's controls, their CheckedChanged handlers hide
' them when the mode is left, and Clern1 runs along the way. F5 and F6 run the current tab's
' search buttons, while Escape, like disposal, ends the application.
Partial Public Class Familiar
    Inherits System.Windows.Forms.Form

    Friend WithEvents chk_base As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_B4 As System.Windows.Forms.CheckBox
    Friend WithEvents Comb1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Comb8 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Rb2_CheckedChanged and Rb3_Click empty this combo's DataSource, ValueMember and items, so no
    ''' list from an earlier mode survives a switch.
    ''' </summary>
    Friend WithEvents Cob_Type As System.Windows.Forms.ComboBox
    Friend WithEvents Button7 As System.Windows.Forms.Button

    ''' <summary>
    ''' A missing database only raises a message; start-up carries on into Start_Data regardless.
    ''' </summary>
    Private Sub Familiar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If System.IO.File.Exists(Application.StartupPath + "\ICD10_FL.mdb") = False Then
            MsgBox("找不到 ICD10_FL.mdb 資料庫")
        End If
        Call Start_Data()
    End Sub

    ''' <summary>
    ''' Returns the form to its first-tab default: free-text search with Txt_1 and But_Srch, all
    ''' combos and group boxes hidden, and Rad_A selected.
    ''' </summary>
    Sub Start_Data()
        AutoSizeMode = Windows.Forms.AutoSizeMode.GrowOnly
        MaximizeBox = False

        DataGridView1.Refresh()
        DataGridView2.Refresh()

        DataGridView1.ForeColor = Color.Black
        DataGridView2.ForeColor = Color.Black

        ' Columns are built for whichever tab is selected at this moment, because SelectedIndex is
        ' reset only after this call.
        CreateBatchViewHeader()

        TabControl1.SelectedIndex = 0

        ToolStripStatusLabel1.Text = ""
        ToolStripStatusLabel2.Visible = False
        ToolStripStatusLabel3.Visible = False
        '-------------------------------------------------------------------------------- TabPage1----------
        But_Srch.Visible = True
        Txt_1.Text = ""
        Txt_1.Visible = True
        Label1.Visible = False
        Comb1.Visible = False
        Label7.Visible = False
        Comb_2.Visible = False
        Label2.Visible = False
        Comb_1.Visible = False
        But_Srch2.Visible = False

        GroupBox7.Visible = False
        GroupBox6.Visible = False
        GroupBox11.Visible = False

        ' Rad_A is the default sub-choice, and Rb1_Click forces the same choice each time Rb1 is
        ' entered.
        Rad_A.Checked = True : Rad_B.Checked = False

        ' Comb1 is filled here while still hidden, so it already holds data when Rb1 shows it.
        Call GetData_Combo(Comb1)

        ' Rb3_Click puts it in GroupBox6's place when it shows this group.
        GroupBox11.Location = New Point(648, 65)
        GroupBox11.Visible = False
        Cob_Type.Visible = False
        Style.Visible = False
    End Sub

    Private Sub Familiar_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Timer1.Dispose()
        ' Mono raises Disposed again on a nested Dispose (.NET ignores it), so the handler is detached first.
        RemoveHandler Me.Disposed, AddressOf Familiar_Disposed
        Me.Dispose()
        End
    End Sub

    ''' <summary>
    ''' F5 runs the second search button of the current tab and F6 the first, each only when that
    ''' button is enabled, by calling its handler directly with a dummy sender; F4 is caught but
    ''' does nothing.
    ''' </summary>
    Private Sub Familiar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F5
                Select Case TabControl1.SelectedIndex
                    Case 0
                        If But_Srch2.Enabled Then But_Srch2_Click(0, EventArgs.Empty)
                    Case 1
                        If But_Srch3.Enabled Then But_Srch3_Click(0, EventArgs.Empty)
                End Select
            Case Keys.F6
                Select Case TabControl1.SelectedIndex
                    Case 0
                        If But_Srch.Enabled Then But_Srch_Click(0, EventArgs.Empty)
                    Case 1
                        If But_serch4.Enabled Then But_serch4_Click(0, EventArgs.Empty)
                End Select
            Case Keys.F4

            ' Escape goes through the disposal handler, so it disposes the form and ends the whole
            ' application rather than just closing this window.
            Case Keys.Escape
                If e.KeyCode = Keys.Escape Then
                    Call Familiar_Disposed(0, EventArgs.Empty)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Rb1 mode shows Label1 with Comb1 plus GroupBox7 and GroupBox6, keeps Comb_2, Comb_1 and
    ''' But_Srch2 hidden, and forces Rad_A as the sub-choice.
    ''' </summary>
    Private Sub Rb1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb1.Click
        If Rb1.Checked Then
            Rb2.Checked = False : Rb3.Checked = False

            Label1.Visible = True : Comb1.Visible = True
            Label7.Visible = False : Comb_2.Visible = False
            Label2.Visible = False : Comb_1.Visible = False
            But_Srch2.Visible = False

            GroupBox7.Visible = True

            If Rad_A.Checked = False Then
                Rad_B.Checked = False
                Rad_A.Checked = True
            End If

            GroupBox6.Visible = True
            GroupBox11.Visible = False
        End If

        ' Clern1 sits outside the If, so it runs on every click of Rb1.
        Call Clern1()
    End Sub

    ''' <summary>
    ''' On leaving Rb1, Comb1 is reloaded and Comb_2_Click is invoked directly with a dummy sender;
    ''' Clern1 runs on both check and uncheck, so a mode switch clears twice.
    ''' </summary>
    Private Sub Rb1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb1.CheckedChanged
        If Rb1.Checked = False Then
            Call GetData_Combo(Comb1)
            Call Comb_2_Click(0, EventArgs.Empty)
        End If
        Call Clern1()
    End Sub

    ''' <summary>
    ''' Rb2 mode is plain free-text search, the same layout Start_Data sets up.
    ''' </summary>
    Private Sub Rb2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb2.Click
        If Rb2.Checked Then
            Rb1.Checked = False : Rb3.Checked = False

            But_Srch.Visible = True
            Txt_1.Text = ""
            Txt_1.Visible = True
            Label1.Visible = False
            Comb1.Visible = False
            Label7.Visible = False
            Comb_2.Visible = False
            Label2.Visible = False
            Comb_1.Visible = False

            But_Srch2.Visible = False

            GroupBox7.Visible = False
            GroupBox6.Visible = False
            GroupBox11.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Leaving Rb2 hides the text search and empties Cob_Type; DataSource is detached before
    ''' Items.Clear because WinForms refuses to clear the items of a bound combo.
    ''' </summary>
    Private Sub Rb2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb2.CheckedChanged
        If Rb2.Checked = False Then
            But_Srch.Visible = False
            Txt_1.Text = ""
            Txt_1.Visible = False
            Cob_Type.Visible = False
            Style.Visible = False
            Cob_Type.DataSource = Nothing
            Cob_Type.ValueMember = ""
            Cob_Type.Items.Clear()
        End If
        Call Clern1()
    End Sub

    ''' <summary>
    ''' Rb3 mode keeps free-text search but replaces GroupBox6 with GroupBox11 in the same spot. It
    ''' then calls GetMyData after Clern1 on every click.
    ''' </summary>
    Private Sub Rb3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb3.Click
        If Rb3.Checked Then
            Rb2.Checked = False : Rb1.Checked = False

            But_Srch.Visible = True
            Txt_1.Text = ""
            Txt_1.Visible = True
            Label1.Visible = False
            Comb1.Visible = False
            Label7.Visible = False
            Comb_2.Visible = False
            Label2.Visible = False
            Comb_1.Visible = False
            But_Srch2.Visible = False

            But_Srch2.Visible = False
            GroupBox7.Visible = False
            GroupBox6.Visible = False
            ' Copying the location makes both group boxes share one place on screen, with only one
            ' of them visible at a time.
            GroupBox11.Location = GroupBox6.Location
            GroupBox11.Visible = True
            Cob_Type.DataSource = Nothing
            Cob_Type.ValueMember = ""
            Cob_Type.Text = ""
            Cob_Type.Items.Clear()
        End If

        Call Clern1()
        Call GetMyData()
    End Sub

    ''' <summary>
    ''' Leaving Rb3 hides the text search and GroupBox11; unlike the other two modes, Clern1 here
    ''' runs only when the button becomes unchecked.
    ''' </summary>
    Private Sub Rb3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb3.CheckedChanged
        If Rb3.Checked = False Then
            But_Srch.Visible = False
            Txt_1.Text = ""
            Txt_1.Visible = False
            GroupBox11.Visible = False

            Call Clern1()
        End If
    End Sub

    ''' <summary>
    ''' Under Rb1, a sub-choice change hides the deeper combos and reloads Comb1; under Rb2 only the
    ''' text is cleared; under Rb3 nothing changes beyond the Clern1 call.
    ''' </summary>
    Private Sub Rad_A_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rad_A.Click
        If Rb1.Checked And Rad_A.Checked Then
            Label2.Visible = False : Comb_1.Visible = False
            But_Srch2.Visible = False
            Label7.Visible = False : Comb_2.Visible = False
            Call GetData_Combo(Comb1)

        ElseIf Rb3.Checked And Rad_A.Checked Then

        ElseIf Rb2.Checked And Rad_A.Checked Then
            Txt_1.Text = ""

        End If
        Call Clern1()
    End Sub

    ''' <summary>
    ''' Mirrors Rad_A_Click for the second sub-choice, so the same steps run whichever of the two is
    ''' clicked.
    ''' </summary>
    Private Sub Rad_B_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rad_B.Click
        If Rb1.Checked And Rad_B.Checked Then
            Label2.Visible = False : Comb_1.Visible = False
            But_Srch2.Visible = False
            Label7.Visible = False : Comb_2.Visible = False
            Call GetData_Combo(Comb1)

        ElseIf Rb3.Checked And Rad_B.Checked Then

        ElseIf Rb2.Checked And Rad_B.Checked Then
            Txt_1.Text = ""
        End If
        Call Clern1()
    End Sub

    ''' <summary>
    ''' Rebuilds the columns of the grid on the selected tab only: four text columns on tab 0 and
    ''' three on tab 1, plus a trailing button column. Each new column is inserted at index 0 while
    ''' i counts down, so the last one configured ends up first. On tab 0, i runs 3, 2, 1, 0, giving
    ''' the order Dept, Code, content, icd9, with the button column at index 4.
    ''' </summary>
    Private Sub CreateBatchViewHeader()
        Dim gridColumn As New DataGridViewColumn
        Dim i As Integer = 0
        ' The starting i is the highest column slot, and Clear makes a repeated call start from an
        ' empty grid instead of stacking new columns onto old ones.
        Select Case TabControl1.SelectedIndex
            Case 0 : i = 3 : DataGridView1.Columns.Clear()
            Case 1 : i = 2 : DataGridView2.Columns.Clear()
        End Select

        Do While i >= 0
            Select Case TabControl1.SelectedIndex
                Case 0
                    DataGridView1.Columns.Insert(0, New DataGridViewTextBoxColumn)
                    ' Item(0) is the column just inserted, so gridColumn always refers to the
                    ' newest one.
                    gridColumn = DataGridView1.Columns.Item(0)

                Case 1
                    DataGridView2.Columns.Insert(0, New DataGridViewTextBoxColumn)
                    gridColumn = DataGridView2.Columns.Item(0)

            End Select
            ' Each column's Name equals its DataPropertyName, so both must match the field names
            ' of whatever table is bound to the grid later.
            Select Case i
                ' icd9 and Dept are built as hidden columns: present for binding but never shown.
                Case 3
                    With gridColumn
                        .Name = "icd9"
                        .DataPropertyName = "icd9"
                        .HeaderText = "診斷"
                        .Width = 160
                        .Visible = False
                    End With
                Case 2
                    With gridColumn
                        Select Case TabControl1.SelectedIndex
                            Case 0
                                ' The content column binds to Code_Name in Rb3 mode and to engdesc
                                ' otherwise; the choice is fixed when the columns are built, so a
                                ' later mode change only takes effect once this method runs again.
                                If Rb3.Checked = False Then
                                    .Name = "engdesc"
                                    .DataPropertyName = "engdesc"
                                Else
                                    .Name = "Code_Name"
                                    .DataPropertyName = "Code_Name"
                                End If
                            Case 1
                                .Name = "eng"
                                .DataPropertyName = "eng"
                        End Select
                        .HeaderText = "內容"
                        .Width = 590
                        .Visible = True
                        .DefaultCellStyle.Font = New Font("Times New Roman", 12, FontStyle.Regular)
                    End With
                Case 1
                    With gridColumn
                        .ReadOnly = True
                        .Name = "Code"
                        ' Both tabs get the same read-only Code column; only the header text
                        ' differs.
                        Select Case TabControl1.SelectedIndex
                            Case 0
                                .HeaderText = "診斷碼(Code)"
                            Case 1
                                .HeaderText = "處置碼(Code)"
                        End Select

                        .DataPropertyName = "Code"
                        .Width = 160
                        .Visible = True
                        .DefaultCellStyle.Font = New Font("Times New Roman", 12, FontStyle.Regular)

                    End With
                Case 0
                    With gridColumn
                        .ReadOnly = True
                        .Name = "Dept"
                        .HeaderText = "科別"
                        .DataPropertyName = "Dept"
                        .Width = 160
                        .Visible = False
                    End With
                Case Else
                    With gridColumn
                        .Name = ""
                        .HeaderText = ""
                        .DataPropertyName = ""
                        .Visible = False
                    End With
            End Select
            i = i - 1
        Loop
        ' The button column is added after the loop, so it always follows the text columns. Its
        ' label and colour follow the mode: "加入" on yellow for Rb1/Rb2 or Rad4/Rad5, "刪除" on red
        ' for Rb3 or Rad6, and neither is set when no listed button is checked.
        Select Case TabControl1.SelectedIndex
            Case 0
                Dim b_gridColumn As New DataGridViewButtonColumn
                DataGridView1.Columns.Add(b_gridColumn)

                b_gridColumn.HeaderText = "我的常見診斷"
                b_gridColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                b_gridColumn.FlatStyle = FlatStyle.System   'System Standard
                If Rb1.Checked Or Rb2.Checked Then
                    b_gridColumn.Text = "加入"
                    b_gridColumn.CellTemplate.Style.BackColor = Color.Yellow
                ElseIf Rb3.Checked Then
                    b_gridColumn.Text = "刪除"
                    b_gridColumn.CellTemplate.Style.BackColor = Color.Red
                End If
                b_gridColumn.DataPropertyName = "MyAdd_Code"
                b_gridColumn.Name = "btn_add"
                ' With UseColumnTextForButtonValue, every button shows the column's Text rather
                ' than the bound MyAdd_Code value.
                b_gridColumn.UseColumnTextForButtonValue = True
            Case 1
                Dim b_gridColumn2 As New DataGridViewButtonColumn
                DataGridView2.Columns.Add(b_gridColumn2)

                b_gridColumn2.HeaderText = "我的常見處置"
                b_gridColumn2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                b_gridColumn2.FlatStyle = FlatStyle.System   'System Standard
                If Rad4.Checked Or Rad5.Checked Then
                    b_gridColumn2.Text = "加入"
                    b_gridColumn2.CellTemplate.Style.BackColor = Color.Yellow
                ElseIf Rad6.Checked Then
                    b_gridColumn2.Text = "刪除"
                    b_gridColumn2.CellTemplate.Style.BackColor = Color.Red
                End If
                b_gridColumn2.DataPropertyName = "MyAdd_Code"
                b_gridColumn2.Name = "btn_add"
                b_gridColumn2.UseColumnTextForButtonValue = True
        End Select
    End Sub

End Class
