<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class シミュレーション条件
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label12 As System.Windows.Forms.Label

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tb_spbudget As System.Windows.Forms.TextBox
    Friend WithEvents tb_cycle As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tb_budget As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tb_term As System.Windows.Forms.TextBox
    Friend WithEvents tb_spterm As System.Windows.Forms.TextBox
    Friend WithEvents tb_rate As System.Windows.Forms.TextBox
    Friend WithEvents bt_input As System.Windows.Forms.Button
    Friend WithEvents bt_output As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_LCC As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Important As System.Windows.Forms.RadioButton
    Friend WithEvents btSelect As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tb_spterm = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tb_spbudget = New System.Windows.Forms.TextBox()
        Me.tb_cycle = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tb_budget = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_term = New System.Windows.Forms.TextBox()
        Me.tb_rate = New System.Windows.Forms.TextBox()
        Me.bt_input = New System.Windows.Forms.Button()
        Me.bt_output = New System.Windows.Forms.Button()
        Me.btSelect = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.rb_Important = New System.Windows.Forms.RadioButton()
        Me.rb_LCC = New System.Windows.Forms.RadioButton()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(24, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 16)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "プラス"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(24, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(48, 24)
        Me.Label11.TabIndex = 38
        Me.Label11.Text = "最初"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(120, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(40, 24)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "年間"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_spterm
        '
        Me.tb_spterm.Location = New System.Drawing.Point(80, 24)
        Me.tb_spterm.Name = "tb_spterm"
        Me.tb_spterm.Size = New System.Drawing.Size(32, 22)
        Me.tb_spterm.TabIndex = 36
        Me.tb_spterm.Text = "0"
        Me.tb_spterm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(128, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 16)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "万円"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_spbudget
        '
        Me.tb_spbudget.Location = New System.Drawing.Point(72, 64)
        Me.tb_spbudget.Name = "tb_spbudget"
        Me.tb_spbudget.Size = New System.Drawing.Size(56, 22)
        Me.tb_spbudget.TabIndex = 33
        Me.tb_spbudget.Text = "1000"
        Me.tb_spbudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_cycle
        '
        Me.tb_cycle.Location = New System.Drawing.Point(24, 32)
        Me.tb_cycle.Name = "tb_cycle"
        Me.tb_cycle.Size = New System.Drawing.Size(56, 22)
        Me.tb_cycle.TabIndex = 32
        Me.tb_cycle.Text = "1"
        Me.tb_cycle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(96, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(40, 16)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "万円"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_budget
        '
        Me.tb_budget.Location = New System.Drawing.Point(16, 32)
        Me.tb_budget.Name = "tb_budget"
        Me.tb_budget.Size = New System.Drawing.Size(80, 22)
        Me.tb_budget.TabIndex = 25
        Me.tb_budget.Text = "10000"
        Me.tb_budget.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(88, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 16)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "年"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_term
        '
        Me.tb_term.Location = New System.Drawing.Point(40, 32)
        Me.tb_term.Name = "tb_term"
        Me.tb_term.Size = New System.Drawing.Size(40, 22)
        Me.tb_term.TabIndex = 27
        Me.tb_term.Text = "10"
        Me.tb_term.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_rate
        '
        Me.tb_rate.Location = New System.Drawing.Point(24, 32)
        Me.tb_rate.Name = "tb_rate"
        Me.tb_rate.Size = New System.Drawing.Size(32, 22)
        Me.tb_rate.TabIndex = 41
        Me.tb_rate.Text = "4"
        Me.tb_rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'bt_input
        '
        Me.bt_input.Location = New System.Drawing.Point(280, 216)
        Me.bt_input.Name = "bt_input"
        Me.bt_input.Size = New System.Drawing.Size(96, 23)
        Me.bt_input.TabIndex = 42
        Me.bt_input.Text = "ファイルから"
        '
        'bt_output
        '
        Me.bt_output.Location = New System.Drawing.Point(280, 256)
        Me.bt_output.Name = "bt_output"
        Me.bt_output.Size = New System.Drawing.Size(96, 23)
        Me.bt_output.TabIndex = 43
        Me.bt_output.Text = "条件の保存"
        '
        'btSelect
        '
        Me.btSelect.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btSelect.Location = New System.Drawing.Point(112, 328)
        Me.btSelect.Name = "btSelect"
        Me.btSelect.Size = New System.Drawing.Size(96, 23)
        Me.btSelect.TabIndex = 44
        Me.btSelect.Text = "決定"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(88, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 16)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "回"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(64, 40)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(24, 16)
        Me.Label13.TabIndex = 46
        Me.Label13.Text = "％"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tb_term)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 24)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(144, 72)
        Me.GroupBox1.TabIndex = 47
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "シミュレーション期間"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.tb_cycle)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(184, 24)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(128, 72)
        Me.GroupBox2.TabIndex = 48
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "試行回数"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.tb_budget)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(56, 104)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(144, 72)
        Me.GroupBox3.TabIndex = 49
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "年間予算"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.tb_spbudget)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.tb_spterm)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(208, 104)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(184, 100)
        Me.GroupBox4.TabIndex = 50
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "特別予算"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Controls.Add(Me.tb_rate)
        Me.GroupBox5.Location = New System.Drawing.Point(320, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(104, 72)
        Me.GroupBox5.TabIndex = 51
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "割引率"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.rb_Important)
        Me.GroupBox6.Controls.Add(Me.rb_LCC)
        Me.GroupBox6.Location = New System.Drawing.Point(56, 200)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(144, 100)
        Me.GroupBox6.TabIndex = 52
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "順位付け"
        '
        'rb_Important
        '
        Me.rb_Important.Location = New System.Drawing.Point(32, 56)
        Me.rb_Important.Name = "rb_Important"
        Me.rb_Important.Size = New System.Drawing.Size(80, 24)
        Me.rb_Important.TabIndex = 1
        Me.rb_Important.Text = "重要度"
        Me.rb_Important.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rb_LCC
        '
        Me.rb_LCC.Location = New System.Drawing.Point(32, 24)
        Me.rb_LCC.Name = "rb_LCC"
        Me.rb_LCC.Size = New System.Drawing.Size(72, 24)
        Me.rb_LCC.TabIndex = 0
        Me.rb_LCC.Text = "LCC"
        Me.rb_LCC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btCancel
        '
        Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btCancel.Location = New System.Drawing.Point(248, 328)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(96, 23)
        Me.btCancel.TabIndex = 53
        Me.btCancel.Text = "キャンセル"
        '
        'シミュレーション条件
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.ClientSize = New System.Drawing.Size(450, 376)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btSelect)
        Me.Controls.Add(Me.bt_output)
        Me.Controls.Add(Me.bt_input)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "シミュレーション条件"
        Me.Text = "シミュレーション条件"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
