Partial Class MainForm
    Inherits System.Windows.Forms.Form

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents bt_InputRankState As System.Windows.Forms.Button
    Friend WithEvents bt_InputStrategy As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bt_Calculation As System.Windows.Forms.Button
    Friend WithEvents bt_Condition As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lb_Process As System.Windows.Forms.Label
    Friend WithEvents lb_term As System.Windows.Forms.Label
    Friend WithEvents lb_cycle As System.Windows.Forms.Label
    Friend WithEvents lb_budget As System.Windows.Forms.Label
    Friend WithEvents lb_spterm As System.Windows.Forms.Label
    Friend WithEvents lb_rate As System.Windows.Forms.Label
    Friend WithEvents gb_条件設定 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents bt_reserve As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents bt_OldOutput As System.Windows.Forms.Button
    Friend WithEvents bt_NewOutput As System.Windows.Forms.Button
    Friend WithEvents Chart_repair As AxMSChart20Lib.AxMSChart
    Friend WithEvents lb_number As System.Windows.Forms.Label
    Friend WithEvents 年数down As System.Windows.Forms.Button
    Friend WithEvents 年数up As System.Windows.Forms.Button
    Friend WithEvents Chart_Stay As AxMSChart20Lib.AxMSChart
    Friend WithEvents Chart_Cost As AxMSChart20Lib.AxMSChart
    Friend WithEvents List部材 As System.Windows.Forms.ListBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lb_Method As System.Windows.Forms.Label
    Friend WithEvents Tab健全度 As System.Windows.Forms.TabPage
    Friend WithEvents Tab費用 As System.Windows.Forms.TabPage
    Friend WithEvents Tab達成度 As System.Windows.Forms.TabPage
    Friend WithEvents Tab優先順位 As System.Windows.Forms.TabPage
    Friend WithEvents bt_Select As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pl条件設定 As System.Windows.Forms.Panel
    Friend WithEvents DG表示 As System.Windows.Forms.DataGrid
    Friend WithEvents pl_btYear As System.Windows.Forms.Panel
    Friend WithEvents DG優先順位 As System.Windows.Forms.DataGrid
    Friend WithEvents DG条件 As System.Windows.Forms.DataGrid
    Friend WithEvents lb_spbudget As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainForm))
        Me.bt_InputStrategy = New System.Windows.Forms.Button
        Me.bt_InputRankState = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.gb_条件設定 = New System.Windows.Forms.GroupBox
        Me.pl条件設定 = New System.Windows.Forms.Panel
        Me.Label13 = New System.Windows.Forms.Label
        Me.lb_Method = New System.Windows.Forms.Label
        Me.lb_spterm = New System.Windows.Forms.Label
        Me.lb_budget = New System.Windows.Forms.Label
        Me.lb_cycle = New System.Windows.Forms.Label
        Me.lb_term = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lb_spbudget = New System.Windows.Forms.Label
        Me.lb_rate = New System.Windows.Forms.Label
        Me.bt_Calculation = New System.Windows.Forms.Button
        Me.bt_Condition = New System.Windows.Forms.Button
        Me.lb_Process = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.bt_reserve = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.DG表示 = New System.Windows.Forms.DataGrid
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.Tab健全度 = New System.Windows.Forms.TabPage
        Me.Chart_Stay = New AxMSChart20Lib.AxMSChart
        Me.Tab費用 = New System.Windows.Forms.TabPage
        Me.Chart_Cost = New AxMSChart20Lib.AxMSChart
        Me.Tab達成度 = New System.Windows.Forms.TabPage
        Me.Chart_repair = New AxMSChart20Lib.AxMSChart
        Me.Tab優先順位 = New System.Windows.Forms.TabPage
        Me.pl_btYear = New System.Windows.Forms.Panel
        Me.lb_number = New System.Windows.Forms.Label
        Me.年数down = New System.Windows.Forms.Button
        Me.年数up = New System.Windows.Forms.Button
        Me.DG優先順位 = New System.Windows.Forms.DataGrid
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DG条件 = New System.Windows.Forms.DataGrid
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.bt_Select = New System.Windows.Forms.Button
        Me.List部材 = New System.Windows.Forms.ListBox
        Me.bt_OldOutput = New System.Windows.Forms.Button
        Me.bt_NewOutput = New System.Windows.Forms.Button
        Me.gb_条件設定.SuspendLayout()
        Me.pl条件設定.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.DG表示, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.Tab健全度.SuspendLayout()
        CType(Me.Chart_Stay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab費用.SuspendLayout()
        CType(Me.Chart_Cost, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab達成度.SuspendLayout()
        CType(Me.Chart_repair, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab優先順位.SuspendLayout()
        Me.pl_btYear.SuspendLayout()
        CType(Me.DG優先順位, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.DG条件, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bt_InputStrategy
        '
        Me.bt_InputStrategy.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.bt_InputStrategy.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_InputStrategy.Location = New System.Drawing.Point(32, 24)
        Me.bt_InputStrategy.Name = "bt_InputStrategy"
        Me.bt_InputStrategy.Size = New System.Drawing.Size(184, 40)
        Me.bt_InputStrategy.TabIndex = 0
        Me.bt_InputStrategy.Text = "補修政策の読み込み"
        '
        'bt_InputRankState
        '
        Me.bt_InputRankState.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.bt_InputRankState.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_InputRankState.Location = New System.Drawing.Point(32, 112)
        Me.bt_InputRankState.Name = "bt_InputRankState"
        Me.bt_InputRankState.Size = New System.Drawing.Size(184, 40)
        Me.bt_InputRankState.TabIndex = 1
        Me.bt_InputRankState.Text = "健全度状況の読み込み"
        '
        'gb_条件設定
        '
        Me.gb_条件設定.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gb_条件設定.BackColor = System.Drawing.SystemColors.ControlLight
        Me.gb_条件設定.Controls.Add(Me.pl条件設定)
        Me.gb_条件設定.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gb_条件設定.Location = New System.Drawing.Point(296, 88)
        Me.gb_条件設定.Name = "gb_条件設定"
        Me.gb_条件設定.Size = New System.Drawing.Size(416, 184)
        Me.gb_条件設定.TabIndex = 21
        Me.gb_条件設定.TabStop = False
        Me.gb_条件設定.Text = "設定条件"
        '
        'pl条件設定
        '
        Me.pl条件設定.BackColor = System.Drawing.SystemColors.ControlLight
        Me.pl条件設定.Controls.Add(Me.Label13)
        Me.pl条件設定.Controls.Add(Me.lb_Method)
        Me.pl条件設定.Controls.Add(Me.lb_spterm)
        Me.pl条件設定.Controls.Add(Me.lb_budget)
        Me.pl条件設定.Controls.Add(Me.lb_cycle)
        Me.pl条件設定.Controls.Add(Me.lb_term)
        Me.pl条件設定.Controls.Add(Me.Label2)
        Me.pl条件設定.Controls.Add(Me.Label12)
        Me.pl条件設定.Controls.Add(Me.Label11)
        Me.pl条件設定.Controls.Add(Me.Label6)
        Me.pl条件設定.Controls.Add(Me.Label9)
        Me.pl条件設定.Controls.Add(Me.Label1)
        Me.pl条件設定.Controls.Add(Me.Label3)
        Me.pl条件設定.Controls.Add(Me.lb_spbudget)
        Me.pl条件設定.Controls.Add(Me.lb_rate)
        Me.pl条件設定.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pl条件設定.Location = New System.Drawing.Point(8, 24)
        Me.pl条件設定.Name = "pl条件設定"
        Me.pl条件設定.Size = New System.Drawing.Size(400, 152)
        Me.pl条件設定.TabIndex = 27
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(16, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 24)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "順位付け"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_Method
        '
        Me.lb_Method.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_Method.Location = New System.Drawing.Point(96, 112)
        Me.lb_Method.Name = "lb_Method"
        Me.lb_Method.Size = New System.Drawing.Size(104, 24)
        Me.lb_Method.TabIndex = 32
        Me.lb_Method.Text = "LCC型"
        Me.lb_Method.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_spterm
        '
        Me.lb_spterm.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_spterm.Location = New System.Drawing.Point(336, 56)
        Me.lb_spterm.Name = "lb_spterm"
        Me.lb_spterm.Size = New System.Drawing.Size(56, 24)
        Me.lb_spterm.TabIndex = 28
        Me.lb_spterm.Text = "1年間"
        Me.lb_spterm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_budget
        '
        Me.lb_budget.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_budget.Location = New System.Drawing.Point(88, 56)
        Me.lb_budget.Name = "lb_budget"
        Me.lb_budget.Size = New System.Drawing.Size(96, 24)
        Me.lb_budget.TabIndex = 27
        Me.lb_budget.Text = "10000万円"
        Me.lb_budget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_cycle
        '
        Me.lb_cycle.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_cycle.Location = New System.Drawing.Point(208, 16)
        Me.lb_cycle.Name = "lb_cycle"
        Me.lb_cycle.Size = New System.Drawing.Size(40, 24)
        Me.lb_cycle.TabIndex = 26
        Me.lb_cycle.Text = "１回"
        Me.lb_cycle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_term
        '
        Me.lb_term.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_term.Location = New System.Drawing.Point(64, 16)
        Me.lb_term.Name = "lb_term"
        Me.lb_term.Size = New System.Drawing.Size(40, 24)
        Me.lb_term.TabIndex = 25
        Me.lb_term.Text = "10年"
        Me.lb_term.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(272, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 23)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "割引率"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(272, 88)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 24)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "プラス"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(272, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 24)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "最初の"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(192, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 24)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "特別予算"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(128, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 24)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "試行回数"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 24)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "年間予算"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 24)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "期間"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_spbudget
        '
        Me.lb_spbudget.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_spbudget.Location = New System.Drawing.Point(320, 88)
        Me.lb_spbudget.Name = "lb_spbudget"
        Me.lb_spbudget.Size = New System.Drawing.Size(72, 24)
        Me.lb_spbudget.TabIndex = 29
        Me.lb_spbudget.Text = "1000万円"
        Me.lb_spbudget.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_rate
        '
        Me.lb_rate.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.lb_rate.Location = New System.Drawing.Point(336, 16)
        Me.lb_rate.Name = "lb_rate"
        Me.lb_rate.Size = New System.Drawing.Size(48, 24)
        Me.lb_rate.TabIndex = 30
        Me.lb_rate.Text = "4%"
        Me.lb_rate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bt_Calculation
        '
        Me.bt_Calculation.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.bt_Calculation.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_Calculation.Location = New System.Drawing.Point(32, 288)
        Me.bt_Calculation.Name = "bt_Calculation"
        Me.bt_Calculation.Size = New System.Drawing.Size(184, 40)
        Me.bt_Calculation.TabIndex = 22
        Me.bt_Calculation.Text = "シミュレーション"
        '
        'bt_Condition
        '
        Me.bt_Condition.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.bt_Condition.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_Condition.Location = New System.Drawing.Point(32, 200)
        Me.bt_Condition.Name = "bt_Condition"
        Me.bt_Condition.Size = New System.Drawing.Size(184, 40)
        Me.bt_Condition.TabIndex = 23
        Me.bt_Condition.Text = "条件設定"
        '
        'lb_Process
        '
        Me.lb_Process.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_Process.Location = New System.Drawing.Point(280, 16)
        Me.lb_Process.Name = "lb_Process"
        Me.lb_Process.Size = New System.Drawing.Size(448, 23)
        Me.lb_Process.TabIndex = 24
        Me.lb_Process.Text = "lb_Process"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel1.Controls.Add(Me.bt_InputStrategy)
        Me.Panel1.Controls.Add(Me.bt_InputRankState)
        Me.Panel1.Controls.Add(Me.bt_Condition)
        Me.Panel1.Controls.Add(Me.bt_Calculation)
        Me.Panel1.Controls.Add(Me.bt_reserve)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(240, 533)
        Me.Panel1.TabIndex = 25
        '
        'bt_reserve
        '
        Me.bt_reserve.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.bt_reserve.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_reserve.Location = New System.Drawing.Point(32, 376)
        Me.bt_reserve.Name = "bt_reserve"
        Me.bt_reserve.Size = New System.Drawing.Size(184, 40)
        Me.bt_reserve.TabIndex = 27
        Me.bt_reserve.Text = "保存"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(112, 336)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 32)
        Me.Label8.TabIndex = 31
        Me.Label8.Text = "↓"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(112, 248)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 32)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "↓"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(112, 160)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 32)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "↓"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(112, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 32)
        Me.Label4.TabIndex = 28
        Me.Label4.Text = "↓"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(320, 56)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(312, 8)
        Me.ProgressBar1.TabIndex = 26
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(760, 558)
        Me.TabControl1.TabIndex = 27
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.DG表示)
        Me.TabPage1.Controls.Add(Me.ProgressBar1)
        Me.TabPage1.Controls.Add(Me.lb_Process)
        Me.TabPage1.Controls.Add(Me.gb_条件設定)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(752, 533)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "計算機能"
        '
        'DG表示
        '
        Me.DG表示.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DG表示.DataMember = ""
        Me.DG表示.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DG表示.Location = New System.Drawing.Point(304, 288)
        Me.DG表示.Name = "DG表示"
        Me.DG表示.ReadOnly = True
        Me.DG表示.RowHeadersVisible = False
        Me.DG表示.Size = New System.Drawing.Size(400, 224)
        Me.DG表示.TabIndex = 27
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Controls.Add(Me.Splitter1)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(752, 533)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "出力機能"
        '
        'TabControl2
        '
        Me.TabControl2.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TabControl2.Controls.Add(Me.Tab健全度)
        Me.TabControl2.Controls.Add(Me.Tab費用)
        Me.TabControl2.Controls.Add(Me.Tab達成度)
        Me.TabControl2.Controls.Add(Me.Tab優先順位)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl2.HotTrack = True
        Me.TabControl2.Location = New System.Drawing.Point(219, 0)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(533, 533)
        Me.TabControl2.TabIndex = 28
        '
        'Tab健全度
        '
        Me.Tab健全度.Controls.Add(Me.Chart_Stay)
        Me.Tab健全度.Location = New System.Drawing.Point(4, 24)
        Me.Tab健全度.Name = "Tab健全度"
        Me.Tab健全度.Size = New System.Drawing.Size(525, 505)
        Me.Tab健全度.TabIndex = 0
        Me.Tab健全度.Text = "健全度分布"
        '
        'Chart_Stay
        '
        Me.Chart_Stay.ContainingControl = Me
        Me.Chart_Stay.DataSource = Nothing
        Me.Chart_Stay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart_Stay.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chart_Stay.Location = New System.Drawing.Point(0, 0)
        Me.Chart_Stay.Name = "Chart_Stay"
        Me.Chart_Stay.OcxState = CType(resources.GetObject("Chart_Stay.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Chart_Stay.Size = New System.Drawing.Size(525, 505)
        Me.Chart_Stay.TabIndex = 5
        '
        'Tab費用
        '
        Me.Tab費用.Controls.Add(Me.Chart_Cost)
        Me.Tab費用.Location = New System.Drawing.Point(4, 24)
        Me.Tab費用.Name = "Tab費用"
        Me.Tab費用.Size = New System.Drawing.Size(525, 505)
        Me.Tab費用.TabIndex = 1
        Me.Tab費用.Text = "費用分布"
        '
        'Chart_Cost
        '
        Me.Chart_Cost.ContainingControl = Me
        Me.Chart_Cost.DataSource = Nothing
        Me.Chart_Cost.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart_Cost.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chart_Cost.Location = New System.Drawing.Point(0, 0)
        Me.Chart_Cost.Name = "Chart_Cost"
        Me.Chart_Cost.OcxState = CType(resources.GetObject("Chart_Cost.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Chart_Cost.Size = New System.Drawing.Size(525, 505)
        Me.Chart_Cost.TabIndex = 6
        '
        'Tab達成度
        '
        Me.Tab達成度.Controls.Add(Me.Chart_repair)
        Me.Tab達成度.Location = New System.Drawing.Point(4, 24)
        Me.Tab達成度.Name = "Tab達成度"
        Me.Tab達成度.Size = New System.Drawing.Size(525, 505)
        Me.Tab達成度.TabIndex = 2
        Me.Tab達成度.Text = "補修政策達成度"
        '
        'Chart_repair
        '
        Me.Chart_repair.ContainingControl = Me
        Me.Chart_repair.DataSource = Nothing
        Me.Chart_repair.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart_repair.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chart_repair.Location = New System.Drawing.Point(0, 0)
        Me.Chart_repair.Name = "Chart_repair"
        Me.Chart_repair.OcxState = CType(resources.GetObject("Chart_repair.OcxState"), System.Windows.Forms.AxHost.State)
        Me.Chart_repair.Size = New System.Drawing.Size(525, 505)
        Me.Chart_repair.TabIndex = 6
        '
        'Tab優先順位
        '
        Me.Tab優先順位.Controls.Add(Me.pl_btYear)
        Me.Tab優先順位.Controls.Add(Me.DG優先順位)
        Me.Tab優先順位.Location = New System.Drawing.Point(4, 24)
        Me.Tab優先順位.Name = "Tab優先順位"
        Me.Tab優先順位.Size = New System.Drawing.Size(525, 505)
        Me.Tab優先順位.TabIndex = 3
        Me.Tab優先順位.Text = "優先順位"
        '
        'pl_btYear
        '
        Me.pl_btYear.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pl_btYear.Controls.Add(Me.lb_number)
        Me.pl_btYear.Controls.Add(Me.年数down)
        Me.pl_btYear.Controls.Add(Me.年数up)
        Me.pl_btYear.Location = New System.Drawing.Point(72, 416)
        Me.pl_btYear.Name = "pl_btYear"
        Me.pl_btYear.Size = New System.Drawing.Size(368, 72)
        Me.pl_btYear.TabIndex = 12
        '
        'lb_number
        '
        Me.lb_number.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lb_number.Location = New System.Drawing.Point(16, 16)
        Me.lb_number.Name = "lb_number"
        Me.lb_number.Size = New System.Drawing.Size(80, 23)
        Me.lb_number.TabIndex = 11
        Me.lb_number.Text = "１年目"
        Me.lb_number.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        '年数down
        '
        Me.年数down.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.年数down.Location = New System.Drawing.Point(232, 32)
        Me.年数down.Name = "年数down"
        Me.年数down.Size = New System.Drawing.Size(75, 24)
        Me.年数down.TabIndex = 9
        Me.年数down.Text = "前年度"
        '
        '年数up
        '
        Me.年数up.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.年数up.Location = New System.Drawing.Point(128, 32)
        Me.年数up.Name = "年数up"
        Me.年数up.Size = New System.Drawing.Size(75, 24)
        Me.年数up.TabIndex = 8
        Me.年数up.Text = "次年度"
        '
        'DG優先順位
        '
        Me.DG優先順位.DataMember = ""
        Me.DG優先順位.Dock = System.Windows.Forms.DockStyle.Top
        Me.DG優先順位.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DG優先順位.Location = New System.Drawing.Point(0, 0)
        Me.DG優先順位.Name = "DG優先順位"
        Me.DG優先順位.ReadOnly = True
        Me.DG優先順位.RowHeadersVisible = False
        Me.DG優先順位.Size = New System.Drawing.Size(525, 400)
        Me.DG優先順位.TabIndex = 7
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(216, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 533)
        Me.Splitter1.TabIndex = 27
        Me.Splitter1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.DG条件)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.bt_Select)
        Me.Panel2.Controls.Add(Me.List部材)
        Me.Panel2.Controls.Add(Me.bt_OldOutput)
        Me.Panel2.Controls.Add(Me.bt_NewOutput)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(216, 533)
        Me.Panel2.TabIndex = 26
        '
        'DG条件
        '
        Me.DG条件.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DG条件.CaptionVisible = False
        Me.DG条件.DataMember = ""
        Me.DG条件.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DG条件.Location = New System.Drawing.Point(8, 160)
        Me.DG条件.Name = "DG条件"
        Me.DG条件.ReadOnly = True
        Me.DG条件.RowHeadersVisible = False
        Me.DG条件.Size = New System.Drawing.Size(192, 168)
        Me.DG条件.TabIndex = 28
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 344)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 23)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "対象部材"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 23)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "設定条件"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'bt_Select
        '
        Me.bt_Select.Location = New System.Drawing.Point(72, 496)
        Me.bt_Select.Name = "bt_Select"
        Me.bt_Select.TabIndex = 24
        Me.bt_Select.Text = "部材選択"
        '
        'List部材
        '
        Me.List部材.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.List部材.ItemHeight = 12
        Me.List部材.Location = New System.Drawing.Point(16, 368)
        Me.List部材.Name = "List部材"
        Me.List部材.Size = New System.Drawing.Size(184, 110)
        Me.List部材.TabIndex = 23
        '
        'bt_OldOutput
        '
        Me.bt_OldOutput.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_OldOutput.Location = New System.Drawing.Point(40, 64)
        Me.bt_OldOutput.Name = "bt_OldOutput"
        Me.bt_OldOutput.Size = New System.Drawing.Size(136, 40)
        Me.bt_OldOutput.TabIndex = 0
        Me.bt_OldOutput.Text = "既存結果出力"
        '
        'bt_NewOutput
        '
        Me.bt_NewOutput.Font = New System.Drawing.Font("ＭＳ 明朝", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.bt_NewOutput.Location = New System.Drawing.Point(40, 16)
        Me.bt_NewOutput.Name = "bt_NewOutput"
        Me.bt_NewOutput.Size = New System.Drawing.Size(136, 40)
        Me.bt_NewOutput.TabIndex = 22
        Me.bt_NewOutput.Text = "新規結果出力"
        '
        'MainForm
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(760, 558)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "MainForm"
        Me.Text = "予算シミュレーション"
        Me.gb_条件設定.ResumeLayout(False)
        Me.pl条件設定.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.DG表示, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.Tab健全度.ResumeLayout(False)
        CType(Me.Chart_Stay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab費用.ResumeLayout(False)
        CType(Me.Chart_Cost, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab達成度.ResumeLayout(False)
        CType(Me.Chart_repair, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab優先順位.ResumeLayout(False)
        Me.pl_btYear.ResumeLayout(False)
        CType(Me.DG優先順位, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DG条件, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
