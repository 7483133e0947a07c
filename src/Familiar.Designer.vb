<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Familiar
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Familiar))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Rb3 = New System.Windows.Forms.RadioButton()
        Me.Rb2 = New System.Windows.Forms.RadioButton()
        Me.Rb1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Comb1 = New System.Windows.Forms.ComboBox()
        Me.Cob_Type = New System.Windows.Forms.ComboBox()
        Me.Style = New System.Windows.Forms.Label()
        Me.PBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Rad_A = New System.Windows.Forms.RadioButton()
        Me.Rad_B = New System.Windows.Forms.RadioButton()
        Me.But_Srch2 = New System.Windows.Forms.Button()
        Me.Comb_2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.But_Srch = New System.Windows.Forms.Button()
        Me.Comb_1 = New System.Windows.Forms.ComboBox()
        Me.Txt_1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.chk_base = New System.Windows.Forms.CheckBox()
        Me.Chk_local = New System.Windows.Forms.CheckBox()
        Me.Chk_Area = New System.Windows.Forms.CheckBox()
        Me.Chk_Center = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Rad4 = New System.Windows.Forms.RadioButton()
        Me.Rad6 = New System.Windows.Forms.RadioButton()
        Me.Rad5 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Chk_B4 = New System.Windows.Forms.CheckBox()
        Me.Chk_B3 = New System.Windows.Forms.CheckBox()
        Me.Chk_B2 = New System.Windows.Forms.CheckBox()
        Me.Chk_B1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Comb8 = New System.Windows.Forms.ComboBox()
        Me.Comb_7 = New System.Windows.Forms.ComboBox()
        Me.PBox2 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Rad_D = New System.Windows.Forms.RadioButton()
        Me.Rad_C = New System.Windows.Forms.RadioButton()
        Me.But_serch4 = New System.Windows.Forms.Button()
        Me.Txt2 = New System.Windows.Forms.TextBox()
        Me.But_Srch3 = New System.Windows.Forms.Button()
        Me.Comb_6 = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.CausesValidation = False
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Font = New System.Drawing.Font("標楷體", 12.0!)
        Me.TabControl1.Location = New System.Drawing.Point(4, 32)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(979, 619)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox11)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(971, 590)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "診斷"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Button2)
        Me.GroupBox11.Controls.Add(Me.Button1)
        Me.GroupBox11.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox11.Location = New System.Drawing.Point(648, 85)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(320, 63)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "資料處理"
        Me.GroupBox11.Visible = False
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(169, 30)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "資料匯出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.ForeColor = System.Drawing.Color.Black
        Me.Button1.Location = New System.Drawing.Point(44, 30)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(105, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "資料匯入"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Rb3)
        Me.GroupBox5.Controls.Add(Me.Rb2)
        Me.GroupBox5.Controls.Add(Me.Rb1)
        Me.GroupBox5.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.GroupBox5.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox5.Location = New System.Drawing.Point(651, 10)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(320, 47)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "搜尋選項"
        '
        'Rb3
        '
        Me.Rb3.AutoSize = True
        Me.Rb3.ForeColor = System.Drawing.Color.Black
        Me.Rb3.Location = New System.Drawing.Point(193, 19)
        Me.Rb3.Name = "Rb3"
        Me.Rb3.Size = New System.Drawing.Size(122, 20)
        Me.Rb3.TabIndex = 4
        Me.Rb3.Text = "我的常見診斷"
        Me.Rb3.UseVisualStyleBackColor = True
        '
        'Rb2
        '
        Me.Rb2.AutoSize = True
        Me.Rb2.Checked = True
        Me.Rb2.ForeColor = System.Drawing.Color.Black
        Me.Rb2.Location = New System.Drawing.Point(6, 17)
        Me.Rb2.Name = "Rb2"
        Me.Rb2.Size = New System.Drawing.Size(58, 20)
        Me.Rb2.TabIndex = 3
        Me.Rb2.TabStop = True
        Me.Rb2.Text = "搜尋"
        Me.Rb2.UseVisualStyleBackColor = True
        '
        'Rb1
        '
        Me.Rb1.AutoSize = True
        Me.Rb1.ForeColor = System.Drawing.Color.Black
        Me.Rb1.Location = New System.Drawing.Point(66, 18)
        Me.Rb1.Name = "Rb1"
        Me.Rb1.Size = New System.Drawing.Size(122, 20)
        Me.Rb1.TabIndex = 2
        Me.Rb1.Text = "各科常見診斷"
        Me.Rb1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Comb1)
        Me.GroupBox3.Controls.Add(Me.Cob_Type)
        Me.GroupBox3.Controls.Add(Me.Style)
        Me.GroupBox3.Controls.Add(Me.PBox1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.GroupBox7)
        Me.GroupBox3.Controls.Add(Me.But_Srch2)
        Me.GroupBox3.Controls.Add(Me.Comb_2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.But_Srch)
        Me.GroupBox3.Controls.Add(Me.Comb_1)
        Me.GroupBox3.Controls.Add(Me.Txt_1)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox3.Location = New System.Drawing.Point(7, 9)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(635, 134)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = ""
        Me.GroupBox3.Text = "條件區"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(231, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "次科別："
        '
        'Comb1
        '
        Me.Comb1.FormattingEnabled = True
        Me.Comb1.Location = New System.Drawing.Point(68, 58)
        Me.Comb1.Name = "Comb1"
        Me.Comb1.Size = New System.Drawing.Size(146, 24)
        Me.Comb1.TabIndex = 27
        '
        'Cob_Type
        '
        Me.Cob_Type.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.Cob_Type.FormattingEnabled = True
        Me.Cob_Type.Items.AddRange(New Object() {"Diseases of the ear and mastoid process", "Diseases of the circulatory system"})
        Me.Cob_Type.Location = New System.Drawing.Point(116, 90)
        Me.Cob_Type.Name = "Cob_Type"
        Me.Cob_Type.Size = New System.Drawing.Size(434, 27)
        Me.Cob_Type.TabIndex = 25
        '
        'Style
        '
        Me.Style.AutoSize = True
        Me.Style.ForeColor = System.Drawing.Color.Black
        Me.Style.Location = New System.Drawing.Point(16, 95)
        Me.Style.Name = "Style"
        Me.Style.Size = New System.Drawing.Size(104, 16)
        Me.Style.TabIndex = 26
        Me.Style.Text = "解剖系統別："
        '
        'PBox1
        '
        Me.PBox1.InitialImage = CType(resources.GetObject("PBox1.InitialImage"), System.Drawing.Image)
        Me.PBox1.Location = New System.Drawing.Point(315, 18)
        Me.PBox1.Name = "PBox1"
        Me.PBox1.Size = New System.Drawing.Size(26, 28)
        Me.PBox1.TabIndex = 24
        Me.PBox1.TabStop = False
        Me.PBox1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(343, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "搜尋中...請稍候!"
        Me.Label3.Visible = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Rad_A)
        Me.GroupBox7.Controls.Add(Me.Rad_B)
        Me.GroupBox7.Location = New System.Drawing.Point(69, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(135, 52)
        Me.GroupBox7.TabIndex = 23
        Me.GroupBox7.TabStop = False
        '
        'Rad_A
        '
        Me.Rad_A.AutoSize = True
        Me.Rad_A.ForeColor = System.Drawing.Color.Black
        Me.Rad_A.Location = New System.Drawing.Point(11, 20)
        Me.Rad_A.Name = "Rad_A"
        Me.Rad_A.Size = New System.Drawing.Size(58, 20)
        Me.Rad_A.TabIndex = 15
        Me.Rad_A.TabStop = True
        Me.Rad_A.Text = "門診"
        Me.Rad_A.UseVisualStyleBackColor = True
        '
        'Rad_B
        '
        Me.Rad_B.AutoSize = True
        Me.Rad_B.ForeColor = System.Drawing.Color.Black
        Me.Rad_B.Location = New System.Drawing.Point(69, 20)
        Me.Rad_B.Name = "Rad_B"
        Me.Rad_B.Size = New System.Drawing.Size(58, 20)
        Me.Rad_B.TabIndex = 16
        Me.Rad_B.TabStop = True
        Me.Rad_B.Text = "住院"
        Me.Rad_B.UseVisualStyleBackColor = True
        '
        'But_Srch2
        '
        Me.But_Srch2.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.But_Srch2.ForeColor = System.Drawing.Color.Black
        Me.But_Srch2.Location = New System.Drawing.Point(486, 90)
        Me.But_Srch2.Name = "But_Srch2"
        Me.But_Srch2.Size = New System.Drawing.Size(81, 23)
        Me.But_Srch2.TabIndex = 20
        Me.But_Srch2.Text = "搜尋(&F5)"
        Me.But_Srch2.UseVisualStyleBackColor = True
        Me.But_Srch2.Visible = False
        '
        'Comb_2
        '
        Me.Comb_2.FormattingEnabled = True
        Me.Comb_2.Location = New System.Drawing.Point(308, 57)
        Me.Comb_2.Name = "Comb_2"
        Me.Comb_2.Size = New System.Drawing.Size(160, 24)
        Me.Comb_2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(16, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 16)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "科部："
        '
        'But_Srch
        '
        Me.But_Srch.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.But_Srch.ForeColor = System.Drawing.Color.Black
        Me.But_Srch.Location = New System.Drawing.Point(519, 55)
        Me.But_Srch.Name = "But_Srch"
        Me.But_Srch.Size = New System.Drawing.Size(81, 23)
        Me.But_Srch.TabIndex = 12
        Me.But_Srch.Text = "搜尋(&F6)"
        Me.But_Srch.UseVisualStyleBackColor = True
        '
        'Comb_1
        '
        Me.Comb_1.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Comb_1.FormattingEnabled = True
        Me.Comb_1.Location = New System.Drawing.Point(68, 90)
        Me.Comb_1.Name = "Comb_1"
        Me.Comb_1.Size = New System.Drawing.Size(412, 27)
        Me.Comb_1.TabIndex = 9
        '
        'Txt_1
        '
        Me.Txt_1.Location = New System.Drawing.Point(110, 54)
        Me.Txt_1.Name = "Txt_1"
        Me.Txt_1.Size = New System.Drawing.Size(404, 27)
        Me.Txt_1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "診斷："
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DataGridView1)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 164)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(962, 423)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "資料區(可點擊診斷碼了解詳細資料)"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(6, 26)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(950, 391)
        Me.DataGridView1.TabIndex = 2
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.chk_base)
        Me.GroupBox6.Controls.Add(Me.Chk_local)
        Me.GroupBox6.Controls.Add(Me.Chk_Area)
        Me.GroupBox6.Controls.Add(Me.Chk_Center)
        Me.GroupBox6.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox6.Location = New System.Drawing.Point(649, 61)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(320, 77)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "醫院類型"
        '
        'chk_base
        '
        Me.chk_base.AutoSize = True
        Me.chk_base.ForeColor = System.Drawing.Color.Black
        Me.chk_base.Location = New System.Drawing.Point(6, 53)
        Me.chk_base.Name = "chk_base"
        Me.chk_base.Size = New System.Drawing.Size(59, 20)
        Me.chk_base.TabIndex = 3
        Me.chk_base.Text = "基層"
        Me.chk_base.UseVisualStyleBackColor = True
        '
        'Chk_local
        '
        Me.Chk_local.AutoSize = True
        Me.Chk_local.ForeColor = System.Drawing.Color.Black
        Me.Chk_local.Location = New System.Drawing.Point(180, 24)
        Me.Chk_local.Name = "Chk_local"
        Me.Chk_local.Size = New System.Drawing.Size(91, 20)
        Me.Chk_local.TabIndex = 2
        Me.Chk_local.Text = "地區醫院"
        Me.Chk_local.UseVisualStyleBackColor = True
        '
        'Chk_Area
        '
        Me.Chk_Area.AutoSize = True
        Me.Chk_Area.ForeColor = System.Drawing.Color.Black
        Me.Chk_Area.Location = New System.Drawing.Point(93, 25)
        Me.Chk_Area.Name = "Chk_Area"
        Me.Chk_Area.Size = New System.Drawing.Size(91, 20)
        Me.Chk_Area.TabIndex = 1
        Me.Chk_Area.Text = "區域醫院"
        Me.Chk_Area.UseVisualStyleBackColor = True
        '
        'Chk_Center
        '
        Me.Chk_Center.AutoSize = True
        Me.Chk_Center.ForeColor = System.Drawing.Color.Black
        Me.Chk_Center.Location = New System.Drawing.Point(6, 26)
        Me.Chk_Center.Name = "Chk_Center"
        Me.Chk_Center.Size = New System.Drawing.Size(91, 20)
        Me.Chk_Center.TabIndex = 0
        Me.Chk_Center.Text = "醫學中心"
        Me.Chk_Center.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(971, 590)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "處置"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Button5)
        Me.GroupBox12.Controls.Add(Me.Button6)
        Me.GroupBox12.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox12.Location = New System.Drawing.Point(646, 85)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(319, 67)
        Me.GroupBox12.TabIndex = 8
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "資料處理"
        '
        'Button5
        '
        Me.Button5.ForeColor = System.Drawing.Color.Black
        Me.Button5.Location = New System.Drawing.Point(169, 30)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(105, 23)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "資料匯出"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.ForeColor = System.Drawing.Color.Black
        Me.Button6.Location = New System.Drawing.Point(44, 30)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(105, 23)
        Me.Button6.TabIndex = 0
        Me.Button6.Text = "資料匯入"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Rad4)
        Me.GroupBox8.Controls.Add(Me.Rad6)
        Me.GroupBox8.Controls.Add(Me.Rad5)
        Me.GroupBox8.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox8.Location = New System.Drawing.Point(651, 10)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(320, 47)
        Me.GroupBox8.TabIndex = 6
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "搜尋選項"
        '
        'Rad4
        '
        Me.Rad4.AutoSize = True
        Me.Rad4.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Rad4.ForeColor = System.Drawing.Color.Black
        Me.Rad4.Location = New System.Drawing.Point(66, 18)
        Me.Rad4.Name = "Rad4"
        Me.Rad4.Size = New System.Drawing.Size(122, 20)
        Me.Rad4.TabIndex = 2
        Me.Rad4.Text = "各科常見處置"
        Me.Rad4.UseVisualStyleBackColor = True
        '
        'Rad6
        '
        Me.Rad6.AutoSize = True
        Me.Rad6.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Rad6.ForeColor = System.Drawing.Color.Black
        Me.Rad6.Location = New System.Drawing.Point(193, 19)
        Me.Rad6.Name = "Rad6"
        Me.Rad6.Size = New System.Drawing.Size(122, 20)
        Me.Rad6.TabIndex = 4
        Me.Rad6.Text = "我的常見處置"
        Me.Rad6.UseVisualStyleBackColor = True
        '
        'Rad5
        '
        Me.Rad5.AutoSize = True
        Me.Rad5.Checked = True
        Me.Rad5.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Rad5.ForeColor = System.Drawing.Color.Black
        Me.Rad5.Location = New System.Drawing.Point(6, 17)
        Me.Rad5.Name = "Rad5"
        Me.Rad5.Size = New System.Drawing.Size(58, 20)
        Me.Rad5.TabIndex = 5
        Me.Rad5.TabStop = True
        Me.Rad5.Text = "搜尋"
        Me.Rad5.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Chk_B4)
        Me.GroupBox9.Controls.Add(Me.Chk_B3)
        Me.GroupBox9.Controls.Add(Me.Chk_B2)
        Me.GroupBox9.Controls.Add(Me.Chk_B1)
        Me.GroupBox9.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox9.Location = New System.Drawing.Point(649, 61)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(320, 77)
        Me.GroupBox9.TabIndex = 7
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "醫院類型"
        Me.GroupBox9.Visible = False
        '
        'Chk_B4
        '
        Me.Chk_B4.AutoSize = True
        Me.Chk_B4.ForeColor = System.Drawing.Color.Black
        Me.Chk_B4.Location = New System.Drawing.Point(6, 53)
        Me.Chk_B4.Name = "Chk_B4"
        Me.Chk_B4.Size = New System.Drawing.Size(59, 20)
        Me.Chk_B4.TabIndex = 3
        Me.Chk_B4.Text = "基層"
        Me.Chk_B4.UseVisualStyleBackColor = True
        '
        'Chk_B3
        '
        Me.Chk_B3.AutoSize = True
        Me.Chk_B3.ForeColor = System.Drawing.Color.Black
        Me.Chk_B3.Location = New System.Drawing.Point(180, 24)
        Me.Chk_B3.Name = "Chk_B3"
        Me.Chk_B3.Size = New System.Drawing.Size(91, 20)
        Me.Chk_B3.TabIndex = 2
        Me.Chk_B3.Text = "地區醫院"
        Me.Chk_B3.UseVisualStyleBackColor = True
        '
        'Chk_B2
        '
        Me.Chk_B2.AutoSize = True
        Me.Chk_B2.ForeColor = System.Drawing.Color.Black
        Me.Chk_B2.Location = New System.Drawing.Point(93, 25)
        Me.Chk_B2.Name = "Chk_B2"
        Me.Chk_B2.Size = New System.Drawing.Size(91, 20)
        Me.Chk_B2.TabIndex = 1
        Me.Chk_B2.Text = "區域醫院"
        Me.Chk_B2.UseVisualStyleBackColor = True
        '
        'Chk_B1
        '
        Me.Chk_B1.AutoSize = True
        Me.Chk_B1.ForeColor = System.Drawing.Color.Black
        Me.Chk_B1.Location = New System.Drawing.Point(6, 26)
        Me.Chk_B1.Name = "Chk_B1"
        Me.Chk_B1.Size = New System.Drawing.Size(91, 20)
        Me.Chk_B1.TabIndex = 0
        Me.Chk_B1.Text = "醫學中心"
        Me.Chk_B1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Comb8)
        Me.GroupBox4.Controls.Add(Me.Comb_7)
        Me.GroupBox4.Controls.Add(Me.PBox2)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.GroupBox10)
        Me.GroupBox4.Controls.Add(Me.But_serch4)
        Me.GroupBox4.Controls.Add(Me.Txt2)
        Me.GroupBox4.Controls.Add(Me.But_Srch3)
        Me.GroupBox4.Controls.Add(Me.Comb_6)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(7, 9)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(635, 134)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "條件區"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(231, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 16)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "次科別："
        '
        'Comb8
        '
        Me.Comb8.FormattingEnabled = True
        Me.Comb8.Location = New System.Drawing.Point(68, 58)
        Me.Comb8.Name = "Comb8"
        Me.Comb8.Size = New System.Drawing.Size(146, 24)
        Me.Comb8.TabIndex = 15
        '
        'Comb_7
        '
        Me.Comb_7.ForeColor = System.Drawing.Color.Black
        Me.Comb_7.FormattingEnabled = True
        Me.Comb_7.Location = New System.Drawing.Point(309, 55)
        Me.Comb_7.Name = "Comb_7"
        Me.Comb_7.Size = New System.Drawing.Size(150, 24)
        Me.Comb_7.TabIndex = 3
        '
        'PBox2
        '
        Me.PBox2.InitialImage = CType(resources.GetObject("PBox2.InitialImage"), System.Drawing.Image)
        Me.PBox2.Location = New System.Drawing.Point(374, 23)
        Me.PBox2.Name = "PBox2"
        Me.PBox2.Size = New System.Drawing.Size(25, 23)
        Me.PBox2.TabIndex = 14
        Me.PBox2.TabStop = False
        Me.PBox2.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(343, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(136, 16)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "搜尋中...請稍候!"
        Me.Label4.Visible = False
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Rad_D)
        Me.GroupBox10.Controls.Add(Me.Rad_C)
        Me.GroupBox10.Location = New System.Drawing.Point(69, 0)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(135, 52)
        Me.GroupBox10.TabIndex = 12
        Me.GroupBox10.TabStop = False
        '
        'Rad_D
        '
        Me.Rad_D.AutoSize = True
        Me.Rad_D.ForeColor = System.Drawing.Color.Black
        Me.Rad_D.Location = New System.Drawing.Point(69, 20)
        Me.Rad_D.Name = "Rad_D"
        Me.Rad_D.Size = New System.Drawing.Size(58, 20)
        Me.Rad_D.TabIndex = 2
        Me.Rad_D.TabStop = True
        Me.Rad_D.Text = "住院"
        Me.Rad_D.UseVisualStyleBackColor = True
        '
        'Rad_C
        '
        Me.Rad_C.AutoSize = True
        Me.Rad_C.ForeColor = System.Drawing.Color.Black
        Me.Rad_C.Location = New System.Drawing.Point(11, 20)
        Me.Rad_C.Name = "Rad_C"
        Me.Rad_C.Size = New System.Drawing.Size(58, 20)
        Me.Rad_C.TabIndex = 1
        Me.Rad_C.TabStop = True
        Me.Rad_C.Text = "門診"
        Me.Rad_C.UseVisualStyleBackColor = True
        '
        'But_serch4
        '
        Me.But_serch4.ForeColor = System.Drawing.Color.Black
        Me.But_serch4.Location = New System.Drawing.Point(519, 55)
        Me.But_serch4.Name = "But_serch4"
        Me.But_serch4.Size = New System.Drawing.Size(81, 23)
        Me.But_serch4.TabIndex = 11
        Me.But_serch4.Text = "搜尋(&F6)"
        Me.But_serch4.UseVisualStyleBackColor = True
        '
        'Txt2
        '
        Me.Txt2.Location = New System.Drawing.Point(110, 54)
        Me.Txt2.Name = "Txt2"
        Me.Txt2.Size = New System.Drawing.Size(404, 27)
        Me.Txt2.TabIndex = 10
        '
        'But_Srch3
        '
        Me.But_Srch3.ForeColor = System.Drawing.Color.Black
        Me.But_Srch3.Location = New System.Drawing.Point(534, 85)
        Me.But_Srch3.Name = "But_Srch3"
        Me.But_Srch3.Size = New System.Drawing.Size(82, 23)
        Me.But_Srch3.TabIndex = 8
        Me.But_Srch3.Text = "搜尋(&F5)"
        Me.But_Srch3.UseVisualStyleBackColor = True
        Me.But_Srch3.Visible = False
        '
        'Comb_6
        '
        Me.Comb_6.Font = New System.Drawing.Font("Times New Roman", 12.0!)
        Me.Comb_6.ForeColor = System.Drawing.Color.Black
        Me.Comb_6.FormattingEnabled = True
        Me.Comb_6.Location = New System.Drawing.Point(91, 84)
        Me.Comb_6.Name = "Comb_6"
        Me.Comb_6.Size = New System.Drawing.Size(437, 27)
        Me.Comb_6.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(9, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "處置項目： "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(16, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "科別："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView2)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Blue
        Me.GroupBox2.Location = New System.Drawing.Point(6, 164)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(962, 461)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "資料區"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Location = New System.Drawing.Point(6, 26)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.ReadOnly = True
        Me.DataGridView2.RowTemplate.Height = 24
        Me.DataGridView2.Size = New System.Drawing.Size(950, 430)
        Me.DataGridView2.TabIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 651)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(986, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(108, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(108, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(108, 17)
        Me.ToolStripStatusLabel3.Text = "ToolStripStatusLabel3"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Button7)
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(986, 651)
        Me.Panel1.TabIndex = 2
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(136, Byte))
        Me.Button7.Location = New System.Drawing.Point(837, 12)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(139, 23)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "開啟操作說明"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.ForeColor = System.Drawing.Color.Black
        Me.Button4.Location = New System.Drawing.Point(137, 32)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(100, 23)
        Me.Button4.TabIndex = 1
        Me.Button4.Text = "Excel 匯出"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(18, 33)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(100, 22)
        Me.Button3.TabIndex = 0
        Me.Button3.Text = "Excel 匯入"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Familiar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(986, 673)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.KeyPreview = True
        Me.Name = "Familiar"
        Me.Text = "常見診斷與處置"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
