<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("百度")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("谷歌")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("雅虎")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("搜狗")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("搜搜")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("有道")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("必应")
        ListViewItem1.Checked = True
        ListViewItem2.Checked = True
        ListViewItem3.Checked = True
        ListViewItem4.Checked = True
        ListViewItem5.Checked = True
        ListViewItem6.Checked = True
        ListViewItem7.Checked = True
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.status1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.status2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.status3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.status4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.statuspg = New System.Windows.Forms.ToolStripProgressBar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ListView2 = New System.Windows.Forms.ListView
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.ComboBox5 = New System.Windows.Forms.ComboBox
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.ComboBox6 = New System.Windows.Forms.ComboBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.ComboBox7 = New System.Windows.Forms.ComboBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.ListView3 = New System.Windows.Forms.ListView
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtkw = New System.Windows.Forms.TextBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.ListView4 = New System.Windows.Forms.ListView
        Me.ListView5 = New System.Windows.Forms.ListView
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.ListView7 = New System.Windows.Forms.ListView
        Me.ListView6 = New System.Windows.Forms.ListView
        Me.ComboBox21 = New System.Windows.Forms.ComboBox
        Me.TextBox21 = New System.Windows.Forms.TextBox
        Me.ComboBox22 = New System.Windows.Forms.ComboBox
        Me.TextBox22 = New System.Windows.Forms.TextBox
        Me.ComboBox23 = New System.Windows.Forms.ComboBox
        Me.TextBox23 = New System.Windows.Forms.TextBox
        Me.ComboBox24 = New System.Windows.Forms.ComboBox
        Me.TextBox24 = New System.Windows.Forms.TextBox
        Me.ComboBox25 = New System.Windows.Forms.ComboBox
        Me.TextBox25 = New System.Windows.Forms.TextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtdbkw = New System.Windows.Forms.TextBox
        Me.Button46 = New System.Windows.Forms.Button
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.ListView19 = New System.Windows.Forms.ListView
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Button64 = New System.Windows.Forms.Button
        Me.Button63 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        Me.ListView22 = New System.Windows.Forms.ListView
        Me.ListView23 = New System.Windows.Forms.ListView
        Me.ComboBox16 = New System.Windows.Forms.ComboBox
        Me.TextBox27 = New System.Windows.Forms.TextBox
        Me.ComboBox15 = New System.Windows.Forms.ComboBox
        Me.TextBox26 = New System.Windows.Forms.TextBox
        Me.ComboBox14 = New System.Windows.Forms.ComboBox
        Me.TextBox20 = New System.Windows.Forms.TextBox
        Me.ComboBox13 = New System.Windows.Forms.ComboBox
        Me.TextBox19 = New System.Windows.Forms.TextBox
        Me.ComboBox12 = New System.Windows.Forms.ComboBox
        Me.TextBox18 = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox40 = New System.Windows.Forms.TextBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.ListView33 = New System.Windows.Forms.ListView
        Me.ComboBox35 = New System.Windows.Forms.ComboBox
        Me.TextBox35 = New System.Windows.Forms.TextBox
        Me.ComboBox34 = New System.Windows.Forms.ComboBox
        Me.TextBox34 = New System.Windows.Forms.TextBox
        Me.ComboBox33 = New System.Windows.Forms.ComboBox
        Me.TextBox33 = New System.Windows.Forms.TextBox
        Me.ComboBox32 = New System.Windows.Forms.ComboBox
        Me.TextBox32 = New System.Windows.Forms.TextBox
        Me.ComboBox31 = New System.Windows.Forms.ComboBox
        Me.TextBox31 = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.ComboBox8 = New System.Windows.Forms.ComboBox
        Me.ListView15 = New System.Windows.Forms.ListView
        Me.TextBox41 = New System.Windows.Forms.TextBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.ComboBox9 = New System.Windows.Forms.ComboBox
        Me.ListView16 = New System.Windows.Forms.ListView
        Me.TextBox42 = New System.Windows.Forms.TextBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.ListView17 = New System.Windows.Forms.ListView
        Me.Button16 = New System.Windows.Forms.Button
        Me.ListView8 = New System.Windows.Forms.ListView
        Me.ListView13 = New System.Windows.Forms.ListView
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.status1, Me.status2, Me.status3, Me.status4, Me.statuspg})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 598)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(900, 22)
        Me.StatusStrip1.TabIndex = 1
        '
        'status1
        '
        Me.status1.Name = "status1"
        Me.status1.Text = "就绪"
        '
        'status2
        '
        Me.status2.Name = "status2"
        Me.status2.Text = "当前挖掘关键词："
        '
        'status3
        '
        Me.status3.Name = "status3"
        Me.status3.Text = "最新获取关键词："
        '
        'status4
        '
        Me.status4.Name = "status4"
        Me.status4.Text = "0/0"
        '
        'statuspg
        '
        Me.statuspg.Name = "statuspg"
        Me.statuspg.Size = New System.Drawing.Size(200, 16)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(900, 598)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.TextBox7)
        Me.TabPage1.Controls.Add(Me.ComboBox7)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.ComboBox6)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.ComboBox5)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.ComboBox4)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.ComboBox3)
        Me.TabPage1.Controls.Add(Me.ListView2)
        Me.TabPage1.Controls.Add(Me.ListView1)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.LinkLabel2)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(892, 572)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "关键词挖掘"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "关键词："
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(60, 10)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(300, 21)
        Me.TextBox1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(370, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 25)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始挖掘"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(670, 14)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(96, 12)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.Text = "什么是优化指数？"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(782, 14)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(84, 12)
        Me.LinkLabel2.TabIndex = 4
        Me.LinkLabel2.Text = "什么是搜索量？"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.CheckBox2)
        Me.GroupBox4.Controls.Add(Me.TextBox13)
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.CheckBox5)
        Me.GroupBox4.Controls.Add(Me.CheckBox3)
        Me.GroupBox4.Controls.Add(Me.CheckBox4)
        Me.GroupBox4.Location = New System.Drawing.Point(6, 40)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(872, 72)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.Text = "挖掘选项"
        '
        'CheckBox4
        '
        Me.CheckBox4.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(102, 16)
        Me.CheckBox4.TabIndex = 0
        Me.CheckBox4.Text = "查询百度收录量"
        '
        'CheckBox3
        '
        Me.CheckBox3.Location = New System.Drawing.Point(144, 20)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox3.TabIndex = 1
        Me.CheckBox3.Text = "查询百度指数"
        '
        'CheckBox5
        '
        Me.CheckBox5.Location = New System.Drawing.Point(264, 20)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox5.TabIndex = 2
        Me.CheckBox5.Text = "保存到数据库"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(12, 46)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(180, 16)
        Me.CheckBox1.TabIndex = 3
        Me.CheckBox1.Text = "只保留包含以下词（#分隔）："
        '
        'TextBox13
        '
        Me.TextBox13.Location = New System.Drawing.Point(198, 43)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(240, 21)
        Me.TextBox13.TabIndex = 4
        '
        'CheckBox2
        '
        Me.CheckBox2.Location = New System.Drawing.Point(450, 46)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(168, 16)
        Me.CheckBox2.TabIndex = 5
        Me.CheckBox2.Text = "排除包含以下词（#分隔）："
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(624, 43)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(236, 21)
        Me.TextBox2.TabIndex = 6
        '
        'ListView1
        '
        Me.ListView1.Columns.Add("关键词", 250)
        Me.ListView1.Columns.Add("百度收录量", 130)
        Me.ListView1.Columns.Add("月均搜索量", 130)
        Me.ListView1.Columns.Add("昨日搜索量", 130)
        Me.ListView1.Columns.Add("优化指数", 130)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(6, 118)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(872, 414)
        Me.ListView1.TabIndex = 6
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ListView2
        '
        Me.ListView2.Columns.Add("关键词")
        Me.ListView2.Columns.Add("百度收录量")
        Me.ListView2.Columns.Add("月均搜索量")
        Me.ListView2.Columns.Add("昨日搜索量")
        Me.ListView2.Columns.Add("优化指数")
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Name = "ListView2"
        Me.ListView2.TabIndex = 7
        Me.ListView2.View = System.Windows.Forms.View.Details
        Me.ListView2.Visible = False
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.Items.AddRange(New Object() {"不包含", "包含"})
        Me.ComboBox3.Location = New System.Drawing.Point(8, 540)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox3.TabIndex = 8
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(74, 540)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(180, 21)
        Me.TextBox3.TabIndex = 9
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox4.Location = New System.Drawing.Point(258, 540)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox4.TabIndex = 10
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(324, 540)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(60, 21)
        Me.TextBox4.TabIndex = 11
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox5.Location = New System.Drawing.Point(388, 540)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox5.TabIndex = 12
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(454, 540)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(60, 21)
        Me.TextBox5.TabIndex = 13
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox6.Location = New System.Drawing.Point(518, 540)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox6.TabIndex = 14
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(584, 540)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(60, 21)
        Me.TextBox6.TabIndex = 15
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox7.Location = New System.Drawing.Point(648, 540)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox7.TabIndex = 16
        '
        'TextBox7
        '
        Me.TextBox7.Location = New System.Drawing.Point(714, 540)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(60, 21)
        Me.TextBox7.TabIndex = 17
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(803, 538)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 25)
        Me.Button2.TabIndex = 18
        Me.Button2.Text = "筛选"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ListView5)
        Me.TabPage2.Controls.Add(Me.ListView4)
        Me.TabPage2.Controls.Add(Me.Button13)
        Me.TabPage2.Controls.Add(Me.txtkw)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.ListView3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(892, 572)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "批量挖掘"
        '
        'ListView3
        '
        Me.ListView3.Columns.Add("关键词", 175)
        Me.ListView3.CheckBoxes = True
        Me.ListView3.FullRowSelect = True
        Me.ListView3.Location = New System.Drawing.Point(6, 6)
        Me.ListView3.Name = "ListView3"
        Me.ListView3.Size = New System.Drawing.Size(200, 180)
        Me.ListView3.TabIndex = 0
        Me.ListView3.View = System.Windows.Forms.View.Details
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 192)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(96, 25)
        Me.Button3.TabIndex = 1
        Me.Button3.Text = "添加关键词"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CheckBox6)
        Me.GroupBox6.Controls.Add(Me.TextBox9)
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.ComboBox1)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.TextBox8)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.TextBox10)
        Me.GroupBox6.Controls.Add(Me.CheckBox10)
        Me.GroupBox6.Controls.Add(Me.CheckBox11)
        Me.GroupBox6.Controls.Add(Me.CheckBox7)
        Me.GroupBox6.Controls.Add(Me.CheckBox9)
        Me.GroupBox6.Controls.Add(Me.CheckBox8)
        Me.GroupBox6.Location = New System.Drawing.Point(214, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(664, 186)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.Text = "挖掘选项"
        '
        'CheckBox8
        '
        Me.CheckBox8.Location = New System.Drawing.Point(12, 20)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(102, 16)
        Me.CheckBox8.TabIndex = 0
        Me.CheckBox8.Text = "查询百度收录量"
        '
        'CheckBox9
        '
        Me.CheckBox9.Location = New System.Drawing.Point(144, 20)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox9.TabIndex = 1
        Me.CheckBox9.Text = "查询百度指数"
        '
        'CheckBox7
        '
        Me.CheckBox7.Location = New System.Drawing.Point(264, 20)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox7.TabIndex = 2
        Me.CheckBox7.Text = "保存到数据库"
        '
        'CheckBox11
        '
        Me.CheckBox11.Location = New System.Drawing.Point(12, 46)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(174, 16)
        Me.CheckBox11.TabIndex = 3
        Me.CheckBox11.Text = "只保留包含主关键词的关键词"
        '
        'CheckBox10
        '
        Me.CheckBox10.Location = New System.Drawing.Point(12, 72)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(168, 16)
        Me.CheckBox10.TabIndex = 4
        Me.CheckBox10.Text = "排除包含以下词（#分隔）："
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(186, 69)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(300, 21)
        Me.TextBox10.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 101)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "每个关键词挖掘数量："
        '
        'TextBox8
        '
        Me.TextBox8.Location = New System.Drawing.Point(132, 97)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(80, 21)
        Me.TextBox8.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(218, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "（0为不限）"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 127)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(60, 12)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "导出方式："
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"保存为文本", "保存为网页", "保存为Excel", "不保存"})
        Me.ComboBox1.Location = New System.Drawing.Point(72, 123)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(100, 20)
        Me.ComboBox1.TabIndex = 10
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(186, 127)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 12)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "导出目录："
        '
        'TextBox9
        '
        Me.TextBox9.Location = New System.Drawing.Point(246, 123)
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Size = New System.Drawing.Size(300, 21)
        Me.TextBox9.TabIndex = 12
        '
        'CheckBox6
        '
        Me.CheckBox6.Location = New System.Drawing.Point(12, 154)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(102, 16)
        Me.CheckBox6.TabIndex = 13
        Me.CheckBox6.Text = "全部完成后关机"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(214, 198)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "当前关键词序号："
        '
        'txtkw
        '
        Me.txtkw.Location = New System.Drawing.Point(310, 194)
        Me.txtkw.Name = "txtkw"
        Me.txtkw.Size = New System.Drawing.Size(40, 21)
        Me.txtkw.TabIndex = 4
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(360, 192)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(90, 25)
        Me.Button13.TabIndex = 5
        Me.Button13.Text = "开始挖掘"
        '
        'ListView4
        '
        Me.ListView4.Columns.Add("关键词", 250)
        Me.ListView4.Columns.Add("百度收录量", 130)
        Me.ListView4.Columns.Add("月均搜索量", 130)
        Me.ListView4.Columns.Add("昨日搜索量", 130)
        Me.ListView4.Columns.Add("优化指数", 130)
        Me.ListView4.FullRowSelect = True
        Me.ListView4.Location = New System.Drawing.Point(6, 224)
        Me.ListView4.Name = "ListView4"
        Me.ListView4.Size = New System.Drawing.Size(872, 334)
        Me.ListView4.TabIndex = 6
        Me.ListView4.View = System.Windows.Forms.View.Details
        '
        'ListView5
        '
        Me.ListView5.Columns.Add("关键词")
        Me.ListView5.Columns.Add("百度收录量")
        Me.ListView5.Columns.Add("月均搜索量")
        Me.ListView5.Columns.Add("昨日搜索量")
        Me.ListView5.Columns.Add("优化指数")
        Me.ListView5.FullRowSelect = True
        Me.ListView5.Name = "ListView5"
        Me.ListView5.TabIndex = 7
        Me.ListView5.View = System.Windows.Forms.View.Details
        Me.ListView5.Visible = False
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.TextBox25)
        Me.TabPage3.Controls.Add(Me.ComboBox25)
        Me.TabPage3.Controls.Add(Me.TextBox24)
        Me.TabPage3.Controls.Add(Me.ComboBox24)
        Me.TabPage3.Controls.Add(Me.TextBox23)
        Me.TabPage3.Controls.Add(Me.ComboBox23)
        Me.TabPage3.Controls.Add(Me.TextBox22)
        Me.TabPage3.Controls.Add(Me.ComboBox22)
        Me.TabPage3.Controls.Add(Me.TextBox21)
        Me.TabPage3.Controls.Add(Me.ComboBox21)
        Me.TabPage3.Controls.Add(Me.ListView6)
        Me.TabPage3.Controls.Add(Me.ListView7)
        Me.TabPage3.Controls.Add(Me.TextBox11)
        Me.TabPage3.Controls.Add(Me.CheckBox15)
        Me.TabPage3.Controls.Add(Me.TextBox12)
        Me.TabPage3.Controls.Add(Me.CheckBox16)
        Me.TabPage3.Controls.Add(Me.CheckBox14)
        Me.TabPage3.Controls.Add(Me.CheckBox13)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(892, 572)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "优化计划"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(6, 8)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(96, 25)
        Me.Button4.TabIndex = 0
        Me.Button4.Text = "添加关键词"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(108, 8)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(90, 25)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "开始挖掘"
        '
        'CheckBox13
        '
        Me.CheckBox13.Location = New System.Drawing.Point(214, 13)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(102, 16)
        Me.CheckBox13.TabIndex = 2
        Me.CheckBox13.Text = "查询百度收录量"
        '
        'CheckBox14
        '
        Me.CheckBox14.Location = New System.Drawing.Point(346, 13)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox14.TabIndex = 3
        Me.CheckBox14.Text = "查询百度指数"
        '
        'CheckBox16
        '
        Me.CheckBox16.Location = New System.Drawing.Point(6, 44)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(180, 16)
        Me.CheckBox16.TabIndex = 4
        Me.CheckBox16.Text = "只保留包含以下词（#分隔）："
        '
        'TextBox12
        '
        Me.TextBox12.Location = New System.Drawing.Point(192, 41)
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Size = New System.Drawing.Size(250, 21)
        Me.TextBox12.TabIndex = 5
        '
        'CheckBox15
        '
        Me.CheckBox15.Location = New System.Drawing.Point(454, 44)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(168, 16)
        Me.CheckBox15.TabIndex = 6
        Me.CheckBox15.Text = "排除包含以下词（#分隔）："
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(628, 41)
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(250, 21)
        Me.TextBox11.TabIndex = 7
        '
        'ListView7
        '
        Me.ListView7.Columns.Add("关键词", 250)
        Me.ListView7.Columns.Add("百度收录量", 130)
        Me.ListView7.Columns.Add("月均搜索量", 130)
        Me.ListView7.Columns.Add("昨日搜索量", 130)
        Me.ListView7.Columns.Add("优化指数", 130)
        Me.ListView7.FullRowSelect = True
        Me.ListView7.Location = New System.Drawing.Point(6, 72)
        Me.ListView7.Name = "ListView7"
        Me.ListView7.Size = New System.Drawing.Size(872, 460)
        Me.ListView7.TabIndex = 8
        Me.ListView7.View = System.Windows.Forms.View.Details
        '
        'ListView6
        '
        Me.ListView6.Columns.Add("关键词")
        Me.ListView6.Columns.Add("百度收录量")
        Me.ListView6.Columns.Add("月均搜索量")
        Me.ListView6.Columns.Add("昨日搜索量")
        Me.ListView6.Columns.Add("优化指数")
        Me.ListView6.FullRowSelect = True
        Me.ListView6.Name = "ListView6"
        Me.ListView6.TabIndex = 9
        Me.ListView6.View = System.Windows.Forms.View.Details
        Me.ListView6.Visible = False
        '
        'ComboBox21
        '
        Me.ComboBox21.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox21.Items.AddRange(New Object() {"不包含", "包含"})
        Me.ComboBox21.Location = New System.Drawing.Point(8, 540)
        Me.ComboBox21.Name = "ComboBox21"
        Me.ComboBox21.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox21.TabIndex = 10
        '
        'TextBox21
        '
        Me.TextBox21.Location = New System.Drawing.Point(74, 540)
        Me.TextBox21.Name = "TextBox21"
        Me.TextBox21.Size = New System.Drawing.Size(180, 21)
        Me.TextBox21.TabIndex = 11
        '
        'ComboBox22
        '
        Me.ComboBox22.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox22.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox22.Location = New System.Drawing.Point(258, 540)
        Me.ComboBox22.Name = "ComboBox22"
        Me.ComboBox22.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox22.TabIndex = 12
        '
        'TextBox22
        '
        Me.TextBox22.Location = New System.Drawing.Point(324, 540)
        Me.TextBox22.Name = "TextBox22"
        Me.TextBox22.Size = New System.Drawing.Size(60, 21)
        Me.TextBox22.TabIndex = 13
        '
        'ComboBox23
        '
        Me.ComboBox23.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox23.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox23.Location = New System.Drawing.Point(388, 540)
        Me.ComboBox23.Name = "ComboBox23"
        Me.ComboBox23.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox23.TabIndex = 14
        '
        'TextBox23
        '
        Me.TextBox23.Location = New System.Drawing.Point(454, 540)
        Me.TextBox23.Name = "TextBox23"
        Me.TextBox23.Size = New System.Drawing.Size(60, 21)
        Me.TextBox23.TabIndex = 15
        '
        'ComboBox24
        '
        Me.ComboBox24.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox24.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox24.Location = New System.Drawing.Point(518, 540)
        Me.ComboBox24.Name = "ComboBox24"
        Me.ComboBox24.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox24.TabIndex = 16
        '
        'TextBox24
        '
        Me.TextBox24.Location = New System.Drawing.Point(584, 540)
        Me.TextBox24.Name = "TextBox24"
        Me.TextBox24.Size = New System.Drawing.Size(60, 21)
        Me.TextBox24.TabIndex = 17
        '
        'ComboBox25
        '
        Me.ComboBox25.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox25.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox25.Location = New System.Drawing.Point(648, 540)
        Me.ComboBox25.Name = "ComboBox25"
        Me.ComboBox25.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox25.TabIndex = 18
        '
        'TextBox25
        '
        Me.TextBox25.Location = New System.Drawing.Point(714, 540)
        Me.TextBox25.Name = "TextBox25"
        Me.TextBox25.Size = New System.Drawing.Size(60, 21)
        Me.TextBox25.TabIndex = 19
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(803, 538)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(75, 25)
        Me.Button6.TabIndex = 20
        Me.Button6.Text = "筛选"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.ListView19)
        Me.TabPage4.Controls.Add(Me.LinkLabel3)
        Me.TabPage4.Controls.Add(Me.Button46)
        Me.TabPage4.Controls.Add(Me.txtdbkw)
        Me.TabPage4.Controls.Add(Me.Label7)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(892, 572)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "竞争度分析"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 12)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "每行一个关键词："
        '
        'txtdbkw
        '
        Me.txtdbkw.Location = New System.Drawing.Point(6, 26)
        Me.txtdbkw.Multiline = True
        Me.txtdbkw.Name = "txtdbkw"
        Me.txtdbkw.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtdbkw.Size = New System.Drawing.Size(200, 496)
        Me.txtdbkw.TabIndex = 1
        '
        'Button46
        '
        Me.Button46.Location = New System.Drawing.Point(6, 530)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(90, 25)
        Me.Button46.TabIndex = 2
        Me.Button46.Text = "开始分析"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(104, 537)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(96, 12)
        Me.LinkLabel3.TabIndex = 3
        Me.LinkLabel3.Text = "什么是竞争指数？"
        '
        'ListView19
        '
        Me.ListView19.Columns.Add("关键词", 150)
        Me.ListView19.Columns.Add("百度收录量", 80)
        Me.ListView19.Columns.Add("月均搜索量", 80)
        Me.ListView19.Columns.Add("推广数", 70)
        Me.ListView19.Columns.Add("首页数", 70)
        Me.ListView19.Columns.Add("三天内快照", 80)
        Me.ListView19.Columns.Add("竞争指数", 70)
        Me.ListView19.FullRowSelect = True
        Me.ListView19.Location = New System.Drawing.Point(214, 6)
        Me.ListView19.Name = "ListView19"
        Me.ListView19.Size = New System.Drawing.Size(664, 552)
        Me.ListView19.TabIndex = 4
        Me.ListView19.View = System.Windows.Forms.View.Details
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button8)
        Me.TabPage5.Controls.Add(Me.TextBox18)
        Me.TabPage5.Controls.Add(Me.ComboBox12)
        Me.TabPage5.Controls.Add(Me.TextBox19)
        Me.TabPage5.Controls.Add(Me.ComboBox13)
        Me.TabPage5.Controls.Add(Me.TextBox20)
        Me.TabPage5.Controls.Add(Me.ComboBox14)
        Me.TabPage5.Controls.Add(Me.TextBox26)
        Me.TabPage5.Controls.Add(Me.ComboBox15)
        Me.TabPage5.Controls.Add(Me.TextBox27)
        Me.TabPage5.Controls.Add(Me.ComboBox16)
        Me.TabPage5.Controls.Add(Me.ListView23)
        Me.TabPage5.Controls.Add(Me.ListView22)
        Me.TabPage5.Controls.Add(Me.GroupBox19)
        Me.TabPage5.Controls.Add(Me.Button7)
        Me.TabPage5.Controls.Add(Me.Button63)
        Me.TabPage5.Controls.Add(Me.Button64)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(892, 572)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "关键词库"
        '
        'Button64
        '
        Me.Button64.Location = New System.Drawing.Point(6, 10)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(96, 25)
        Me.Button64.TabIndex = 0
        Me.Button64.Text = "刷新数据库"
        '
        'Button63
        '
        Me.Button63.Location = New System.Drawing.Point(108, 10)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(96, 25)
        Me.Button63.TabIndex = 1
        Me.Button63.Text = "更新数据库"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(210, 10)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(96, 25)
        Me.Button7.TabIndex = 2
        Me.Button7.Text = "添加关键词"
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.CheckBox22)
        Me.GroupBox19.Controls.Add(Me.CheckBox21)
        Me.GroupBox19.Controls.Add(Me.CheckBox20)
        Me.GroupBox19.Location = New System.Drawing.Point(316, 0)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(562, 40)
        Me.GroupBox19.TabIndex = 3
        Me.GroupBox19.Text = "更新选项"
        '
        'CheckBox20
        '
        Me.CheckBox20.Location = New System.Drawing.Point(12, 16)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(102, 16)
        Me.CheckBox20.TabIndex = 0
        Me.CheckBox20.Text = "更新百度收录量"
        '
        'CheckBox21
        '
        Me.CheckBox21.Location = New System.Drawing.Point(144, 16)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox21.TabIndex = 1
        Me.CheckBox21.Text = "更新百度指数"
        '
        'CheckBox22
        '
        Me.CheckBox22.Location = New System.Drawing.Point(264, 16)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(126, 16)
        Me.CheckBox22.TabIndex = 2
        Me.CheckBox22.Text = "只更新选中的关键词"
        '
        'ListView22
        '
        Me.ListView22.Columns.Add("关键词", 170)
        Me.ListView22.Columns.Add("主关键词", 130)
        Me.ListView22.Columns.Add("百度收录量", 110)
        Me.ListView22.Columns.Add("月均搜索量", 110)
        Me.ListView22.Columns.Add("昨日搜索量", 110)
        Me.ListView22.Columns.Add("优化指数", 110)
        Me.ListView22.Columns.Add("日期", 100)
        Me.ListView22.CheckBoxes = True
        Me.ListView22.FullRowSelect = True
        Me.ListView22.Location = New System.Drawing.Point(6, 46)
        Me.ListView22.Name = "ListView22"
        Me.ListView22.Size = New System.Drawing.Size(872, 486)
        Me.ListView22.TabIndex = 4
        Me.ListView22.View = System.Windows.Forms.View.Details
        '
        'ListView23
        '
        Me.ListView23.Columns.Add("关键词")
        Me.ListView23.Columns.Add("主关键词")
        Me.ListView23.Columns.Add("百度收录量")
        Me.ListView23.Columns.Add("月均搜索量")
        Me.ListView23.Columns.Add("昨日搜索量")
        Me.ListView23.Columns.Add("优化指数")
        Me.ListView23.Columns.Add("日期")
        Me.ListView23.FullRowSelect = True
        Me.ListView23.Name = "ListView23"
        Me.ListView23.TabIndex = 5
        Me.ListView23.View = System.Windows.Forms.View.Details
        Me.ListView23.Visible = False
        '
        'ComboBox16
        '
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.Items.AddRange(New Object() {"不包含", "包含"})
        Me.ComboBox16.Location = New System.Drawing.Point(8, 540)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox16.TabIndex = 6
        '
        'TextBox27
        '
        Me.TextBox27.Location = New System.Drawing.Point(74, 540)
        Me.TextBox27.Name = "TextBox27"
        Me.TextBox27.Size = New System.Drawing.Size(100, 21)
        Me.TextBox27.TabIndex = 7
        '
        'ComboBox15
        '
        Me.ComboBox15.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox15.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox15.Location = New System.Drawing.Point(308, 540)
        Me.ComboBox15.Name = "ComboBox15"
        Me.ComboBox15.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox15.TabIndex = 8
        '
        'TextBox26
        '
        Me.TextBox26.Location = New System.Drawing.Point(374, 540)
        Me.TextBox26.Name = "TextBox26"
        Me.TextBox26.Size = New System.Drawing.Size(40, 21)
        Me.TextBox26.TabIndex = 9
        '
        'ComboBox14
        '
        Me.ComboBox14.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox14.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox14.Location = New System.Drawing.Point(418, 540)
        Me.ComboBox14.Name = "ComboBox14"
        Me.ComboBox14.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox14.TabIndex = 10
        '
        'TextBox20
        '
        Me.TextBox20.Location = New System.Drawing.Point(484, 540)
        Me.TextBox20.Name = "TextBox20"
        Me.TextBox20.Size = New System.Drawing.Size(40, 21)
        Me.TextBox20.TabIndex = 11
        '
        'ComboBox13
        '
        Me.ComboBox13.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox13.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox13.Location = New System.Drawing.Point(528, 540)
        Me.ComboBox13.Name = "ComboBox13"
        Me.ComboBox13.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox13.TabIndex = 12
        '
        'TextBox19
        '
        Me.TextBox19.Location = New System.Drawing.Point(594, 540)
        Me.TextBox19.Name = "TextBox19"
        Me.TextBox19.Size = New System.Drawing.Size(40, 21)
        Me.TextBox19.TabIndex = 13
        '
        'ComboBox12
        '
        Me.ComboBox12.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox12.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox12.Location = New System.Drawing.Point(638, 540)
        Me.ComboBox12.Name = "ComboBox12"
        Me.ComboBox12.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox12.TabIndex = 14
        '
        'TextBox18
        '
        Me.TextBox18.Location = New System.Drawing.Point(704, 540)
        Me.TextBox18.Name = "TextBox18"
        Me.TextBox18.Size = New System.Drawing.Size(40, 21)
        Me.TextBox18.TabIndex = 15
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(803, 538)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(75, 25)
        Me.Button8.TabIndex = 16
        Me.Button8.Text = "筛选"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button10)
        Me.TabPage6.Controls.Add(Me.TextBox31)
        Me.TabPage6.Controls.Add(Me.ComboBox31)
        Me.TabPage6.Controls.Add(Me.TextBox32)
        Me.TabPage6.Controls.Add(Me.ComboBox32)
        Me.TabPage6.Controls.Add(Me.TextBox33)
        Me.TabPage6.Controls.Add(Me.ComboBox33)
        Me.TabPage6.Controls.Add(Me.TextBox34)
        Me.TabPage6.Controls.Add(Me.ComboBox34)
        Me.TabPage6.Controls.Add(Me.TextBox35)
        Me.TabPage6.Controls.Add(Me.ComboBox35)
        Me.TabPage6.Controls.Add(Me.ListView33)
        Me.TabPage6.Controls.Add(Me.Button9)
        Me.TabPage6.Controls.Add(Me.TextBox40)
        Me.TabPage6.Controls.Add(Me.Label8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(892, 572)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "词库查询"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 12)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "主关键词："
        '
        'TextBox40
        '
        Me.TextBox40.Location = New System.Drawing.Point(66, 10)
        Me.TextBox40.Name = "TextBox40"
        Me.TextBox40.Size = New System.Drawing.Size(300, 21)
        Me.TextBox40.TabIndex = 1
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(376, 8)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(75, 25)
        Me.Button9.TabIndex = 2
        Me.Button9.Text = "查询"
        '
        'ListView33
        '
        Me.ListView33.Columns.Add("关键词", 170)
        Me.ListView33.Columns.Add("主关键词", 130)
        Me.ListView33.Columns.Add("百度收录量", 110)
        Me.ListView33.Columns.Add("月均搜索量", 110)
        Me.ListView33.Columns.Add("昨日搜索量", 110)
        Me.ListView33.Columns.Add("优化指数", 110)
        Me.ListView33.Columns.Add("日期", 100)
        Me.ListView33.FullRowSelect = True
        Me.ListView33.Location = New System.Drawing.Point(6, 40)
        Me.ListView33.Name = "ListView33"
        Me.ListView33.Size = New System.Drawing.Size(872, 492)
        Me.ListView33.TabIndex = 3
        Me.ListView33.View = System.Windows.Forms.View.Details
        '
        'ComboBox35
        '
        Me.ComboBox35.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox35.Items.AddRange(New Object() {"不包含", "包含"})
        Me.ComboBox35.Location = New System.Drawing.Point(8, 540)
        Me.ComboBox35.Name = "ComboBox35"
        Me.ComboBox35.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox35.TabIndex = 4
        '
        'TextBox35
        '
        Me.TextBox35.Location = New System.Drawing.Point(74, 540)
        Me.TextBox35.Name = "TextBox35"
        Me.TextBox35.Size = New System.Drawing.Size(100, 21)
        Me.TextBox35.TabIndex = 5
        '
        'ComboBox34
        '
        Me.ComboBox34.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox34.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox34.Location = New System.Drawing.Point(308, 540)
        Me.ComboBox34.Name = "ComboBox34"
        Me.ComboBox34.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox34.TabIndex = 6
        '
        'TextBox34
        '
        Me.TextBox34.Location = New System.Drawing.Point(374, 540)
        Me.TextBox34.Name = "TextBox34"
        Me.TextBox34.Size = New System.Drawing.Size(40, 21)
        Me.TextBox34.TabIndex = 7
        '
        'ComboBox33
        '
        Me.ComboBox33.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox33.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox33.Location = New System.Drawing.Point(418, 540)
        Me.ComboBox33.Name = "ComboBox33"
        Me.ComboBox33.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox33.TabIndex = 8
        '
        'TextBox33
        '
        Me.TextBox33.Location = New System.Drawing.Point(484, 540)
        Me.TextBox33.Name = "TextBox33"
        Me.TextBox33.Size = New System.Drawing.Size(40, 21)
        Me.TextBox33.TabIndex = 9
        '
        'ComboBox32
        '
        Me.ComboBox32.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox32.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox32.Location = New System.Drawing.Point(528, 540)
        Me.ComboBox32.Name = "ComboBox32"
        Me.ComboBox32.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox32.TabIndex = 10
        '
        'TextBox32
        '
        Me.TextBox32.Location = New System.Drawing.Point(594, 540)
        Me.TextBox32.Name = "TextBox32"
        Me.TextBox32.Size = New System.Drawing.Size(40, 21)
        Me.TextBox32.TabIndex = 11
        '
        'ComboBox31
        '
        Me.ComboBox31.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox31.Items.AddRange(New Object() {"大于", "小于", "等于"})
        Me.ComboBox31.Location = New System.Drawing.Point(638, 540)
        Me.ComboBox31.Name = "ComboBox31"
        Me.ComboBox31.Size = New System.Drawing.Size(64, 20)
        Me.ComboBox31.TabIndex = 12
        '
        'TextBox31
        '
        Me.TextBox31.Location = New System.Drawing.Point(704, 540)
        Me.TextBox31.Name = "TextBox31"
        Me.TextBox31.Size = New System.Drawing.Size(40, 21)
        Me.TextBox31.TabIndex = 13
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(803, 538)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(75, 25)
        Me.Button10.TabIndex = 14
        Me.Button10.Text = "筛选"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.ListView13)
        Me.TabPage7.Controls.Add(Me.ListView8)
        Me.TabPage7.Controls.Add(Me.Button16)
        Me.TabPage7.Controls.Add(Me.ListView17)
        Me.TabPage7.Controls.Add(Me.Button15)
        Me.TabPage7.Controls.Add(Me.Button12)
        Me.TabPage7.Controls.Add(Me.TextBox42)
        Me.TabPage7.Controls.Add(Me.ListView16)
        Me.TabPage7.Controls.Add(Me.ComboBox9)
        Me.TabPage7.Controls.Add(Me.Label10)
        Me.TabPage7.Controls.Add(Me.Button14)
        Me.TabPage7.Controls.Add(Me.Button11)
        Me.TabPage7.Controls.Add(Me.TextBox41)
        Me.TabPage7.Controls.Add(Me.ListView15)
        Me.TabPage7.Controls.Add(Me.ComboBox8)
        Me.TabPage7.Controls.Add(Me.Label9)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(892, 572)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "排名查询"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(48, 12)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "网址组："
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.Location = New System.Drawing.Point(60, 8)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(226, 20)
        Me.ComboBox8.TabIndex = 1
        '
        'ListView15
        '
        Me.ListView15.Columns.Add("网址", 250)
        Me.ListView15.CheckBoxes = True
        Me.ListView15.FullRowSelect = True
        Me.ListView15.Location = New System.Drawing.Point(6, 34)
        Me.ListView15.Name = "ListView15"
        Me.ListView15.Size = New System.Drawing.Size(280, 200)
        Me.ListView15.TabIndex = 2
        Me.ListView15.View = System.Windows.Forms.View.Details
        '
        'TextBox41
        '
        Me.TextBox41.Location = New System.Drawing.Point(6, 242)
        Me.TextBox41.Name = "TextBox41"
        Me.TextBox41.Size = New System.Drawing.Size(194, 21)
        Me.TextBox41.TabIndex = 3
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(206, 240)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 25)
        Me.Button11.TabIndex = 4
        Me.Button11.Text = "添加网址"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(6, 270)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(96, 25)
        Me.Button14.TabIndex = 5
        Me.Button14.Text = "保存网址组"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(296, 12)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 12)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "关键词组："
        '
        'ComboBox9
        '
        Me.ComboBox9.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox9.Location = New System.Drawing.Point(362, 8)
        Me.ComboBox9.Name = "ComboBox9"
        Me.ComboBox9.Size = New System.Drawing.Size(214, 20)
        Me.ComboBox9.TabIndex = 7
        '
        'ListView16
        '
        Me.ListView16.Columns.Add("关键词", 250)
        Me.ListView16.CheckBoxes = True
        Me.ListView16.FullRowSelect = True
        Me.ListView16.Location = New System.Drawing.Point(296, 34)
        Me.ListView16.Name = "ListView16"
        Me.ListView16.Size = New System.Drawing.Size(280, 200)
        Me.ListView16.TabIndex = 8
        Me.ListView16.View = System.Windows.Forms.View.Details
        '
        'TextBox42
        '
        Me.TextBox42.Location = New System.Drawing.Point(296, 242)
        Me.TextBox42.Name = "TextBox42"
        Me.TextBox42.Size = New System.Drawing.Size(194, 21)
        Me.TextBox42.TabIndex = 9
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(496, 240)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(80, 25)
        Me.Button12.TabIndex = 10
        Me.Button12.Text = "添加关键词"
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(296, 270)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(96, 25)
        Me.Button15.TabIndex = 11
        Me.Button15.Text = "保存关键词组"
        '
        'ListView17
        '
        Me.ListView17.Columns.Add("搜索引擎", 120)
        Me.ListView17.CheckBoxes = True
        Me.ListView17.FullRowSelect = True
        Me.ListView17.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7})
        Me.ListView17.Location = New System.Drawing.Point(586, 34)
        Me.ListView17.Name = "ListView17"
        Me.ListView17.Size = New System.Drawing.Size(150, 200)
        Me.ListView17.TabIndex = 12
        Me.ListView17.View = System.Windows.Forms.View.Details
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(586, 240)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(90, 25)
        Me.Button16.TabIndex = 13
        Me.Button16.Text = "查询排名"
        '
        'ListView8
        '
        Me.ListView8.Columns.Add("关键词", 200)
        Me.ListView8.Columns.Add("网址", 220)
        Me.ListView8.Columns.Add("搜索引擎", 90)
        Me.ListView8.Columns.Add("排名", 70)
        Me.ListView8.Columns.Add("匹配网址", 260)
        Me.ListView8.FullRowSelect = True
        Me.ListView8.Location = New System.Drawing.Point(6, 304)
        Me.ListView8.Name = "ListView8"
        Me.ListView8.Size = New System.Drawing.Size(872, 254)
        Me.ListView8.TabIndex = 14
        Me.ListView8.View = System.Windows.Forms.View.Details
        '
        'ListView13
        '
        Me.ListView13.FullRowSelect = True
        Me.ListView13.Name = "ListView13"
        Me.ListView13.TabIndex = 15
        Me.ListView13.View = System.Windows.Forms.View.Details
        Me.ListView13.Visible = False
        '
        'MainForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.Text = "百度关键词工具"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents status1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents status2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents status3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents status4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents statuspg As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ListView2 As System.Windows.Forms.ListView
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox7 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents ListView3 As System.Windows.Forms.ListView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TextBox9 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtkw As System.Windows.Forms.TextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ListView4 As System.Windows.Forms.ListView
    Friend WithEvents ListView5 As System.Windows.Forms.ListView
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents ListView7 As System.Windows.Forms.ListView
    Friend WithEvents ListView6 As System.Windows.Forms.ListView
    Friend WithEvents ComboBox21 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox21 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox22 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox22 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox23 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox23 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox24 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox24 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox25 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtdbkw As System.Windows.Forms.TextBox
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Friend WithEvents ListView19 As System.Windows.Forms.ListView
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents ListView22 As System.Windows.Forms.ListView
    Friend WithEvents ListView23 As System.Windows.Forms.ListView
    Friend WithEvents ComboBox16 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox27 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox15 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox26 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox14 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox20 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox13 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox19 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox12 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox18 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox40 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents ListView33 As System.Windows.Forms.ListView
    Friend WithEvents ComboBox35 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox35 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox34 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox34 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox33 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox33 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox32 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox32 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox31 As System.Windows.Forms.ComboBox
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox8 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView15 As System.Windows.Forms.ListView
    Friend WithEvents TextBox41 As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ComboBox9 As System.Windows.Forms.ComboBox
    Friend WithEvents ListView16 As System.Windows.Forms.ListView
    Friend WithEvents TextBox42 As System.Windows.Forms.TextBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents ListView17 As System.Windows.Forms.ListView
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents ListView8 As System.Windows.Forms.ListView
    Friend WithEvents ListView13 As System.Windows.Forms.ListView
End Class
