' Adds, updates and deletes rows in two code tables, and handles the plumbing for importing and
' exporting text files. A click on DataGridView2 reads a code, a name and an action word from the
' clicked row. For an add it first checks for a duplicate, and for a delete it first asks for
' confirmation; either way it then hands off to InsDel_data. InsDel_data picks ICD10_FL_CM or
' ICD10_FL_PCS from the selected tab and runs an update, insert or delete. Tab changes reset radio
' buttons, visibility and combo contents, and a timer keeps the window title current; the first
' seven characters of that title become the caption of the result messages. Import and export
' buttons go through the file dialogs and Out_Txt, and chkFile resolves the TXTData folders on a
' chosen drive.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb

Partial Public Class Familiar
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the week number as text, converted from the integer that DatePart returns on each
    ''' Timer1 tick.
    ''' </summary>
    Dim WeekOfYear As String

    ''' <summary>
    ''' Sel is the action word ("更新", "加入" or "刪除") and Code/Code_Name identify the row. Any other
    ''' Sel value, or a tab other than 0 or 1, runs no SQL. A positive result from Sql.ExecuteSQL
    ''' counts as success and anything else as failure; each outcome is shown both in a message box
    ''' and in the status label.
    ''' </summary>
    Public Sub InsDel_data(Optional Sel As String = "", Optional Code As String = "", Optional Code_Name As String = "")
        Dim Type As String = ""
        Dim Num As Integer = 0
        Dim Sub_Dept As String = ""
        Dim Dept As String = ""
        Dim Sub_Value As String = ""
        Dim da_Sub_Dept As String
        Dim da_Dept As String
        ' Sql_str is class state shared with serch_dept and the cell-click handler, so it is
        ' cleared before each action builds its own statement.
        Sql_str = ""

        ' Tab 0 works on ICD10_FL_CM and supports update, add and delete; tab 1 works on
        ' ICD10_FL_PCS and supports only add and delete.
        Select Case TabControl1.SelectedIndex
            Case 0
                Select Case Sel
                    Case "更新"
                        ' If neither radio button is checked, Type stays an empty string and is
                        ' written as such.
                        If Rad_A.Checked = True Then
                            Type = Rad_A.Text.Trim
                        ElseIf Rad_B.Checked = True Then
                            Type = Rad_B.Text.Trim
                        End If
                        Sub_Value = "null"

                        ' With Rb2 checked, department values come from the current row of
                        ' DataGridView1 (cells 0 and 3), so that grid must have a current row or
                        ' CurrentRow throws; otherwise they come from the combos.
                        If Rb2.Checked Then
                            Dept = Me.DataGridView1.CurrentRow.Cells(0).Value.ToString
                            Sub_Dept = Me.DataGridView1.CurrentRow.Cells(3).Value.ToString
                        Else
                            Dept = Comb_2.Text.Trim
                            Sub_Dept = Comb_1.Text.Trim

                        End If

                        Sql_str = "Update ICD10_FL_CM  Set  Type=@Type, Code_Name=@Code_Name, Dept=@Dept, Number_Str=@Number_Str Where Code=@Code "
                        ' OleDb binds parameters by position, not by name, so these Add calls must
                        ' follow the placeholder order in Sql_str: Type, Code_Name, Dept,
                        ' Number_Str, Code.
                        Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters
                        p.Add("Type", OleDbType.VarChar)
                        p.Add("Code_Name", OleDbType.VarChar)
                        p.Add("Dept", OleDbType.VarChar)
                        p.Add("Number_Str", OleDbType.VarChar)
                        p.Add("Code", OleDbType.VarChar)
                        p.Item("Type").Value = Type
                        p.Item("Code_Name").Value = Code_Name
                        p.Item("Dept").Value = Dept
                        ' The Sub_Dept value is stored in the Number_Str column, not in a Sub_Dept
                        ' column.
                        p.Item("Number_Str").Value = Sub_Dept
                        p.Item("Code").Value = Code.Trim

                        Try
                            Num = Sql.ExecuteSQL(cntxt, Sql_str, p)
                            If Num > 0 Then
                                ToolStripStatusLabel1.ForeColor = Color.Blue
                                ToolStripStatusLabel1.Text = "該筆資料已更新成功!"
                                ' The caption is the first seven characters of the form title,
                                ' which after a timer tick is exactly the fixed title text that
                                ' Timer1_Tick sets.
                                MsgBox("該筆資料已更新成功!", vbInformation, Microsoft.VisualBasic.Left(Me.Text, 7))
                            Else
                                MsgBox("該筆資料更新失敗....。", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7))
                                ToolStripStatusLabel1.ForeColor = Color.Red
                                ToolStripStatusLabel1.Text = "該筆資料更新失敗....。"
                            End If

                        Catch ex As Exception
                            ' An exception only shows its message, and the status label keeps
                            ' whatever it showed before.
                            MsgBox(ex.Message, vbCritical)
                        End Try
                    Case "加入"

                        If Rad_A.Checked = True Then
                            Type = Rad_A.Text.Trim
                        ElseIf Rad_B.Checked = True Then
                            Type = Rad_B.Text.Trim
                        End If
                        Sub_Value = "null"

                        If Rb2.Checked Then
                            Dept = ""
                            Sub_Dept = ""
                        Else
                            Dept = Comb_2.Text.Trim
                            Sub_Dept = Comb_1.Text.Trim

                        End If
                        ' The "請選擇" placeholder means nothing was chosen and becomes a SQL Null
                        ' literal. Any other value is inlined as a quoted literal with each quote
                        ' doubled; for example, A'B becomes 'A''B'. With Rb2 checked, Dept is
                        ' empty and becomes ''.
                        If Dept = "請選擇" Then
                            Dept = "Null"
                        Else
                            Dept = "'" & Dept.Replace("'", "''") & "'"
                        End If


                        If Sub_Dept = "請選擇" Then
                            Sub_Dept = "Null"
                        Else
                            Sub_Dept = "'" & Sub_Dept.Replace("'", "''") & "'"
                        End If


                        ' Dept and Sub_Dept are spliced into the text rather than bound, so only
                        ' the three @ placeholders need parameters. Sub_Value's literal null fills
                        ' the Sub_Dept column, and the Sub_Dept variable fills Number_Str.
                        Sql_str = "Insert Into ICD10_FL_CM(Type,Code,Code_Name,Dept,Sub_Dept,Number_Str)" & _
                                   " Values (@Type,@Code,@Code_Name," & Dept & "," & Sub_Value & "," & Sub_Dept.Trim & ")"
                        Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters
                        ' The order again follows the placeholders: Type, Code, Code_Name.
                        p.Add("Type", OleDbType.VarChar)
                        p.Add("Code", OleDbType.VarChar)
                        p.Add("Code_Name", OleDbType.VarChar)
                        p.Item("Type").Value = Type
                        p.Item("Code").Value = Code.Trim
                        p.Item("Code_Name").Value = Code_Name.Trim


                        Try
                            Num = Sql.ExecuteSQL(cntxt, Sql_str, p)
                            If Num > 0 Then
                                MsgBox("該筆資料已加入成功。", vbInformation, Microsoft.VisualBasic.Left(Me.Text, 7))
                                ToolStripStatusLabel1.ForeColor = Color.Blue
                                ToolStripStatusLabel1.Text = "該筆資料已加入成功。"
                            Else
                                MsgBox("該筆資料加入失敗。", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7))
                                ToolStripStatusLabel1.ForeColor = Color.Red
                                ToolStripStatusLabel1.Text = "該筆資料加入失敗。"
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, vbCritical)
                        End Try

                    Case "刪除"
                        ' The always-true 1=1 lets further And conditions be appended without
                        ' special-casing the first one. Debug.Print is compiled only into builds
                        ' with DEBUG defined.
                        Sql_str = " Delete From ICD10_FL_CM Where 1=1 and Code=@Code  "
                        Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters
                        p.Add("Code", OleDbType.VarChar)
                        p.Item("Code").Value = Code.Trim
                        Debug.Print(Sql_str)


                        Try
                            Num = Sql.ExecuteSQL(cntxt, Sql_str, p)
                            If Num > 0 Then
                                ToolStripStatusLabel1.ForeColor = Color.Blue
                                ToolStripStatusLabel1.Text = "該筆資料已成功刪除!"
                                MsgBox("該筆資料已成功刪除!", vbInformation, Microsoft.VisualBasic.Left(Me.Text, 7))
                            Else
                                ToolStripStatusLabel1.ForeColor = Color.Red
                                ToolStripStatusLabel1.Text = "該筆資料未成功刪除...."
                                MsgBox("該筆資料未成功刪除!", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7))
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, vbCritical)
                        End Try
                    Case Else

                End Select

            Case 1
                Select Case Sel


                    Case "加入"
                        ' da_Sub_Dept starts empty and is never changed before the test below, so
                        ' it becomes the literal '' that fills the Dept column. The Comb_6 text
                        ' goes to Number_Str.
                        da_Sub_Dept = ""
                        da_Dept = Comb_6.Text
                        If Rad_C.Checked = True Then
                            Type = Rad_C.Text.Trim
                        ElseIf Rad_D.Checked = True Then
                            Type = Rad_D.Text.Trim
                        End If

                        If Rad4.Checked Then
                            Dept = Comb_7.Text.Trim
                        Else
                            Dept = ""
                        End If
                        If da_Sub_Dept = "請選擇" Then
                            da_Sub_Dept = "Null"
                        Else
                            ' Unlike the other branches, this value is quoted without doubling its
                            ' quotes.
                            da_Sub_Dept = "'" & da_Sub_Dept & "'"
                        End If


                        If da_Dept = "請選擇" Then
                            da_Dept = "Null"
                        Else
                            da_Dept = "'" & da_Dept.Replace("'", "''") & "'"
                        End If

                        ' Column and value order here: da_Sub_Dept fills Dept and da_Dept fills
                        ' Number_Str.
                        Sql_str = "Insert Into ICD10_FL_PCS(Type,Code,Code_Name,Dept,Number_Str)" & _
                                   " Values (@Type,@Code,@Code_Name," & da_Sub_Dept.Trim & "," & da_Dept.Trim & ")"
                        Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters
                        p.Add("Type", OleDbType.VarChar)
                        p.Add("Code", OleDbType.VarChar)
                        p.Add("Code_Name", OleDbType.VarChar)
                        p.Item("Type").Value = Type
                        p.Item("Code").Value = Code.Trim
                        p.Item("Code_Name").Value = Code_Name.Trim


                        Try
                            Num = Sql.ExecuteSQL(cntxt, Sql_str, p)
                            If Num > 0 Then
                                MsgBox("該筆資料已加入成功。", vbInformation, Microsoft.VisualBasic.Left(Me.Text, 7))
                                ToolStripStatusLabel1.ForeColor = Color.Blue
                                ToolStripStatusLabel1.Text = "該筆資料已加入成功。"
                            Else
                                MsgBox("該筆資料加入失敗....。", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7))
                                ToolStripStatusLabel1.ForeColor = Color.Red
                                ToolStripStatusLabel1.Text = "該筆資料加入資料失敗....。"
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, vbCritical)
                        End Try

                    Case "刪除"
                        ' The Code match is exact apart from trimming, so every row with that code
                        ' in ICD10_FL_PCS is removed.
                        Sql_str = "Delete From ICD10_FL_PCS Where 1=1 and  Code=@Code "

                        Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters
                        p.Add("Code", OleDbType.VarChar)
                        p.Item("Code").Value = Code.Trim
                        Debug.Print(Sql_str)


                        Try
                            Num = Sql.ExecuteSQL(cntxt, Sql_str, p)
                            If Num > 0 Then
                                ToolStripStatusLabel1.ForeColor = Color.Blue
                                ToolStripStatusLabel1.Text = "該筆資料已成功刪除"
                                MsgBox("該筆資料已成功刪除。", vbInformation, Microsoft.VisualBasic.Left(Me.Text, 7))
                            Else
                                ToolStripStatusLabel1.ForeColor = Color.Red
                                ToolStripStatusLabel1.Text = "該筆資料未成功刪除...."
                                MsgBox("該筆資料未成功刪除!", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7))
                            End If

                        Catch ex As Exception
                            MsgBox(ex.Message, vbCritical)
                        End Try

                    Case Else

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Returns the Dept of the first matching row for the given code and name, or an empty string.
    ''' The result is empty on tabs 0 and 2, when Rad5 is unchecked, when nothing matches, or when
    ''' the query throws, because the Catch is empty.
    ''' </summary>
    Function serch_dept(Optional Code As String = "", Optional Code_Name As String = "") As String
        Dim Dept As String = ""
        ' dt is a form-level table also used by the cell-click handler, so this call replaces
        ' whatever it held.
        dt = New DataTable

        Sql_str = ""
        Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters

        Select Case TabControl1.SelectedIndex
            Case 0

            Case 1
                ' The table and the name column depend on Rad_C or Rad_D: CodesPcs_Outpatient with
                ' eng, or CodesPcs_Hospital with engdes. This query uses the cntxt_PCS connection
                ' instead of cntxt.
                If Rad5.Checked = True Then
                    If Rad_C.Checked = True Then   '門診科別
                        Sql_str = "select Distinct * From CodesPcs_Outpatient Where 1=1"
                        Sql_str = Sql_str & "  And Code=@Code And eng=@eng "
                        p.Add("Code", OleDbType.VarChar)
                        p.Add("eng", OleDbType.VarChar)
                        p.Item("Code").Value = Code.Trim
                        p.Item("eng").Value = Code_Name.Trim


                    ElseIf Rad_D.Checked = True Then '住院科別
                        Sql_str = "select Distinct * From CodesPcs_Hospital Where 1=1 "
                        Sql_str = Sql_str & "  And Code=@Code And engdes=@engdes "
                        p.Add("Code", OleDbType.VarChar)
                        p.Add("engdes", OleDbType.VarChar)
                        p.Item("Code").Value = Code.Trim
                        p.Item("engdes").Value = Code_Name.Trim


                    End If

                    ' If neither Rad_C nor Rad_D is checked, Sql_str is still empty when it
                    ' reaches GetData.
                    Try
                        dt = Sql.GetData(Sql_str, cntxt_PCS, p)
                        If dt.Rows.Count > 0 Then
                            Dept = dt.Rows(0).Item("Dept").ToString()

                        End If

                    Catch ex As Exception

                    End Try

                End If

            Case 2

        End Select
        Return Dept

    End Function

    ''' <summary>
    ''' Only clicks on column 3 act on the grid. Any other column just falls through to the check at
    ''' the end, which warns when no search has filled the grid yet.
    ''' </summary>
    Private Sub DataGridView2_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellClick
        Dim Code As String = ""
        Dim Code_Name As String = ""
        Dim pos As String = ""
        Dim Type As String = ""

        ' With column 3 clicked, the code, the name and the action word come from cells 1, 2 and 3
        ' of the current row. If none of Rad6, Rad5 or Rad4 is checked, Code stays empty.
        If e.ColumnIndex = 3 Then
            If DataGridView2.DataSource Is Nothing Then MsgBox("請先進行搜尋..!!", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7)) : Exit Sub
            If e.ColumnIndex < 4 Then
                If Rad6.Checked = True Then
                    Code = Me.DataGridView2.CurrentRow.Cells(1).Value.ToString()
                ElseIf Rad5.Checked = True Then
                    Code = Me.DataGridView2.CurrentRow.Cells(1).Value.ToString()
                ElseIf Rad4.Checked = True Then
                    Code = Me.DataGridView2.CurrentRow.Cells(1).Value.ToString()
                End If

                Code_Name = Me.DataGridView2.CurrentRow.Cells(2).Value.ToString()
                pos = Me.DataGridView2.CurrentRow.Cells(3).Value.ToString()

            Else
                If Rad6.Checked = True Then
                    Code = Me.DataGridView2.CurrentRow.Cells(2).Value.ToString()
                ElseIf Rad5.Checked = True Then
                    Code = Me.DataGridView2.CurrentRow.Cells(2).Value.ToString()
                ElseIf Rad4.Checked = True Then
                    Code = Me.DataGridView2.CurrentRow.Cells(2).Value.ToString()
                End If

                Code_Name = Me.DataGridView2.CurrentRow.Cells(3).Value.ToString()

                pos = Me.DataGridView2.CurrentRow.Cells(4).Value.ToString()


            End If

            If Rad_C.Checked = True Then
                Type = Rad_C.Text.Trim
            ElseIf Rad_D.Checked = True Then
                Type = Rad_D.Text.Trim
            End If


            Sql_str = ""

            ' pos is the text of the clicked cell, so only "加入" and "刪除" do anything; other cell
            ' text is ignored.
            Select Case pos
                Case "加入"
                    ' This duplicate check uses Type, Code and Code_Name together, so the same
                    ' code with a different name or type counts as new. InsDel_data chooses its
                    ' table from the selected tab, so this check matches the insert target only
                    ' while tab 1 is active.
                    Sql_str = "Select * From ICD10_FL_PCS Where Type=@Type and Code=@Code and Code_Name=@Code_Name "
                    Dim p As OleDbParameterCollection = New OleDb.OleDbCommand().Parameters
                    p.Add("Type", OleDbType.VarChar)
                    p.Add("Code", OleDbType.VarChar)
                    p.Add("Code_Name", OleDbType.VarChar)
                    p.Item("Type").Value = Type
                    p.Item("Code").Value = Code.Trim
                    p.Item("Code_Name").Value = Code_Name.Trim


                    Try
                        dt = Sql.GetData(Sql_str, cntxt, p)
                        ' A match stops here with a warning; otherwise the insert runs. The grid
                        ' is not reloaded after an add.
                        If dt.Rows.Count > 0 Then
                            MsgBox("該筆資料已存在資料中。", vbExclamation, Microsoft.VisualBasic.Left(Me.Text, 7))
                            ToolStripStatusLabel1.ForeColor = Color.Red
                            ToolStripStatusLabel1.Text = "該筆資料已存在資料中。"
                            Exit Sub
                        Else

                            InsDel_data(pos, Code, Code_Name)
                        End If


                    Catch ex As Exception
                        MsgBox(ex.Message.Trim, vbCritical)
                    End Try

                Case "刪除"
                    Dim Delflag As MsgBoxResult
                    ' Only Yes deletes. After the delete, GetMyData_2 is called whether or not any
                    ' row was removed.
                    Delflag = MsgBox("確定刪除該筆記錄嗎? (Y/N)", vbYesNo, Microsoft.VisualBasic.Left(Me.Text, 7))
                    Select Case Delflag
                        Case vbYes
                            InsDel_data(pos, Code, Code_Name)
                            Call GetMyData_2()
                        Case vbNo
                    End Select

            End Select


            ' Leaving here keeps the column-3 path from also running the no-data check below.
            Exit Sub


        End If


        If DataGridView2.DataSource Is Nothing Then MsgBox("請先進行搜尋..!!", vbCritical, Microsoft.VisualBasic.Left(Me.Text, 7)) : Exit Sub

    End Sub

    ''' <summary>
    ''' Each tab resets its own radio defaults, hides the optional filter controls and refills its
    ''' combos. Clern1 then runs for every tab index, including ones with no case here.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Select Case TabControl1.SelectedIndex
            Case 0
                Rb2.Checked = True
                Rad_A.Checked = True
                GroupBox6.Visible = False
                GroupBox7.Visible = False
                Comb_1.Visible = False
                Label2.Visible = False
                But_Srch2.Visible = False
                Comb1.Visible = False
                Label1.Visible = False
                GetData_Combo(Me.Comb1)

                Label7.Visible = False
                Comb_2.Visible = False
                Txt_1.Visible = True
                But_Srch.Visible = True
                Start_Data()
            Case 1
                Rad_C.Checked = True
                Rad5.Checked = True
                Label5.Visible = False
                Comb8.Visible = False
                Call GetData_Combo(Comb8)
                Label8.Visible = False
                Comb_7.Visible = False
                Call GetData_Combo(Comb_7)
                Label6.Visible = False
                Comb_6.Visible = False
                But_Srch3.Visible = False
                Txt2.Text = ""
                Txt2.Visible = True
                But_serch4.Visible = True

                GroupBox10.Visible = False
                GroupBox9.Visible = False
                ' The group box is moved while hidden, so it is already in place if later code
                ' shows it.
                GroupBox12.Location = New Point(679, 67)
                GroupBox12.Visible = False
        End Select
        Clern1()
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' WeekOfYear counts weeks from Sunday, and week 1 is the week
        ' that contains 1 January, so 1 January is always week 1.
        WeekOfYear = DatePart(DateInterval.WeekOfYear, Date.Today, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)
        ' The title is rebuilt on each tick to show the clock. Its first seven characters form the
        ' caption that the editing code passes to MsgBox.
        Me.Text = "常見診斷與處置" & String.Format(" (版本：{0})", "2.0.0.4") & "   " & "現在時間：" & Date.Now.ToString("HH:mm:ss")
    End Sub

    ''' <summary>
    ''' Returns the path of a TXTData folder for vFiles ("Out" or "IN"), creating the folder if
    ''' needed. Any other value returns an empty string.
    ''' </summary>
    Function chkFile(ByVal vFiles As String) As String
        Dim mypath As String = ""
        Dim FileSel As String = ""
        Dim drives As System.Collections.ObjectModel.ReadOnlyCollection(Of System.IO.DriveInfo) = My.Computer.FileSystem.Drives
        Dim fName As String = My.Application.Info.DirectoryPath    '程式所在路徑
        Dim driveUsb As String = ""

        ' The loop starts at index 1 and both branches exit on the first pass, so only the second
        ' drive is inspected. If it is removable, fixed or network, its root is used; otherwise
        ' the first drive's root is used. With a single drive the loop does not run and driveUsb
        ' stays empty, so the path becomes relative "TXTData\...". Example: with C:\ and a fixed
        ' D:\, this gives D:\TXTData\Out.
        For i = 1 To drives.Count - 1

            Select Case drives.Item(i).DriveType
                Case IO.DriveType.Removable, IO.DriveType.Fixed, IO.DriveType.Network
                    driveUsb = drives.Item(i).Name
                    Exit For
                Case Else
                    driveUsb = drives.Item(0).Name
                    Exit For
            End Select
        Next

        Select Case vFiles
            Case "Out"
                ' Path.Combine joins only the two folder names; the drive root is prepended by
                ' concatenation and already ends in a backslash.
                mypath = driveUsb & IO.Path.Combine("TXTData", vFiles)

                If Not System.IO.Directory.Exists(mypath) Then '檢查有無資料夾
                    System.IO.Directory.CreateDirectory(mypath) '建立資料夾
                End If

                ' In the format, "f" adds tenths of a second and "s" adds the unpadded seconds, so
                ' 14:03:07.4 ends the name with 14030747.
                mypath &= "\" & Date.Now.ToString("yyyyMMddHHmmssfs") & ".txt"

            Case "IN"
                FileSel = OpenFileDialog1.FileName
                mypath = driveUsb & IO.Path.Combine("TXTData", vFiles)
                If Not System.IO.Directory.Exists(mypath) Then '檢查有無資料夾
                    System.IO.Directory.CreateDirectory(mypath) '建立資料夾
                End If

                ' The target keeps the file name of the chosen source but sits in TXTData\IN.
                mypath = IO.Path.Combine(mypath, OpenFileDialog1.SafeFileName)

                If System.IO.File.Exists(FileSel) Then '檢查有無檔案
                    ' An existing copy is never overwritten, and the returned path then points to
                    ' the older file. The path is returned even when the source file does not
                    ' exist.
                    If Not System.IO.File.Exists(mypath) Then '檢查舊檔--盡量不要有舊檔案
                        System.IO.File.Copy(FileSel, mypath) '複製新檔案
                    End If

                End If

            Case Else

        End Select

        Return mypath
    End Function


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Clearing the name first means a cancelled dialog leaves it empty, so no import runs.
        OpenFileDialog1.FileName = "" '清空檔名
        OpenFileDialog1.Filter = "純文字檔案(*.txt)|*.txt"
        OpenFileDialog1.Title = "聯凱生醫資訊開發"
        OpenFileDialog1.ShowDialog()
        Debug.Print(OpenFileDialog1.FileName)
        If OpenFileDialog1.FileName <> "" Then
            Out_Txt("IN")  '匯入檔案txt
        End If
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        ' Export needs at least one row. This button checks DataGridView1 (tab 0), and Button5
        ' checks DataGridView2 (tab 1).
        If DataGridView1.RowCount <= 0 Then
            MsgBox("尚無資料可匯出", vbCritical, "聯凱生醫資訊開發")
            Exit Sub
        End If

        Try
            Out_Txt("Out")    '匯出檔案txt
            ' A cancelled save dialog leaves no file name and nothing to report.
            If SaveFileDialog1.FileName <> "" Then MsgBox("文字檔 匯出處理完成" & vbNewLine & vbNewLine & "已儲存至  " & SaveFileDialog1.FileName, vbInformation, "聯凱生醫資訊開發")
        Catch exc As Exception
            MsgBox("文字檔 匯出處理失敗", vbCritical, "聯凱生醫資訊開發")
        End Try
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ' Same flow as Button1: a cleared name plus a cancelled dialog means nothing is imported.
        OpenFileDialog1.FileName = "" '清空檔名
        OpenFileDialog1.Filter = "純文字檔案(*.txt)|*.txt"
        OpenFileDialog1.Title = "聯凱生醫資訊開發"
        OpenFileDialog1.ShowDialog()
        Debug.Print(OpenFileDialog1.FileName)
        If OpenFileDialog1.FileName <> "" Then
            Out_Txt("IN")  '匯入檔案txt
        End If
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        If DataGridView2.RowCount <= 0 Then
            MsgBox("尚無資料可匯出", vbCritical, "聯凱生醫資訊開發")
            Exit Sub
        End If

        ' Any exception from Out_Txt produces only a generic failure message, without the
        ' exception text.
        Try
            Out_Txt("Out")    '匯出檔案txt
            If SaveFileDialog1.FileName <> "" Then MsgBox("文字檔 匯出處理完成" & vbNewLine & vbNewLine & "已儲存至  " & SaveFileDialog1.FileName, vbInformation, "聯凱生醫資訊開發")
        Catch exc As Exception
            MsgBox("文字檔 匯出處理失敗", vbCritical, "聯凱生醫資訊開發")
        End Try
    End Sub
End Class
