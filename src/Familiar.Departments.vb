' Fills a chain of lookup combo boxes from database tables and runs a search whose results are
' bound to DataGridView1. Two radio pairs pick the tables: Rad_A/Rad_B drive Comb1, Comb_2, Comb_1
' and the search, and Rad_C/Rad_D drive Comb8, Comb_7 and Comb_6. The hospital-type checkboxes add
' extra WHERE text through chkLoge and chkLoge_2. Control flows down the chain: a checkbox change
' reloads Comb1, a Comb1 choice reloads Comb_2 and Comb_1, and a Comb_1 choice runs SelSql. The
' fields Sql_str and dt are shared by every query method, so each one rebuilds Sql_str from
' scratch before using it.
Imports System.Data.OleDb
Partial Public Class Familiar
    Inherits System.Windows.Forms.Form
    Dim Sql_str As String
    Dim dt As DataTable
    Dim Sql As New CM


    ''' <summary>
    ''' Combo.Name is read at once, so a real combo box must be passed even though the parameter is
    ''' optional; the name picks which query fills it.
    ''' </summary>
    Public Sub GetData_Combo(ByVal Optional Combo As ComboBox = Nothing)

        ' The DataSource is cleared before Items.Clear because Windows Forms does not allow the
        ' Items list to change while a box is bound, and the Cob_Type branch binds one.
        Combo.DataSource = Nothing
        Combo.Items.Clear()


        Dim i As Long
        ' The command object is never run here; its parameter collection only holds the values
        ' passed to Sql.GetData.
        Dim cmdparams As OleDbParameterCollection
        Dim objCmd As OleDbCommand = New OleDbCommand
        Dim Tmp_str As String = ""
        cmdparams = objCmd.Parameters

        ' Names not listed fall into the empty Case Else and only get the reset at the end.
        Select Case Combo.Name

            Case "Comb_1"

                ' Loads the distinct descriptions for Comb_1 from the table that Rad_A or Rad_B
                ' selects, limited to the department in Comb_2 and to the hospital types that
                ' chkLoge turns into SQL.
                Sql_str = "select Distinct a.icd9_desc from "

                If Rad_A.Checked Then
                    Sql_str &= "  ICD10_CM_Descall  a  "
                ElseIf Rad_B.Checked Then
                    Sql_str &= "  ICD10_CM_Descall_2 a  "
                End If

                Sql_str &= "  Where 1=1 "

                ' The placeholder 請選擇 in Comb_2 means no department was chosen, so no department
                ' clause is added.
                If Comb_2.Text <> "請選擇" Then
                    Sql_str &= " And a.dept=@dept"
                End If

                Sql_str &= chkLoge()
                cmdparams.Add("dept", OleDbType.VarChar)
                cmdparams.Item("dept").Value = Comb_2.Text

                dt = Sql.GetData(Sql_str, cntxt, cmdparams)
                Try
                    ' With no rows the box stays empty after the clear above.
                    If dt.Rows.Count > 0 Then
                        Combo.Items.Clear()
                        For i = 0 To dt.Rows.Count - 1
                            Combo.Items.Add(dt.Rows(i).Item(0).ToString)
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try

            ' Comb_2 and Comb_7 share one query for second-level names under a master name. Comb_2
            ' uses Rad_A/Rad_B and the Comb1 text, and Comb_7 uses Rad_C/Rad_D and the Comb8 text.
            ' For example, with Rad_B checked the Comb_2 query reads Area_in and its parameter
            ' holds Comb1.Text.
            Case "Comb_2", "Comb_7"

                Combo.Items.Clear()
                Sql_str = "Select Distinct Second_Name From "

                If Combo.Name = "Comb_2" Then

                    If Rad_A.Checked Then
                        Sql_str &= " Area_Door "
                    ElseIf Rad_B.Checked Then
                        Sql_str &= " Area_in "
                    End If

                    Sql_str &= "Where Master_Name=@Master_Name"
                    Tmp_str = Comb1.Text
                Else

                    If Rad_C.Checked Then
                        Sql_str &= " Area_Door "
                    ElseIf Rad_D.Checked Then
                        Sql_str &= " Area_in "
                    End If
                    Sql_str &= "Where Master_Name=@Master_Name"
                    Tmp_str = Comb8.Text
                End If

                ' The single Master_Name parameter gets whichever master text the branch above
                ' chose.
                cmdparams.Add("Master_Name", OleDbType.VarChar)
                cmdparams.Item("Master_Name").Value = Tmp_str

                Try
                    dt = Sql.GetData(Sql_str, cntxt, cmdparams)
                    If dt.Rows.Count > 0 Then
                        Combo.Items.Clear()
                        For i = 0 To dt.Rows.Count - 1
                            Combo.Items.Add(dt.Rows(i).Item("Second_Name").ToString)
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try

            ' The master-name lists take no parameter and no hospital filter; only the radio pair
            ' chooses between Area_Door and Area_in.
            Case "Comb1", "Comb8"

                Combo.Items.Clear()
                Sql_str = "Select Distinct Master_Name From "
                If Combo.Name = "Comb1" Then

                    If Rad_A.Checked Then
                        Sql_str &= " Area_Door "
                    ElseIf Rad_B.Checked Then
                        Sql_str &= " Area_in "
                    End If

                Else

                    If Rad_C.Checked Then
                        Sql_str &= " Area_Door "
                    ElseIf Rad_D.Checked Then
                        Sql_str &= " Area_in "
                    End If

                End If

                Try
                    dt = Sql.GetData(Sql_str, cntxt)
                    If dt.Rows.Count > 0 Then
                        Combo.Items.Clear()
                        For i = 0 To dt.Rows.Count - 1
                            Combo.Items.Add(dt.Rows(i).Item("Master_Name").ToString)
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            ' This branch serves the second group: the table comes from Rad_C/Rad_D, the
            ' department from Comb_7, and the hospital filter from chkLoge_2.
            Case "Comb_6"
                Sql_str = "select Distinct icd9_desc from "

                If Rad_C.Checked Then
                    Sql_str &= " ICD_pre_opd a Where 1=1 "
                ElseIf Rad_D.Checked Then
                    Sql_str &= " ICD_pre_ipd a Where 1=1 "
                End If

                If Comb_7.Text <> "請選擇" Then
                    Sql_str &= " And a.dept=@dept"
                End If

                cmdparams.Add("dept", OleDbType.VarChar)
                cmdparams.Item("dept").Value = Comb_7.Text

                Sql_str &= chkLoge_2()
                Try
                    dt = Sql.GetData(Sql_str, cntxt, cmdparams)
                    If dt.Rows.Count > 0 Then
                        Combo.Items.Clear()
                        For i = 0 To dt.Rows.Count - 1
                            Combo.Items.Add(dt.Rows(i).Item(0).ToString)
                        Next
                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try
            ' Cob_Type is the only box that is data-bound. It shows ItemSelect and returns Range,
            ' in Range order. Cob_Type_TextChanged later checks for ValueMember "Range".
            Case "Cob_Type"
                Sql_str = "select Range,ItemSelect from Style_Sel Order By Range"
                Try
                    dt = Sql.GetData(Sql_str, cntxt)

                    Combo.Items.Clear()
                    If dt.Rows.Count > 0 Then
                        Combo.Items.Add("請選擇")

                        Combo.DataSource = dt
                        Combo.DisplayMember = "ItemSelect"
                        Combo.ValueMember = "Range"

                    End If
                Catch ex As Exception
                    MsgBox(ex.Message, MsgBoxStyle.Critical)
                End Try

            Case Else

        End Select

        ' Every branch ends with this reset, so no earlier choice stays selected after a reload.
        ' The empty text also keeps Cob_Type_TextChanged from starting a search during a reload.
        Combo.Text = ""
        Combo.SelectedValue = 0
        Combo.SelectedText = "請選擇"

    End Sub

    ''' <summary>
    ''' Turns the four first-group checkboxes into SQL text appended after "Where 1=1". Chk_Center
    ''' maps to a.Center='1', Chk_Area to a.Area='2', Chk_local to a.local_b='3' and chk_base to
    ''' a.Base='4'. The checked columns are ORed, and a null test on the unchecked columns is added.
    ''' Example: Chk_Area and chk_base alone give " And (a.Area='2' Or a.Base='4') and (a.center is
    ''' null Or a.local_b is null)".
    ''' </summary>
    Public Function chkLoge() As String
        Dim Tmp_str As String = ""


        If Chk_Center.Checked = False And Chk_Area.Checked = False And Chk_local.Checked = False And chk_base.Checked = False Then
            ' With no box checked, only rows whose four type columns are all null match.
            Tmp_str = "  And a.Center is null  and  a.Area  is null  and a.local_b is null and a.Base is null"
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked = False And Chk_local.Checked = False And chk_base.Checked Then
            ' //基層醫療專區
            Tmp_str = "  And a.Base='4' and (a.Center is null  or  a.Area  is null  or a.local_b is null) "
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked = False And Chk_local.Checked And chk_base.Checked = False Then
            '// 地區醫療專區
            Tmp_str = "  And a.local_b='3' and (a.center is null Or a.Area is null or a.Base is null)  "
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked = False And Chk_local.Checked And chk_base.Checked Then
            '// 地區醫療專區+基層醫療專區
            Tmp_str = "  And (a.local_b='3' Or a.Base='4') and (a.center is null Or a.Area is null) "
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked And Chk_local.Checked = False And chk_base.Checked = False Then
            ' // 北區專區
            Tmp_str = "  And a.Area='2' and (a.center is null Or a.local_b is null or a.Base is null) "
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked And Chk_local.Checked = False And chk_base.Checked Then
            '// 北城+基層
            Tmp_str = "  And (a.Area='2' Or a.Base='4') and (a.center is null Or a.local_b is null) "
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked And Chk_local.Checked And chk_base.Checked = False Then
            '// 北區+地區
            Tmp_str = "  And (a.Area='2' Or a.local_b='3') and (a.Center is null or a.Base is null )"
        ElseIf Chk_Center.Checked = False And Chk_Area.Checked And Chk_local.Checked And chk_base.Checked Then
            '//北+地區+基層
            Tmp_str = "  And (a.Area='2' Or a.local_b='3' Or a.Base='4') and (a.Center is null )"
        ElseIf Chk_Center.Checked And Chk_Area.Checked = False And Chk_local.Checked = False And chk_base.Checked = False Then
            ' With only Chk_Center checked, a row matches when Center is '1' and at least one of
            ' the other three columns is null.
            Tmp_str = "  And  a.Center='1' and (a.Area is null Or a.local_b is null or a.Base is null) "
        ElseIf Chk_Center.Checked And Chk_Area.Checked = False And Chk_local.Checked = False And chk_base.Checked Then
            Tmp_str = "  And  (a.Center='1' Or a.Base='4') and (a.Area is null Or a.local_b is null) "
        ElseIf Chk_Center.Checked And Chk_Area.Checked = False And Chk_local.Checked And chk_base.Checked = False Then
            Tmp_str = "  And (a.Center='1' Or a.local_b='3') and (a.Area is null or a.Base is null)"
        ElseIf Chk_Center.Checked And Chk_Area.Checked = False And Chk_local.Checked And chk_base.Checked Then
            Tmp_str = "  And (a.Center='1' Or a.local_b='3' Or a.Base='4') and (a.Area is null)"
        ElseIf Chk_Center.Checked And Chk_Area.Checked And Chk_local.Checked = False And chk_base.Checked = False Then
            Tmp_str = "  And (a.Center='1' Or a.Area='2') and (a.local_b is null or a.Base is null)"
        ElseIf Chk_Center.Checked And Chk_Area.Checked And Chk_local.Checked = False And chk_base.Checked Then
            Tmp_str = "  And (a.Center='1' Or a.Area='2' Or a.Base='4') and (a.local_b is null)"
        ElseIf Chk_Center.Checked And Chk_Area.Checked And Chk_local.Checked And chk_base.Checked = False Then
            Tmp_str = "  And (a.Center='1' Or a.Area='2' Or a.local_b='3') and (a.Base is null)"

        End If
        ' The fifteen branches cover every combination except all four checked; that case returns
        ' the empty string, so no hospital-type clause is added.
        Return Tmp_str
    End Function

    ''' <summary>
    ''' Same mapping and branch table as chkLoge, but read from Chk_B1 to Chk_B4 (Center, Area,
    ''' local_b, Base in that order), for the Comb_6 query of the second group.
    ''' </summary>
    Public Function chkLoge_2() As String
        Dim Tmp_str As String = ""


        If Chk_B1.Checked = False And Chk_B2.Checked = False And Chk_B3.Checked = False And Chk_B4.Checked = False Then
            Tmp_str = "  And a.Center is null  and  a.Area  is null  and a.local_b is null and a.Base is null"
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked = False And Chk_B3.Checked = False And Chk_B4.Checked Then
            ' //基層醫療專區
            Tmp_str = "  And a.Base='4' and (a.Center is null  or  a.Area  is null  or a.local_b is null) "
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked = False And Chk_B3.Checked And Chk_B4.Checked = False Then
            '// 地區醫療專區
            Tmp_str = "  And a.local_b='3' and (a.center is null Or a.Area is null or a.Base is null)  "
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked = False And Chk_B3.Checked And Chk_B4.Checked Then
            '// 地區醫療專區+基層醫療專區
            Tmp_str = "  And (a.local_b='3' Or a.Base='4') and (a.center is null Or a.Area is null) "
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked And Chk_B3.Checked = False And Chk_B4.Checked = False Then
            ' // 北區專區
            Tmp_str = "  And a.Area='2' and (a.center is null Or a.local_b is null or a.Base is null) "
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked And Chk_B3.Checked = False And Chk_B4.Checked Then
            '// 北城+基層
            Tmp_str = "  And (a.Area='2' Or a.Base='4') and (a.center is null Or a.local_b is null) "
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked And Chk_B3.Checked And Chk_B4.Checked = False Then
            '// 北區+地區
            Tmp_str = "  And (a.Area='2' Or a.local_b='3') and (a.Center is null or a.Base is null )"
        ElseIf Chk_B1.Checked = False And Chk_B2.Checked And Chk_B3.Checked And Chk_B4.Checked Then
            '//北+地區+基層
            Tmp_str = "  And (a.Area='2' Or a.local_b='3' Or a.Base='4') and (a.Center is null )"
        ElseIf Chk_B1.Checked And Chk_B2.Checked = False And Chk_B3.Checked = False And Chk_B4.Checked = False Then
            Tmp_str = "  And  a.Center='1' and (a.Area is null Or a.local_b is null or a.Base is null) "
        ElseIf Chk_B1.Checked And Chk_B2.Checked = False And Chk_B3.Checked = False And Chk_B4.Checked Then
            Tmp_str = "  And  (a.Center='1' Or a.Base='4') and (a.Area is null Or a.local_b is null) "
        ElseIf Chk_B1.Checked And Chk_B2.Checked = False And Chk_B3.Checked And Chk_B4.Checked = False Then
            Tmp_str = "  And (a.Center='1' Or a.local_b='3') and (a.Area is null or a.Base is null)"
        ElseIf Chk_B1.Checked And Chk_B2.Checked = False And Chk_B3.Checked And Chk_B4.Checked Then
            Tmp_str = "  And (a.Center='1' Or a.local_b='3' Or a.Base='4') and (a.Area is null)"
        ElseIf Chk_B1.Checked And Chk_B2.Checked And Chk_B3.Checked = False And Chk_B4.Checked = False Then
            Tmp_str = "  And (a.Center='1' Or a.Area='2') and (a.local_b is null or a.Base is null)"
        ElseIf Chk_B1.Checked And Chk_B2.Checked And Chk_B3.Checked = False And Chk_B4.Checked Then
            Tmp_str = "  And (a.Center='1' Or a.Area='2' Or a.Base='4') and (a.local_b is null)"
        ElseIf Chk_B1.Checked And Chk_B2.Checked And Chk_B3.Checked And Chk_B4.Checked = False Then
            Tmp_str = "  And (a.Center='1' Or a.Area='2' Or a.local_b='3') and (a.Base is null)"

        End If
        Return Tmp_str
    End Function

    ''' <summary>
    ''' Picking a master name requires at least one hospital type. The message title is the first
    ''' seven characters of the form caption.
    ''' </summary>
    Private Sub Comb1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comb1.SelectedIndexChanged

        If Chk_Center.Checked = False And Chk_Area.Checked = False And Chk_local.Checked = False And chk_base.Checked = False Then
            MsgBox("請選擇醫院類型。", vbCritical, Microsoft.VisualBasic.Left(Text, 7))
            Exit Sub
        End If

        ' Comb_2 is reloaded before Comb_1 because the Comb_1 query reads Comb_2.Text for its
        ' department filter.
        GetData_Combo(Comb_2)
        Label7.Visible = True
        Comb_2.Visible = True
        Label2.Visible = True
        Comb_1.Visible = True

        GetData_Combo(Comb_1)
        But_Srch2.Visible = True
        Clern1()

    End Sub

    ''' <summary>
    ''' Any text change in Comb1 hides the description step and the search button until a new master
    ''' name is picked.
    ''' </summary>
    Private Sub Comb1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comb1.TextChanged
        Comb_1.Visible = False
        But_Srch2.Visible = False
        Label2.Visible = False
    End Sub

    ''' <summary>
    ''' Requerying on each click keeps the list in step with the current Comb1 text and radio
    ''' choice.
    ''' </summary>
    Private Sub Comb_2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comb_2.Click
        GetData_Combo(Comb_2)
    End Sub


    ''' <summary>
    ''' Choosing the placeholder leaves the description controls as they are; any real department
    ''' reloads Comb_1 for it.
    ''' </summary>
    Private Sub Comb_2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comb_2.SelectedIndexChanged

        If Comb_2.Text <> "請選擇" Then
            Comb_1.Visible = True
            But_Srch2.Visible = True
            Label2.Visible = True
            GetData_Combo(Comb_1)
            Clern1()
        End If
    End Sub

    ''' <summary>
    ''' The text and items are cleared first so the requery starts from an empty box.
    ''' </summary>
    Private Sub Comb_1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comb_1.Click
        Comb_1.Text = ""
        Comb_1.Items.Clear()
        GetData_Combo(Comb_1)
    End Sub


    ''' <summary>
    ''' Choosing a description starts the search at once, with 0 passed as the sender.
    ''' </summary>
    Private Sub Comb_1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Comb_1.SelectedIndexChanged
        But_Srch2_Click(0, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' A hospital-type change reloads the master list and hides every control below it, so the
    ''' chain restarts from Comb1 under the new filter. It acts only while a first-group radio
    ''' button is checked.
    ''' </summary>
    Private Sub Chk_Center_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Center.CheckedChanged
        If Rad_A.Checked Or Rad_B.Checked Then

            If Comb_2.Text <> "請選擇" Or Comb_2.Text <> "" Then
                Comb1.Items.Clear()
                GetData_Combo(Comb1)
                Comb_2.Visible = False
                Label7.Visible = False
                Comb_1.Visible = False
                Label2.Visible = False
                But_Srch2.Visible = False
                Clern1()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same reset as Chk_Center_CheckedChanged, for the Area checkbox.
    ''' </summary>
    Private Sub Chk_Area_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_Area.CheckedChanged
        If Rad_A.Checked Or Rad_B.Checked Then

            If Comb_2.Text <> "請選擇" Or Comb_2.Text <> "" Then
                Comb1.Items.Clear()
                GetData_Combo(Comb1)
                Comb_2.Visible = False
                Label7.Visible = False
                Comb_1.Visible = False
                Label2.Visible = False
                But_Srch2.Visible = False
                Clern1()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same reset as Chk_Center_CheckedChanged, for the local checkbox.
    ''' </summary>
    Private Sub Chk_local_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_local.CheckedChanged
        If Rad_A.Checked Or Rad_B.Checked Then
            If Comb_2.Text <> "請選擇" Or Comb_2.Text <> "" Then
                Comb1.Items.Clear()
                GetData_Combo(Comb1)
                Comb_2.Visible = False
                Label7.Visible = False
                Comb_1.Visible = False
                Label2.Visible = False
                But_Srch2.Visible = False
                Clern1()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same reset as Chk_Center_CheckedChanged, for the base checkbox.
    ''' </summary>
    Private Sub chk_base_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_base.CheckedChanged
        If Rad_A.Checked Or Rad_B.Checked Then
            If Comb_2.Text <> "請選擇" Or Comb_2.Text <> "" Then
                Comb1.Items.Clear()
                GetData_Combo(Comb1)
                Comb_2.Visible = False
                Label7.Visible = False
                Comb_1.Visible = False
                Label2.Visible = False
                But_Srch2.Visible = False
                Clern1()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The previous result state is cleared before the new query runs.
    ''' </summary>
    Private Sub But_Srch2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles But_Srch2.Click
        Clern1()
        SelSql()
    End Sub
    ''' <summary>
    ''' Builds and runs the main search. The radio pair picks the table, optional parameters filter
    ''' by the Comb_2 department and the Comb_1 description, chkLoge adds the hospital filter, and
    ''' rows are sorted by engdesc. The constant column MyAdd_Code gives every result row the same
    ''' fixed text.
    ''' </summary>
    Public Sub SelSql()

        dt = New DataTable


        Dim cmdparams As OleDbParameterCollection
        Dim objCmd As OleDbCommand = New OleDbCommand
        Dim Tmp_val As String = ""
        ' The FROM keyword has no trailing space; the table text appended next supplies the
        ' leading space.
        Sql_str = "select a.Dept,a.code,a.icd9,a.engdesc,'加入'as MyAdd_Code  from"



        If Rad_A.Checked Then
            Sql_str &= " ICD10_CM_Descall  a "
        ElseIf Rad_B.Checked Then
            Sql_str &= "  ICD10_CM_Descall_2  a "
        End If

        Sql_str &= " where  1 = 1  "
        cmdparams = objCmd.Parameters



        ' Each parameter is added only together with its clause and in the clause's order,
        ' department first and then description. The OleDb provider binds parameters by position,
        ' not by name.
        If Comb_2.Text <> "請選擇" Then
            Sql_str &= " And a.dept=@dept"
            cmdparams.Add("dept", OleDbType.VarChar)
            cmdparams.Item("dept").Value = Comb_2.Text
        End If
        Tmp_val = ""
        ' The description filter applies only while Comb_1 is visible, so a hidden box with stale
        ' text is ignored. Rad_A and Rad_B use different parameter names but bind the same Comb_1
        ' text.
        If Comb_1.Text <> "請選擇" And Comb_1.Visible Then
            If Rad_A.Checked Then
                Tmp_val = Comb_1.Text
                Sql_str &= " And  a.icd9_desc=@te "
                cmdparams.Add("te", OleDbType.VarChar)
                cmdparams.Item("te").Value = Tmp_val
            End If


            If Rad_B.Checked Then
                Sql_str &= " And  a.icd9_desc=@icd9_desc "
                cmdparams.Add("icd9_desc", OleDbType.VarChar)
                cmdparams.Item("icd9_desc").Value = Comb_1.Text
            End If
        End If

        ' The hospital-type text has no parameters, so adding it after the parameter clauses does
        ' not change their order.
        Sql_str &= chkLoge()

        If Rad_A.Checked Then
            Sql_str &= "  Order by a.engdesc "
        ElseIf Rad_B.Checked Then
            Sql_str &= "  Order by a.engdesc "
        End If

        ' DoEvents lets the form paint the wait image and label before the query blocks the UI
        ' thread.
        ShowWaitGif(PBox1, True)
        Label3.Visible = True
        Application.DoEvents()
        Try
            dt = Sql.GetData(Sql_str, cntxt, cmdparams)
            ' The grid is bound only when rows come back; an empty result shows a message, sets a
            ' red status and calls Clern1.
            If dt.Rows.Count > 0 Then

                DataGridView1.DataSource = dt
                ToolStripStatusLabel1.ForeColor = Color.Blue
                ToolStripStatusLabel1.Text = "搜尋完畢,共有: " & dt.Rows.Count & " 筆"
            Else
                MsgBox("搜尋無資料....", MsgBoxStyle.Exclamation, Microsoft.VisualBasic.Left(Text, 7))
                ToolStripStatusLabel1.ForeColor = Color.Red
                Clern1()
                ToolStripStatusLabel1.Text = "搜尋無資料...."
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
        ' These lines run after the Try block, so the wait indicator is hidden even when the query
        ' raises an exception that the Catch shows.
        ShowWaitGif(PBox1, False)
        Label3.Visible = False
    End Sub

    ''' <summary>
    ''' Shows or hides the wait picture. When shown, the box is sized to the loading image so the
    ''' whole image fits.
    ''' </summary>
    Private Sub ShowWaitGif(ByVal p As PictureBox, ByVal Showtype As Boolean)
        If Showtype = True Then
            p.Visible = True
            p.Image = My.Resources.Resource1.loadingpic
            p.Height = p.Image.Height
            p.Width = p.Image.Width
        Else
            p.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' A search starts only once Cob_Type is bound (ValueMember is "Range"), has text and has a
    ''' selected value. The empty text set during a reload therefore never triggers But_Srch_Click.
    ''' </summary>
    Private Sub Cob_Type_TextChanged(sender As Object, e As EventArgs) Handles Cob_Type.TextChanged
        If Cob_Type.ValueMember = "Range" And Cob_Type.Text <> "" And Cob_Type.SelectedValue IsNot Nothing Then
            But_Srch_Click(0, EventArgs.Empty)
        End If
    End Sub

End Class
