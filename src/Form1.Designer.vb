<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    '注意: 以下“过程”是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NUD_DI = New System.Windows.Forms.NumericUpDown()
        Me.Label_DINum = New System.Windows.Forms.Label()
        Me.MainFormMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.系统信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem_ZhuCe = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.软件维护ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.更新数据库ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.软件注册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.注册ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NUD_AOYuLiang = New System.Windows.Forms.NumericUpDown()
        Me.NUD_AIYuLiang = New System.Windows.Forms.NumericUpDown()
        Me.NUD_DOYuLiang = New System.Windows.Forms.NumericUpDown()
        Me.NUD_DIYuLiang = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Btn_AIDetail = New System.Windows.Forms.Button()
        Me.Btn_StartXuanXing = New System.Windows.Forms.Button()
        Me.NUD_AO = New System.Windows.Forms.NumericUpDown()
        Me.Label_AO = New System.Windows.Forms.Label()
        Me.NUD_AI = New System.Windows.Forms.NumericUpDown()
        Me.Label_AINum = New System.Windows.Forms.Label()
        Me.NUD_DO = New System.Windows.Forms.NumericUpDown()
        Me.Label_DONum = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TextBox_Result = New System.Windows.Forms.TextBox()
        Me.BgW_ReadDB = New System.ComponentModel.BackgroundWorker()
        Me.BgW_PeiZhi = New System.ComponentModel.BackgroundWorker()
        Me.Timer_Refresh = New System.Windows.Forms.Timer(Me.components)
        Me.CheckVersion_BgW = New System.ComponentModel.BackgroundWorker()
        Me.Timer_CheckVersion = New System.Windows.Forms.Timer(Me.components)
        CType(Me.NUD_DI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainFormMenuStrip.SuspendLayout()
        Me.MainStatusStrip.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.NUD_AOYuLiang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_AIYuLiang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_DOYuLiang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_DIYuLiang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_AO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_AI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NUD_DO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'NUD_DI
        '
        Me.NUD_DI.Location = New System.Drawing.Point(279, 25)
        Me.NUD_DI.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_DI.Name = "NUD_DI"
        Me.NUD_DI.Size = New System.Drawing.Size(60, 21)
        Me.NUD_DI.TabIndex = 0
        Me.NUD_DI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_DINum
        '
        Me.Label_DINum.AutoSize = True
        Me.Label_DINum.Location = New System.Drawing.Point(203, 29)
        Me.Label_DINum.Name = "Label_DINum"
        Me.Label_DINum.Size = New System.Drawing.Size(65, 12)
        Me.Label_DINum.TabIndex = 1
        Me.Label_DINum.Text = "DI需求点数"
        '
        'MainFormMenuStrip
        '
        Me.MainFormMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.系统信息ToolStripMenuItem, Me.关于ToolStripMenuItem, Me.软件维护ToolStripMenuItem, Me.软件注册ToolStripMenuItem})
        Me.MainFormMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MainFormMenuStrip.Name = "MainFormMenuStrip"
        Me.MainFormMenuStrip.Size = New System.Drawing.Size(1008, 25)
        Me.MainFormMenuStrip.TabIndex = 2
        Me.MainFormMenuStrip.Text = "MenuStrip1"
        '
        '系统信息ToolStripMenuItem
        '
        Me.系统信息ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem_ZhuCe})
        Me.系统信息ToolStripMenuItem.Name = "系统信息ToolStripMenuItem"
        Me.系统信息ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.系统信息ToolStripMenuItem.Text = "系统信息"
        Me.系统信息ToolStripMenuItem.Visible = False
        '
        'MenuItem_ZhuCe
        '
        Me.MenuItem_ZhuCe.Name = "MenuItem_ZhuCe"
        Me.MenuItem_ZhuCe.Size = New System.Drawing.Size(124, 22)
        Me.MenuItem_ZhuCe.Text = "注册信息"
        '
        '关于ToolStripMenuItem
        '
        Me.关于ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.关于ToolStripMenuItem1})
        Me.关于ToolStripMenuItem.Name = "关于ToolStripMenuItem"
        Me.关于ToolStripMenuItem.Size = New System.Drawing.Size(44, 21)
        Me.关于ToolStripMenuItem.Text = "关于"
        '
        '关于ToolStripMenuItem1
        '
        Me.关于ToolStripMenuItem1.Name = "关于ToolStripMenuItem1"
        Me.关于ToolStripMenuItem1.Size = New System.Drawing.Size(100, 22)
        Me.关于ToolStripMenuItem1.Text = "关于"
        '
        '软件维护ToolStripMenuItem
        '
        Me.软件维护ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.更新数据库ToolStripMenuItem})
        Me.软件维护ToolStripMenuItem.Name = "软件维护ToolStripMenuItem"
        Me.软件维护ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.软件维护ToolStripMenuItem.Text = "软件维护"
        Me.软件维护ToolStripMenuItem.Visible = False
        '
        '更新数据库ToolStripMenuItem
        '
        Me.更新数据库ToolStripMenuItem.Name = "更新数据库ToolStripMenuItem"
        Me.更新数据库ToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.更新数据库ToolStripMenuItem.Text = "更新数据库"
        '
        '软件注册ToolStripMenuItem
        '
        Me.软件注册ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.注册ToolStripMenuItem})
        Me.软件注册ToolStripMenuItem.Name = "软件注册ToolStripMenuItem"
        Me.软件注册ToolStripMenuItem.Size = New System.Drawing.Size(68, 21)
        Me.软件注册ToolStripMenuItem.Text = "软件注册"
        '
        '注册ToolStripMenuItem
        '
        Me.注册ToolStripMenuItem.Name = "注册ToolStripMenuItem"
        Me.注册ToolStripMenuItem.Size = New System.Drawing.Size(100, 22)
        Me.注册ToolStripMenuItem.Text = "注册"
        '
        'MainStatusStrip
        '
        Me.MainStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        Me.MainStatusStrip.Location = New System.Drawing.Point(0, 601)
        Me.MainStatusStrip.Name = "MainStatusStrip"
        Me.MainStatusStrip.Size = New System.Drawing.Size(1008, 22)
        Me.MainStatusStrip.TabIndex = 3
        Me.MainStatusStrip.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(134, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(134, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(134, 17)
        Me.ToolStripStatusLabel3.Text = "ToolStripStatusLabel3"
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(134, 17)
        Me.ToolStripStatusLabel4.Text = "ToolStripStatusLabel4"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.ComboBox2)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.ComboBox1)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.NUD_AOYuLiang)
        Me.Panel1.Controls.Add(Me.NUD_AIYuLiang)
        Me.Panel1.Controls.Add(Me.NUD_DOYuLiang)
        Me.Panel1.Controls.Add(Me.NUD_DIYuLiang)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Btn_AIDetail)
        Me.Panel1.Controls.Add(Me.Btn_StartXuanXing)
        Me.Panel1.Controls.Add(Me.NUD_AO)
        Me.Panel1.Controls.Add(Me.Label_AO)
        Me.Panel1.Controls.Add(Me.NUD_AI)
        Me.Panel1.Controls.Add(Me.Label_AINum)
        Me.Panel1.Controls.Add(Me.NUD_DO)
        Me.Panel1.Controls.Add(Me.Label_DONum)
        Me.Panel1.Controls.Add(Me.Label_DINum)
        Me.Panel1.Controls.Add(Me.NUD_DI)
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1008, 82)
        Me.Panel1.TabIndex = 4
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"不使用", "使用"})
        Me.ComboBox2.Location = New System.Drawing.Point(65, 49)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(110, 20)
        Me.ComboBox2.TabIndex = 30
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(41, 12)
        Me.Label15.TabIndex = 29
        Me.Label15.Text = "信号板"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"Smart200", "S7-1200", "S7-1500"})
        Me.ComboBox1.Location = New System.Drawing.Point(65, 15)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(110, 20)
        Me.ComboBox1.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(12, 19)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(47, 12)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "PLC类型"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(921, 46)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 30)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "中止"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(811, 7)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 12)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "模拟量输出"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(561, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(65, 12)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "模拟量输入"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(396, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "开关量输出"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(248, 7)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "开关量输入"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(665, 57)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(11, 12)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "%"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(906, 57)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 12)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "%"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(505, 57)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(11, 12)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(345, 57)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "%"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(767, 57)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "余量"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(525, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "余量"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(364, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "余量"
        '
        'NUD_AOYuLiang
        '
        Me.NUD_AOYuLiang.Location = New System.Drawing.Point(840, 53)
        Me.NUD_AOYuLiang.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_AOYuLiang.Name = "NUD_AOYuLiang"
        Me.NUD_AOYuLiang.Size = New System.Drawing.Size(60, 21)
        Me.NUD_AOYuLiang.TabIndex = 14
        Me.NUD_AOYuLiang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_AIYuLiang
        '
        Me.NUD_AIYuLiang.Location = New System.Drawing.Point(599, 53)
        Me.NUD_AIYuLiang.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_AIYuLiang.Name = "NUD_AIYuLiang"
        Me.NUD_AIYuLiang.Size = New System.Drawing.Size(60, 21)
        Me.NUD_AIYuLiang.TabIndex = 13
        Me.NUD_AIYuLiang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_DOYuLiang
        '
        Me.NUD_DOYuLiang.Location = New System.Drawing.Point(439, 53)
        Me.NUD_DOYuLiang.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_DOYuLiang.Name = "NUD_DOYuLiang"
        Me.NUD_DOYuLiang.Size = New System.Drawing.Size(60, 21)
        Me.NUD_DOYuLiang.TabIndex = 12
        Me.NUD_DOYuLiang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NUD_DIYuLiang
        '
        Me.NUD_DIYuLiang.Location = New System.Drawing.Point(279, 53)
        Me.NUD_DIYuLiang.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NUD_DIYuLiang.Name = "NUD_DIYuLiang"
        Me.NUD_DIYuLiang.Size = New System.Drawing.Size(60, 21)
        Me.NUD_DIYuLiang.TabIndex = 11
        Me.NUD_DIYuLiang.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(203, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "余量"
        '
        'Btn_AIDetail
        '
        Me.Btn_AIDetail.Location = New System.Drawing.Point(681, 34)
        Me.Btn_AIDetail.Name = "Btn_AIDetail"
        Me.Btn_AIDetail.Size = New System.Drawing.Size(79, 34)
        Me.Btn_AIDetail.TabIndex = 9
        Me.Btn_AIDetail.Text = "U/I/RTD/TC分配"
        Me.Btn_AIDetail.UseVisualStyleBackColor = True
        '
        'Btn_StartXuanXing
        '
        Me.Btn_StartXuanXing.Location = New System.Drawing.Point(921, 11)
        Me.Btn_StartXuanXing.Name = "Btn_StartXuanXing"
        Me.Btn_StartXuanXing.Size = New System.Drawing.Size(76, 30)
        Me.Btn_StartXuanXing.TabIndex = 8
        Me.Btn_StartXuanXing.Text = "开始选型"
        Me.Btn_StartXuanXing.UseVisualStyleBackColor = True
        '
        'NUD_AO
        '
        Me.NUD_AO.Location = New System.Drawing.Point(840, 25)
        Me.NUD_AO.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_AO.Name = "NUD_AO"
        Me.NUD_AO.Size = New System.Drawing.Size(60, 21)
        Me.NUD_AO.TabIndex = 7
        Me.NUD_AO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_AO
        '
        Me.Label_AO.AutoSize = True
        Me.Label_AO.Location = New System.Drawing.Point(767, 29)
        Me.Label_AO.Name = "Label_AO"
        Me.Label_AO.Size = New System.Drawing.Size(65, 12)
        Me.Label_AO.TabIndex = 6
        Me.Label_AO.Text = "AO需求点数"
        '
        'NUD_AI
        '
        Me.NUD_AI.Location = New System.Drawing.Point(599, 25)
        Me.NUD_AI.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_AI.Name = "NUD_AI"
        Me.NUD_AI.Size = New System.Drawing.Size(60, 21)
        Me.NUD_AI.TabIndex = 5
        Me.NUD_AI.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_AINum
        '
        Me.Label_AINum.AutoSize = True
        Me.Label_AINum.Location = New System.Drawing.Point(525, 29)
        Me.Label_AINum.Name = "Label_AINum"
        Me.Label_AINum.Size = New System.Drawing.Size(65, 12)
        Me.Label_AINum.TabIndex = 4
        Me.Label_AINum.Text = "AI需求点数"
        '
        'NUD_DO
        '
        Me.NUD_DO.Location = New System.Drawing.Point(439, 25)
        Me.NUD_DO.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NUD_DO.Name = "NUD_DO"
        Me.NUD_DO.Size = New System.Drawing.Size(60, 21)
        Me.NUD_DO.TabIndex = 3
        Me.NUD_DO.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label_DONum
        '
        Me.Label_DONum.AutoSize = True
        Me.Label_DONum.Location = New System.Drawing.Point(364, 29)
        Me.Label_DONum.Name = "Label_DONum"
        Me.Label_DONum.Size = New System.Drawing.Size(65, 12)
        Me.Label_DONum.TabIndex = 2
        Me.Label_DONum.Text = "DO需求点数"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TextBox_Result)
        Me.Panel3.Location = New System.Drawing.Point(0, 116)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(997, 482)
        Me.Panel3.TabIndex = 6
        '
        'TextBox_Result
        '
        Me.TextBox_Result.Location = New System.Drawing.Point(12, 9)
        Me.TextBox_Result.Multiline = True
        Me.TextBox_Result.Name = "TextBox_Result"
        Me.TextBox_Result.ReadOnly = True
        Me.TextBox_Result.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_Result.Size = New System.Drawing.Size(970, 461)
        Me.TextBox_Result.TabIndex = 0
        '
        'BgW_ReadDB
        '
        '
        'BgW_PeiZhi
        '
        '
        'Timer_Refresh
        '
        '
        'CheckVersion_BgW
        '
        '
        'Timer_CheckVersion
        '
        Me.Timer_CheckVersion.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 623)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.MainStatusStrip)
        Me.Controls.Add(Me.MainFormMenuStrip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "西门子PLC快速选型工具"
        CType(Me.NUD_DI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainFormMenuStrip.ResumeLayout(False)
        Me.MainFormMenuStrip.PerformLayout()
        Me.MainStatusStrip.ResumeLayout(False)
        Me.MainStatusStrip.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NUD_AOYuLiang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_AIYuLiang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_DOYuLiang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_DIYuLiang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_AO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_AI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NUD_DO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NUD_DI As NumericUpDown
    Friend WithEvents Label_DINum As Label
    Friend WithEvents MainFormMenuStrip As MenuStrip
    Friend WithEvents 系统信息ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuItem_ZhuCe As ToolStripMenuItem
    Friend WithEvents MainStatusStrip As StatusStrip
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label_DONum As Label
    Friend WithEvents NUD_DO As NumericUpDown
    Friend WithEvents Label_AINum As Label
    Friend WithEvents NUD_AI As NumericUpDown
    Friend WithEvents NUD_AO As NumericUpDown
    Friend WithEvents Label_AO As Label
    Friend WithEvents Btn_StartXuanXing As Button
    Friend WithEvents Btn_AIDetail As Button
    Friend WithEvents Panel3 As Panel
    Friend WithEvents TextBox_Result As TextBox
    Friend WithEvents 关于ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 关于ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents NUD_DIYuLiang As NumericUpDown
    Friend WithEvents NUD_DOYuLiang As NumericUpDown
    Friend WithEvents NUD_AOYuLiang As NumericUpDown
    Friend WithEvents NUD_AIYuLiang As NumericUpDown
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents 软件维护ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 更新数据库ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BgW_ReadDB As System.ComponentModel.BackgroundWorker
    Friend WithEvents BgW_PeiZhi As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_Refresh As Timer
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents Label12 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ToolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As ToolStripStatusLabel
    Friend WithEvents Button1 As Button
    Friend WithEvents ToolStripStatusLabel4 As ToolStripStatusLabel
    Friend WithEvents 软件注册ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 注册ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label14 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents Label15 As Label
    Friend WithEvents CheckVersion_BgW As ComponentModel.BackgroundWorker
    Friend WithEvents Timer_CheckVersion As Timer
End Class
