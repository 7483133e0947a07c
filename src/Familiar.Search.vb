' Runs the keyword and category searches of the Familiar form against an OLE DB database and binds
' the results to DataGridView1 on tab 0 and DataGridView2 on tab 1. Typed keywords go through
' ChkStr, which turns each space-separated word into a LIKE placeholder with a matching parameter.
' Every query goes through Sql.GetData with the shared cntxt connection and the form-level dt and
' Sql_str fields. Radio buttons pick the source table, while check boxes and a cascade of combo
' boxes (Comb8, then Comb_7 and Comb_6) narrow the category search. Clern1 resets the active grid
' and the status text, so handlers call it before writing their own status message. Clicking the
' action column of DataGridView1 either saves a code or removes it, depending on the cell's text.
Imports System.Data.OleDb

Partial Public Class Familiar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates Txt_1, then runs the keyword search over ICD10_desc when Rb2 is checked or reloads
    ''' the saved list when Rb3 is checked; with neither checked, nothing is queried. The wait
    ''' indicator is shown first and hidden at the end on every path except the empty-input exit.
    ''' </summary>
    Private Sub But_Srch_Click(sender As Object, e As EventArgs) Handles But_Srch.Click
        dt = New DataTable()

        Dim dt_A As New DataTable
        ' Only spaces are stripped before the emptiness test, so input of nothing but spaces is
        ' rejected, while other whitespace counts as a keyword.
        If Txt_1.Text.Replace(" ", "") = "" Then
            ' The dialog title is the first seven characters of the form caption, and every
            ' message box here follows the same pattern.
            MsgBox("請輸入要查詢的關鍵字", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
            Txt_1.SelectAll()
            Txt_1.Focus()
            Call Clern1()
            Exit Sub
        ElseIf Txt_1.Text.Replace(" ", "") <> "" Then
            Label3.Visible = True
            Call ShowWaitGif(PBox1, True)

            ' A new OleDbCommand is used only to obtain an empty parameter collection. Parameters
            ' are added in the order their placeholders appear in Sql_str.
            Dim Paramters = New OleDbCommand().Parameters
            If Rb2.Checked Then
                ' Flag=true keeps only flagged rows. The constant '加入' column becomes the action
                ' text that DataGridView1_CellClick reads to decide on an insert.
                Sql_str = " select code,engdesc ,'加入' as MyAdd_Code from ICD10_desc where 1=1 and Flag=true "
                Dim Paramters_Temp = New OleDbCommand().Parameters
                Sql_str &= Me.ChkStr("engdesc", Txt_1.Text, Paramters_Temp)

                ' Values are copied as new parameters by name instead of moving the OleDbParameter
                ' objects, because a parameter can belong to only one collection. Copying them
                ' before CodeA and CodeB keeps the keyword placeholders first, matching the SQL
                ' text.
                If Paramters_Temp.Count > 0 Then
                    For Each obj As OleDbParameter In Paramters_Temp
                        Paramters.AddWithValue(obj.ParameterName, obj.Value)
                    Next
                End If
                ' The range filter applies only after an earlier successful search has filled and
                ' shown Cob_Type, and only when a real entry is chosen rather than the 請選擇
                ' placeholder.
                If (Cob_Type.Text <> "請選擇") And Cob_Type.SelectedValue IsNot Nothing Then
                    ' SelectedValue must hold two bounds joined by "and", with quotes and the
                    ' spaces around "and" stripped. arr(0) becomes the lower bound and arr(1) the
                    ' upper bound. A value without a separator leaves arr(1) out of range.
                    Dim arr As String() = Cob_Type.SelectedValue.ToString.Replace("'", "").Replace("and", ",").Trim.Split(","c)
                    ' Example: the value 'A00' and 'B99' becomes "A00 , B99" after the quotes are
                    ' stripped and "and" is replaced. Codes whose first three characters fall from
                    ' A00 to B99, inclusive, are then kept.
                    Sql_str += " and Left(Code,3) Between @CodeA AND @CodeB "
                    Paramters.Add("CodeA", OleDbType.VarChar)
                    Paramters.Add("CodeB", OleDbType.VarChar)
                    Paramters("CodeA").Value = arr(0).Trim
                    Paramters("CodeB").Value = arr(1).Trim
                End If
                Sql_str &= "  Order By engdesc "
                Call ShowWaitGif(PBox1, True)
                Label3.Visible = True
                ' DoEvents lets the form paint the wait image and label before Sql.GetData blocks
                ' the UI thread.
                Application.DoEvents()
                Try
                    ' Any failure while running the query is shown in a message box and leaves the
                    ' grid as it was.
                    dt = Sql.GetData(Sql_str, cntxt, Paramters)
                    If dt.Rows.Count > 0 Then
                        ' Clern1 unbinds the grid and blanks the status text, so the new binding
                        ' and status are set after it.
                        Call Clern1()
                        DataGridView1.DataSource = dt
                        ToolStripStatusLabel1.ForeColor = Color.Blue
                        ToolStripStatusLabel1.Text = "搜尋完畢,共有: " & dt.Rows.Count & " 筆"
                        ' Cob_Type is loaded only the first time it appears after a hit. While it
                        ' stays visible, it keeps its list across searches.
                        If Cob_Type.Visible = False Then
                            Call GetData_Combo(Cob_Type)
                            Cob_Type.Visible = True
                            Style.Visible = True
                        End If
                    Else
                        MsgBox("搜尋無資料....", MsgBoxStyle.Exclamation, Strings.Left(Me.Text, 7))
                        ToolStripStatusLabel1.ForeColor = Color.Red
                        Call Clern1()
                        ToolStripStatusLabel1.Text = "搜尋無資料...."
                        ' A search with no hits clears and hides Cob_Type. The next successful
                        ' search then reloads it from scratch, and no old range filter carries
                        ' over.
                        If (Cob_Type.Visible = True) Then
                            Cob_Type.DataSource = Nothing
                            Cob_Type.ValueMember = ""
                            Cob_Type.Items.Clear()
                            Cob_Type.Text = ""
                            Cob_Type.Visible = False
                            Style.Visible = False
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            ElseIf Rb3.Checked Then
                Call GetMyData()
            End If
        End If

        Call ShowWaitGif(PBox1, False)
        Label3.Visible = False
    End Sub

    Public Function ChkStr(Optional ByVal Chkname As String = "", Optional ByVal Txt As String = "", Optional ByRef Paramters As OleDbParameterCollection = Nothing) As String
        Dim S_ID As String() = Txt.Trim.Split((Chr(32))) '切割字串...
        Dim ChkAddStr As String = ""
        Dim Linknum As Integer = 0
        For Each obj As String In S_ID '排除空白取值
            Linknum = Linknum + 1
            If obj.Trim.Length > 0 AndAlso Not obj.Trim = "*" Then
                ChkAddStr = ChkAddStr & " and {0} like @Item" & Linknum.ToString()
                ' Formatting the accumulated string on each pass fills only the newly added {0},
                ' because earlier ones were already replaced by Chkname.
                ChkAddStr = String.Format(ChkAddStr, Chkname)
                Paramters.Add("Item" & Linknum, OleDbType.VarChar)
                Paramters("Item" & Linknum).Value = "%" & obj & "%"
            End If
        Next
        Return ChkAddStr
    End Function

    ''' <summary>
    ''' Lists the saved rows of ICD10_FL_CM whose Code_Name contains every word in Txt_1 and binds
    ''' them to DataGridView1 with a '刪除' action column, so a click there deletes. It is called
    ''' again after a deletion to refresh the list; if Txt_1 is blank at that point, ChkStr adds no
    ''' filter and all saved rows return. It has no Try, so query errors reach the caller.
    ''' </summary>
    Public Sub GetMyData()
        dt = New DataTable()
        Sql_str = ""
        Sql_str = " Select Dept,Code,Code_Name,'刪除' as MyAdd_Code From ICD10_FL_CM Where 1=1"
        Dim Paramters = New OleDbCommand().Parameters
        Sql_str &= Me.ChkStr("Code_Name", Txt_1.Text, Paramters) '檢查有無空白
        Sql_str &= "  Order by Code_Name,Code  "
        dt = Sql.GetData(Sql_str, cntxt, Paramters)
        If dt.Rows.Count > 0 Then
            Call Clern1()
            DataGridView1.DataSource = dt
            ToolStripStatusLabel1.ForeColor = Color.Blue
            ToolStripStatusLabel1.Text = "搜尋完畢,共有: " & dt.Rows.Count & " 筆"
        Else
            MsgBox("搜尋無資料....", MsgBoxStyle.Exclamation, Strings.Left(Me.Text, 7))
            ToolStripStatusLabel1.ForeColor = Color.Red
            Call Clern1()
            ToolStripStatusLabel1.Text = "搜尋無資料...."
        End If
    End Sub

    ''' <summary>
    ''' Switching to the category search shows Comb8, defaults to Rad_C and reloads Comb8. It hides
    ''' the later steps of the cascade (Comb_7, Comb_6 and But_Srch3) until an entry is chosen in
    ''' Comb8.
    ''' </summary>
    Private Sub Rad4_Click(sender As Object, e As EventArgs) Handles Rad4.Click
        If Rad4.Checked Then
            Rad_C.Checked = True
            Rad_D.Checked = False

            Label5.Visible = True
            Comb8.Visible = True
            Comb8.Items.Clear()
            GetData_Combo(Comb8)
            Comb_7.Visible = False
            Label8.Visible = False
            Label6.Visible = False
            Comb_6.Visible = False
            But_Srch3.Visible = False
            GroupBox9.Visible = True
            GroupBox10.Visible = True
            Call Clern1()
        End If
    End Sub

    ''' <summary>
    ''' Runs on both check and uncheck. Leaving Rad4 hides the whole cascade, and Clern1 runs either
    ''' way.
    ''' </summary>
    Private Sub Rad4_CheckedChanged(sender As Object, e As EventArgs) Handles Rad4.CheckedChanged
        If Rad4.Checked = False Then
            Label5.Visible = False
            Comb8.Visible = False
            Comb8.Items.Clear()
            GetData_Combo(Comb8)
            Comb_7.Visible = False
            Label8.Visible = False
            Label6.Visible = False
            Comb_6.Visible = False
            But_Srch3.Visible = False
        End If
        Call Clern1()
    End Sub

    ''' <summary>
    ''' Sets up the keyword search over codespcs by showing Txt2 and But_serch4 and hiding the
    ''' category and saved-list group boxes.
    ''' </summary>
    Private Sub Rad5_Click(sender As Object, e As EventArgs) Handles Rad5.Click
        If Rad5.Checked Then
            Txt2.Visible = True
            Txt2.Text = ""
            But_serch4.Visible = True
            GroupBox10.Visible = False
            GroupBox9.Visible = False
            GroupBox12.Visible = False
            Call Clern1()
        End If
    End Sub

    Private Sub Rad5_CheckedChanged(sender As Object, e As EventArgs) Handles Rad5.CheckedChanged
        If Rad5.Checked = False Then
            Txt2.Visible = False
            But_serch4.Visible = False
            Call Clern1()
        End If
    End Sub

    ''' <summary>
    ''' Leaving Rad6 also hides GroupBox12, which only Rad6 shows.
    ''' </summary>
    Private Sub Rad6_CheckedChanged(sender As Object, e As EventArgs) Handles Rad6.CheckedChanged
        If Rad6.Checked = False Then
            Txt2.Visible = False
            But_serch4.Visible = False
            GroupBox12.Visible = False
            Call Clern1()
        End If
    End Sub

    ''' <summary>
    ''' Shows the saved PCS list: GroupBox12 takes GroupBox9's position, and the list loads at once.
    ''' Txt2 is cleared first, so GetMyData_2 applies no keyword filter and returns all saved rows.
    ''' A radio button's Click event follows the CheckedChanged events of its group, so Txt2 and
    ''' But_serch4, hidden when Rad5 is unchecked, are shown again here.
    ''' </summary>
    Private Sub Rad6_Click(sender As Object, e As EventArgs) Handles Rad6.Click
        If Rad6.Checked Then
            GroupBox9.Visible = False
            GroupBox10.Visible = False
            GroupBox12.Location = GroupBox9.Location
            GroupBox12.Visible = True
            Txt2.Text = ""
            Txt2.Visible = True
            But_serch4.Visible = True
            Call Clern1()
            Call GetMyData_2()
        End If
    End Sub

    ''' <summary>
    ''' Switching between Rad_C and Rad_D reloads a visible Comb8 and hides everything after it in
    ''' the cascade, so no selection made under the other choice remains.
    ''' </summary>
    Private Sub Rad_C_Click(sender As Object, e As EventArgs) Handles Rad_C.Click
        If Comb8.Visible Then
            Comb8.Items.Clear()
            GetData_Combo(Comb8)

            Comb_7.Visible = False
            Label8.Visible = False
            Label6.Visible = False
            Comb_6.Visible = False
            But_Srch3.Visible = False
        End If
        Call Clern1()
    End Sub

    Private Sub Rad_D_Click(sender As Object, e As EventArgs) Handles Rad_D.Click
        If Comb8.Visible Then
            Comb8.Items.Clear()
            GetData_Combo(Comb8)

            Comb_7.Visible = False
            Label8.Visible = False
            Label6.Visible = False
            Comb_6.Visible = False
            But_Srch3.Visible = False
        End If
        Call Clern1()
    End Sub

    ''' <summary>
    ''' 請選擇 is the no-selection placeholder; GetData_B skips the matching filter when a combo still
    ''' shows it.
    ''' </summary>
    Private Sub Comb_7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Comb_7.SelectedIndexChanged
        If Comb_7.Text <> "請選擇" Then
            GetData_Combo(Comb_6)
            Comb_6.Visible = True
            Label6.Visible = True
            But_Srch3.Visible = True
            Call Clern1()
        End If
    End Sub

    ''' <summary>
    ''' At least one of Chk_B1 to Chk_B4 must be checked before Comb_7 and Comb_6 are loaded and
    ''' shown.
    ''' </summary>
    Private Sub Comb8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Comb8.SelectedIndexChanged
        If Chk_B1.Checked = False AndAlso Chk_B2.Checked = False AndAlso Chk_B3.Checked = False AndAlso Chk_B4.Checked = False Then
            MsgBox("請選擇醫院類型。", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
        Else
            Label8.Visible = True
            Comb_7.Visible = True
            Call GetData_Combo(Comb_7)

            Label6.Visible = True
            Comb_6.Visible = True
            Call GetData_Combo(Comb_6)

            But_Srch3.Visible = True
            Call Clern1()
        End If
    End Sub

    ''' <summary>
    ''' Any text change in Comb8 hides Comb_6 and the search button but leaves Comb_7 as it is.
    ''' </summary>
    Private Sub Comb8_TextChanged(sender As Object, e As EventArgs) Handles Comb8.TextChanged
        Label6.Visible = False
        Comb_6.Visible = False
        But_Srch3.Visible = False
    End Sub

    ''' <summary>
    ''' Picking a Comb_6 entry runs the search at once. But_Srch3_Click ignores its sender, so 0 is
    ''' passed.
    ''' </summary>
    Private Sub Comb_6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Comb_6.SelectedIndexChanged
        Call But_Srch3_Click(0, EventArgs.Empty)
    End Sub


    ''' <summary>
    ''' Changing any of the Chk_B boxes rebuilds Comb8 and hides the later steps, so Comb_7 and
    ''' Comb_6 must be chosen again.
    ''' </summary>
    Private Sub Chk_B1_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_B1.CheckedChanged
        Comb8.Items.Clear()
        GetData_Combo(Comb8)

        Comb_7.Visible = False
        Label8.Visible = False
        Comb_6.Visible = False
        Label6.Visible = False
        But_Srch3.Visible = False
        Call Clern1()
    End Sub

    Private Sub Chk_B2_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_B2.CheckedChanged
        Comb8.Items.Clear()
        GetData_Combo(Comb8)

        Comb_7.Visible = False
        Label8.Visible = False
        Comb_6.Visible = False
        Label6.Visible = False
        But_Srch3.Visible = False
        Call Clern1()
    End Sub

    Private Sub Chk_B3_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_B3.CheckedChanged
        Comb8.Items.Clear()
        GetData_Combo(Comb8)

        Comb_7.Visible = False
        Label8.Visible = False
        Comb_6.Visible = False
        Label6.Visible = False
        But_Srch3.Visible = False
        Call Clern1()
    End Sub

    Private Sub Chk_B4_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_B4.CheckedChanged
        Comb8.Items.Clear()
        GetData_Combo(Comb8)

        Comb_7.Visible = False
        Label8.Visible = False
        Comb_6.Visible = False
        Label6.Visible = False
        But_Srch3.Visible = False
        Call Clern1()
    End Sub

    ''' <summary>
    ''' Clearing first removes the previous result and status before GetData_B runs its query.
    ''' </summary>
    Private Sub But_Srch3_Click(sender As Object, e As EventArgs) Handles But_Srch3.Click
        Call Clern1()
        Call GetData_B()
    End Sub

    ''' <summary>
    ''' Runs the category search into DataGridView2. Rad_C selects ICD_pre_opd and Rad_D selects
    ''' ICD_pre_ipd, and optional dept and icd9_desc filters come from Comb_7 and Comb_6. Parameters
    ''' are added as dept, then icd9_desc, matching the placeholder order in the text, and the
    ''' string from chkLoge_2 is appended before Order By. Example: with Comb_7 showing a department
    ''' and Comb_6 still on 請選擇, only the a.dept filter is added.
    ''' </summary>
    Public Sub GetData_B()
        Dim Str_Param As String = ""
        dt = New DataTable()
        Sql_str = ""

        If Rad_C.Checked = True Then
            Sql_str = "select icd10 as Code , engdesc as eng ,'加入'as MyAdd_Code  from ICD_pre_opd a Where 1=1 "
        ElseIf Rad_D.Checked = True Then
            Sql_str = "select icd10 as Code , engdesc as eng ,'加入'as MyAdd_Code  from ICD_pre_ipd a Where 1=1 "
        End If

        Dim Paramters = New OleDbCommand().Parameters
        If Not Comb_7.Text = "請選擇" Then
            Sql_str &= " And a.dept=@dept"
            Paramters.Add("dept", OleDbType.VarChar)
            Paramters("dept").Value = Comb_7.Text
        End If
        If Not Comb_6.Text = "請選擇" Then
            Sql_str &= " and icd9_desc=@icd9_desc"
            Paramters.Add("icd9_desc", OleDbType.VarChar)
            Paramters("icd9_desc").Value = Comb_6.Text
        End If

        Sql_str &= Me.chkLoge_2()

        Call ShowWaitGif(PBox2, True)
        Label4.Visible = True
        Application.DoEvents()
        Sql_str &= " Order By Code"
        Try
            dt = Sql.GetData(Sql_str, cntxt, Paramters)
            If dt.Rows.Count > 0 Then
                DataGridView2.DataSource = dt
                ToolStripStatusLabel1.ForeColor = Color.Blue
                ToolStripStatusLabel1.Text = "搜尋完畢,共有: " & dt.Rows.Count & " 筆"
            Else
                MsgBox("搜尋無資料....", MsgBoxStyle.Exclamation, Strings.Left(Me.Text, 7))
                ToolStripStatusLabel1.ForeColor = Color.Red
                Call Clern1()
                ToolStripStatusLabel1.Text = "搜尋無資料...."
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
        End Try
        Call ShowWaitGif(PBox2, False)
        Label4.Visible = False
    End Sub

    ''' <summary>
    ''' Validates Txt2, then runs either the keyword search over codespcs (Rad5) or the saved PCS
    ''' list (Rad6) into DataGridView2. Neither path is inside a Try.
    ''' </summary>
    Private Sub But_serch4_Click(sender As Object, e As EventArgs) Handles But_serch4.Click
        Call Clern1()
        dt = New DataTable()
        If Txt2.Text.Replace(" ", "") = "" Then
            MsgBox("請輸入要查詢的關鍵字", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
            Txt2.SelectAll()
            Txt2.Focus()
            Call Clern1()
            Exit Sub
        ElseIf Txt2.Text.Replace(" ", "") <> "" Then
            Label4.Visible = True
            Call ShowWaitGif(PBox2, True)
            Application.DoEvents()
            If Rad5.Checked = True Then
                Sql_str = "select code,longdes as eng,'加入'as MyAdd_Code from codespcs where 1=1 "
                Dim Paramters = New OleDbCommand().Parameters
                Sql_str &= Me.ChkStr("longdes", Txt2.Text, Paramters) '檢查有無空白
                Sql_str &= " Order By longdes"
                dt = Sql.GetData(Sql_str, cntxt, Paramters)
                If dt.Rows.Count > 0 Then
                    DataGridView2.DataSource = dt
                    ToolStripStatusLabel1.ForeColor = Color.Blue
                    ToolStripStatusLabel1.Text = "搜尋完畢,共有: " & dt.Rows.Count & " 筆"
                Else : MsgBox("搜尋無資料....", MsgBoxStyle.Exclamation, Strings.Left(Me.Text, 7))
                    ToolStripStatusLabel1.ForeColor = Color.Red
                    Call Clern1()
                    ToolStripStatusLabel1.Text = "搜尋無資料...."
                End If
            ElseIf Rad6.Checked Then
                Call GetMyData_2()
            End If
        End If
        Call ShowWaitGif(PBox2, False)
        Label4.Visible = False
    End Sub

    Private Sub But_serch5_Click(sender As Object, e As EventArgs)
        Call Clern1()
        Call GetMyData_2()
    End Sub

    ''' <summary>
    ''' Lists the saved rows of ICD10_FL_PCS whose Code_Name contains every word in Txt2, with a
    ''' '刪除' action column. A blank Txt2 returns every saved row.
    ''' </summary>
    Public Sub GetMyData_2()
        dt = New DataTable()
        Sql_str = ""
        Sql_str = " Select Code,Code_Name as eng,'刪除' as MyAdd_Code From ICD10_FL_PCS Where 1=1"
        Dim Paramters = New OleDbCommand().Parameters
        Sql_str &= Me.ChkStr("Code_Name", Txt2.Text, Paramters) '檢查有無空白
        Sql_str &= "  Order by Code_Name "
        dt = Sql.GetData(Sql_str, cntxt, Paramters)
        If dt.Rows.Count > 0 Then
            Call Clern1()
            DataGridView2.DataSource = dt
            ToolStripStatusLabel1.ForeColor = Color.Blue
            ToolStripStatusLabel1.Text = "搜尋完畢,共有: " & dt.Rows.Count & " 筆"
        Else
            MsgBox("搜尋無資料....", MsgBoxStyle.Exclamation, Strings.Left(Me.Text, 7))
            ToolStripStatusLabel1.ForeColor = Color.Red
            Call Clern1()
            ToolStripStatusLabel1.Text = "搜尋無資料...."
        End If
    End Sub

    ''' <summary>
    ''' Unbinds only the grid on the selected tab: index 0 clears DataGridView1, index 1 clears
    ''' DataGridView2, and any other index leaves both. It then rebuilds headers through
    ''' CreateBatchViewHeader and blanks the status label, so callers write their status message
    ''' after calling it.
    ''' </summary>
    Private Sub Clern1()
        Select Case TabControl1.SelectedIndex
            Case 0
                DataGridView1.DataSource = Nothing
                DataGridView1.Refresh()
            Case 1
                DataGridView2.DataSource = Nothing
                DataGridView2.Refresh()
        End Select
        Call CreateBatchViewHeader()
        ToolStripStatusLabel1.Text = ""
    End Sub

    ''' <summary>
    ''' Column 4 holds the action text. '加入' checks ICD10_FL_CM for an existing Type and Code and
    ''' inserts through InsDel_data if none is found; '刪除' deletes after a Yes and reloads the saved
    ''' list. Clicks on columns 1 or 2 open frmContent modally for the row's code. Header clicks
    ''' (row -1) and an unbound grid stop early.
    ''' </summary>
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        If e.RowIndex = -1 Then
            Exit Sub
        End If
        Dim Code = ""
        Dim add = ""
        Dim Del As MsgBoxResult
        Dim Code_Name = ""
        Dim msg = ""
        Dim Class_Doc_id = ""
        Dim Dept_Doc_id = ""
        Dim Print_Doc_id = ""
        Dim icd10code As String, Doc_Dept As String

        If Not DataGridView1.DataSource Is Nothing Then
            If Rb1.Checked Then
                Class_Doc_id = DataGridView1.Columns(4).HeaderText
                Dept_Doc_id = DataGridView1.Columns(1).HeaderText
            ElseIf Rb2.Checked Then
                Class_Doc_id = DataGridView1.Columns(4).HeaderText
                Dept_Doc_id = DataGridView1.Columns(1).HeaderText
            ElseIf Rb3.Checked Then
            End If
        Else
            MsgBox("請先進行搜尋..!!", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
            Exit Sub
        End If
        If e.ColumnIndex = 4 Then
            If DataGridView1.DataSource Is Nothing Then
                MsgBox("請先進行搜尋..!!", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
                Exit Sub
            End If

            If Rb3.Checked Then
                ' Every mode reads the code from cell 1 and the name from cell 2.
                Doc_Dept = DataGridView1.CurrentRow.Cells(0).Value.ToString
                Code = DataGridView1.CurrentRow.Cells(1).Value.ToString
                Code_Name = DataGridView1.CurrentRow.Cells(2).Value.ToString
                add = DataGridView1.CurrentRow.Cells(4).Value.ToString
            ElseIf Rb2.Checked Then
                Code = DataGridView1.CurrentRow.Cells(1).Value.ToString
                Code_Name = DataGridView1.CurrentRow.Cells(2).Value.ToString
                add = DataGridView1.CurrentRow.Cells(4).Value.ToString
            Else
                Code = DataGridView1.CurrentRow.Cells(1).Value.ToString
                Code_Name = DataGridView1.CurrentRow.Cells(2).Value.ToString
                add = DataGridView1.CurrentRow.Cells(4).Value.ToString
            End If

            ' Type for the duplicate check is the trimmed text of whichever of Rad_A or Rad_B is
            ' checked.
            Dim Rad_Value As String
            If Rad_A.Checked = True Then
                Rad_Value = Rad_A.Text.Trim
            ElseIf Rad_B.Checked = True Then
                Rad_Value = Rad_B.Text.Trim
            End If

            Sql_str = ""
            Select Case add '加入
                Case "加入"
                    Dim Paramters = New OleDbCommand().Parameters
                    Sql_str = "Select * From ICD10_FL_CM Where Type=@Type and Code=@Code "
                    Paramters.Add("Type", OleDbType.VarChar)
                    Paramters.Add("Code", OleDbType.VarChar)
                    Paramters("Type").Value = Rad_Value
                    Paramters("Code").Value = Code.Trim
                    Try
                        ' This reassigns the shared dt field to the check result; the grid keeps
                        ' the table it was already bound to.
                        dt = Sql.GetData(Sql_str, cntxt, Paramters)
                        ' A row with the same Type and Code means the code is already saved, so
                        ' nothing is inserted.
                        If dt.Rows.Count > 0 Then
                            MsgBox("該筆資料已存在資料庫中。", MsgBoxStyle.Exclamation, Strings.Left(Me.Text, 7))
                            ToolStripStatusLabel1.ForeColor = Color.Red
                            ToolStripStatusLabel1.Text = "該筆資料已存在資料庫中。"
                        Else
                            Call InsDel_data(add, Code, Code_Name)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message.Trim)
                    End Try
                Case "刪除" '刪除
                    Del = MsgBox("確定刪除該筆記錄嗎? (Y/N)", MsgBoxStyle.YesNo, Strings.Left(Me.Text, 7))
                    If Del = vbYes Then
                        Call InsDel_data(add, Code, Code_Name)
                        ' GetMyData rebinds DataGridView1 to the saved list after the deletion.
                        Call GetMyData()
                    Else
                        Exit Sub
                    End If
                Case Else
                    Exit Sub
            End Select
            Exit Sub
        End If
        If Rb1.Checked = True OrElse Rb2.Checked = True Then
            If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Then
                Dim ii As Integer = e.RowIndex '記錄選到的RowsIndex.
                Dim jj As Integer = e.ColumnIndex '記錄選到的ColumnIndex.
                ' The code comes from the clicked row's Code cell, so a click on either cell
                ' opens the row's own code. An empty result opens no detail form.
                icd10code = Sql.FixCode(DataGridView1.Rows(ii).Cells(1).Value.ToString)
                If Not (icd10code = "") Then
                    Dim frm_cont As New frmContent() '呼叫內容頁面
                    frm_cont.icdCode = icd10code
                    frm_cont.ShowDialog()
                    frm_cont.Dispose()
                    frm_cont.Close()
                End If

                Exit Sub
            End If
        ElseIf Rb3.Checked = True And e.ColumnIndex = 1 Then
            If DataGridView1.DataSource Is Nothing Then
                MsgBox("請先進行搜尋..!!", MsgBoxStyle.Critical, Strings.Left(Me.Text, 7))
                Exit Sub
            End If

            Dim ii As Integer = e.RowIndex '記錄選到的RowsIndex.
            Dim jj As Integer = e.ColumnIndex '記錄選到的ColumnIndex.
            icd10code = Sql.FixCode(DataGridView1.SelectedCells.Item(0).Value.ToString)

            If Not (icd10code = "") Then
                Dim frm_cont As New frmContent() '呼叫內容頁面
                frm_cont.icdCode = icd10code
                frm_cont.ShowDialog()
                frm_cont.Dispose()
                frm_cont.Close()
            End If
        Else
        End If
    End Sub
End Class
