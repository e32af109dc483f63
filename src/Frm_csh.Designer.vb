<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_csh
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
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rb_w_3 = New System.Windows.Forms.RadioButton()
        Me.rb_w_2 = New System.Windows.Forms.RadioButton()
        Me.rb_w_1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rb_x_4 = New System.Windows.Forms.RadioButton()
        Me.rb_x_3 = New System.Windows.Forms.RadioButton()
        Me.rb_x_2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rb_z_4 = New System.Windows.Forms.RadioButton()
        Me.rb_z_3 = New System.Windows.Forms.RadioButton()
        Me.rb_z_2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rb_2 = New System.Windows.Forms.RadioButton()
        Me.rb_1 = New System.Windows.Forms.RadioButton()
        Me.rb_0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_week_6 = New System.Windows.Forms.CheckBox()
        Me.chk_week_5 = New System.Windows.Forms.CheckBox()
        Me.chk_week_4 = New System.Windows.Forms.CheckBox()
        Me.chk_week_3 = New System.Windows.Forms.CheckBox()
        Me.chk_week_2 = New System.Windows.Forms.CheckBox()
        Me.chk_week_1 = New System.Windows.Forms.CheckBox()
        Me.chk_week_0 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.db_1 = New System.Windows.Forms.DataGridView()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.SFD1 = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.db_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.Controls.Add(Me.GroupBox5)
        Me.GroupBox6.Controls.Add(Me.GroupBox4)
        Me.GroupBox6.Controls.Add(Me.GroupBox3)
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Controls.Add(Me.GroupBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 112)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(911, 227)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "设置表结构"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(771, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 38)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "生成"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rb_w_3)
        Me.GroupBox5.Controls.Add(Me.rb_w_2)
        Me.GroupBox5.Controls.Add(Me.rb_w_1)
        Me.GroupBox5.Controls.Add(Me.RadioButton12)
        Me.GroupBox5.Location = New System.Drawing.Point(633, 20)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(122, 192)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "选择晚自习节数"
        '
        'rb_w_3
        '
        Me.rb_w_3.AutoSize = True
        Me.rb_w_3.Location = New System.Drawing.Point(21, 95)
        Me.rb_w_3.Name = "rb_w_3"
        Me.rb_w_3.Size = New System.Drawing.Size(95, 16)
        Me.rb_w_3.TabIndex = 3
        Me.rb_w_3.TabStop = True
        Me.rb_w_3.Text = "排三节晚自习"
        Me.rb_w_3.UseVisualStyleBackColor = True
        '
        'rb_w_2
        '
        Me.rb_w_2.AutoSize = True
        Me.rb_w_2.Location = New System.Drawing.Point(20, 74)
        Me.rb_w_2.Name = "rb_w_2"
        Me.rb_w_2.Size = New System.Drawing.Size(95, 16)
        Me.rb_w_2.TabIndex = 2
        Me.rb_w_2.Text = "排两节晚自习"
        Me.rb_w_2.UseVisualStyleBackColor = True
        '
        'rb_w_1
        '
        Me.rb_w_1.AutoSize = True
        Me.rb_w_1.Location = New System.Drawing.Point(20, 52)
        Me.rb_w_1.Name = "rb_w_1"
        Me.rb_w_1.Size = New System.Drawing.Size(95, 16)
        Me.rb_w_1.TabIndex = 1
        Me.rb_w_1.TabStop = True
        Me.rb_w_1.Text = "排一节晚自习"
        Me.rb_w_1.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Checked = True
        Me.RadioButton12.Location = New System.Drawing.Point(20, 29)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(83, 16)
        Me.RadioButton12.TabIndex = 0
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "不排晚自习"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rb_x_4)
        Me.GroupBox4.Controls.Add(Me.rb_x_3)
        Me.GroupBox4.Controls.Add(Me.rb_x_2)
        Me.GroupBox4.Location = New System.Drawing.Point(475, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(122, 192)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "选择下午节数"
        '
        'rb_x_4
        '
        Me.rb_x_4.AutoSize = True
        Me.rb_x_4.Location = New System.Drawing.Point(20, 74)
        Me.rb_x_4.Name = "rb_x_4"
        Me.rb_x_4.Size = New System.Drawing.Size(47, 16)
        Me.rb_x_4.TabIndex = 2
        Me.rb_x_4.TabStop = True
        Me.rb_x_4.Text = "四节"
        Me.rb_x_4.UseVisualStyleBackColor = True
        '
        'rb_x_3
        '
        Me.rb_x_3.AutoSize = True
        Me.rb_x_3.Location = New System.Drawing.Point(20, 52)
        Me.rb_x_3.Name = "rb_x_3"
        Me.rb_x_3.Size = New System.Drawing.Size(47, 16)
        Me.rb_x_3.TabIndex = 1
        Me.rb_x_3.Text = "三节"
        Me.rb_x_3.UseVisualStyleBackColor = True
        '
        'rb_x_2
        '
        Me.rb_x_2.AutoSize = True
        Me.rb_x_2.Checked = True
        Me.rb_x_2.Location = New System.Drawing.Point(20, 29)
        Me.rb_x_2.Name = "rb_x_2"
        Me.rb_x_2.Size = New System.Drawing.Size(47, 16)
        Me.rb_x_2.TabIndex = 0
        Me.rb_x_2.TabStop = True
        Me.rb_x_2.Text = "两节"
        Me.rb_x_2.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rb_z_4)
        Me.GroupBox3.Controls.Add(Me.rb_z_3)
        Me.GroupBox3.Controls.Add(Me.rb_z_2)
        Me.GroupBox3.Location = New System.Drawing.Point(317, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(122, 192)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "选择上午节数"
        '
        'rb_z_4
        '
        Me.rb_z_4.AutoSize = True
        Me.rb_z_4.Checked = True
        Me.rb_z_4.Location = New System.Drawing.Point(20, 74)
        Me.rb_z_4.Name = "rb_z_4"
        Me.rb_z_4.Size = New System.Drawing.Size(47, 16)
        Me.rb_z_4.TabIndex = 2
        Me.rb_z_4.TabStop = True
        Me.rb_z_4.Text = "四节"
        Me.rb_z_4.UseVisualStyleBackColor = True
        '
        'rb_z_3
        '
        Me.rb_z_3.AutoSize = True
        Me.rb_z_3.Location = New System.Drawing.Point(20, 52)
        Me.rb_z_3.Name = "rb_z_3"
        Me.rb_z_3.Size = New System.Drawing.Size(47, 16)
        Me.rb_z_3.TabIndex = 1
        Me.rb_z_3.TabStop = True
        Me.rb_z_3.Text = "三节"
        Me.rb_z_3.UseVisualStyleBackColor = True
        '
        'rb_z_2
        '
        Me.rb_z_2.AutoSize = True
        Me.rb_z_2.Location = New System.Drawing.Point(20, 29)
        Me.rb_z_2.Name = "rb_z_2"
        Me.rb_z_2.Size = New System.Drawing.Size(47, 16)
        Me.rb_z_2.TabIndex = 0
        Me.rb_z_2.TabStop = True
        Me.rb_z_2.Text = "两节"
        Me.rb_z_2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rb_2)
        Me.GroupBox2.Controls.Add(Me.rb_1)
        Me.GroupBox2.Controls.Add(Me.rb_0)
        Me.GroupBox2.Location = New System.Drawing.Point(162, 20)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(122, 192)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选择早自习节数"
        '
        'rb_2
        '
        Me.rb_2.AutoSize = True
        Me.rb_2.Location = New System.Drawing.Point(20, 74)
        Me.rb_2.Name = "rb_2"
        Me.rb_2.Size = New System.Drawing.Size(95, 16)
        Me.rb_2.TabIndex = 2
        Me.rb_2.Text = "排两节早自习"
        Me.rb_2.UseVisualStyleBackColor = True
        '
        'rb_1
        '
        Me.rb_1.AutoSize = True
        Me.rb_1.Location = New System.Drawing.Point(20, 52)
        Me.rb_1.Name = "rb_1"
        Me.rb_1.Size = New System.Drawing.Size(95, 16)
        Me.rb_1.TabIndex = 1
        Me.rb_1.Text = "排一节早自习"
        Me.rb_1.UseVisualStyleBackColor = True
        '
        'rb_0
        '
        Me.rb_0.AutoSize = True
        Me.rb_0.Checked = True
        Me.rb_0.Location = New System.Drawing.Point(20, 29)
        Me.rb_0.Name = "rb_0"
        Me.rb_0.Size = New System.Drawing.Size(83, 16)
        Me.rb_0.TabIndex = 0
        Me.rb_0.TabStop = True
        Me.rb_0.Text = "不排早自习"
        Me.rb_0.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_week_6)
        Me.GroupBox1.Controls.Add(Me.chk_week_5)
        Me.GroupBox1.Controls.Add(Me.chk_week_4)
        Me.GroupBox1.Controls.Add(Me.chk_week_3)
        Me.GroupBox1.Controls.Add(Me.chk_week_2)
        Me.GroupBox1.Controls.Add(Me.chk_week_1)
        Me.GroupBox1.Controls.Add(Me.chk_week_0)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(122, 192)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "选择每周排课日"
        '
        'chk_week_6
        '
        Me.chk_week_6.AutoSize = True
        Me.chk_week_6.Location = New System.Drawing.Point(33, 162)
        Me.chk_week_6.Name = "chk_week_6"
        Me.chk_week_6.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_6.TabIndex = 6
        Me.chk_week_6.Text = "星期六"
        Me.chk_week_6.UseVisualStyleBackColor = True
        '
        'chk_week_5
        '
        Me.chk_week_5.AutoSize = True
        Me.chk_week_5.Checked = True
        Me.chk_week_5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_week_5.Location = New System.Drawing.Point(33, 140)
        Me.chk_week_5.Name = "chk_week_5"
        Me.chk_week_5.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_5.TabIndex = 5
        Me.chk_week_5.Text = "星期五"
        Me.chk_week_5.UseVisualStyleBackColor = True
        '
        'chk_week_4
        '
        Me.chk_week_4.AutoSize = True
        Me.chk_week_4.Checked = True
        Me.chk_week_4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_week_4.Location = New System.Drawing.Point(33, 118)
        Me.chk_week_4.Name = "chk_week_4"
        Me.chk_week_4.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_4.TabIndex = 4
        Me.chk_week_4.Text = "星期四"
        Me.chk_week_4.UseVisualStyleBackColor = True
        '
        'chk_week_3
        '
        Me.chk_week_3.AutoSize = True
        Me.chk_week_3.Checked = True
        Me.chk_week_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_week_3.Location = New System.Drawing.Point(33, 96)
        Me.chk_week_3.Name = "chk_week_3"
        Me.chk_week_3.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_3.TabIndex = 3
        Me.chk_week_3.Text = "星期三"
        Me.chk_week_3.UseVisualStyleBackColor = True
        '
        'chk_week_2
        '
        Me.chk_week_2.AutoSize = True
        Me.chk_week_2.Checked = True
        Me.chk_week_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_week_2.Location = New System.Drawing.Point(33, 74)
        Me.chk_week_2.Name = "chk_week_2"
        Me.chk_week_2.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_2.TabIndex = 2
        Me.chk_week_2.Text = "星期二"
        Me.chk_week_2.UseVisualStyleBackColor = True
        '
        'chk_week_1
        '
        Me.chk_week_1.AutoSize = True
        Me.chk_week_1.Checked = True
        Me.chk_week_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_week_1.Location = New System.Drawing.Point(33, 52)
        Me.chk_week_1.Name = "chk_week_1"
        Me.chk_week_1.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_1.TabIndex = 1
        Me.chk_week_1.Text = "星期一"
        Me.chk_week_1.UseVisualStyleBackColor = True
        '
        'chk_week_0
        '
        Me.chk_week_0.AutoSize = True
        Me.chk_week_0.Checked = True
        Me.chk_week_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_week_0.Location = New System.Drawing.Point(33, 30)
        Me.chk_week_0.Name = "chk_week_0"
        Me.chk_week_0.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_0.TabIndex = 0
        Me.chk_week_0.Text = "星期日"
        Me.chk_week_0.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.db_1)
        Me.GroupBox7.Location = New System.Drawing.Point(6, 345)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(917, 230)
        Me.GroupBox7.TabIndex = 14
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "选择排课课时单元"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(771, 71)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(83, 36)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "取消选择"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(771, 29)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 36)
        Me.Button2.TabIndex = 15
        Me.Button2.Text = "全选"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'db_1
        '
        Me.db_1.AllowUserToAddRows = False
        Me.db_1.AllowUserToResizeColumns = False
        Me.db_1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.db_1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.db_1.Location = New System.Drawing.Point(6, 20)
        Me.db_1.Name = "db_1"
        Me.db_1.RowTemplate.Height = 23
        Me.db_1.Size = New System.Drawing.Size(730, 195)
        Me.db_1.TabIndex = 14
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(761, 581)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(132, 51)
        Me.Button4.TabIndex = 13
        Me.Button4.Text = "创建"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.Label4)
        Me.GroupBox8.Controls.Add(Me.TextBox3)
        Me.GroupBox8.Controls.Add(Me.Label3)
        Me.GroupBox8.Controls.Add(Me.TextBox2)
        Me.GroupBox8.Controls.Add(Me.Label2)
        Me.GroupBox8.Controls.Add(Me.Label1)
        Me.GroupBox8.Controls.Add(Me.TextBox1)
        Me.GroupBox8.Location = New System.Drawing.Point(12, 26)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(917, 80)
        Me.GroupBox8.TabIndex = 15
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "课表信息设置"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(649, 25)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(119, 21)
        Me.DateTimePicker1.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Red
        Me.Label5.Location = New System.Drawing.Point(6, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(389, 12)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "*学校名称必须与获取授权时提供的名称一致,不获取授权，功能将受限。"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(590, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "执行时间"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(491, 25)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(73, 21)
        Me.TextBox3.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(456, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "学期"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(344, 25)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(73, 21)
        Me.TextBox2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(309, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "学年"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "学校名称"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(66, 25)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(217, 21)
        Me.TextBox1.TabIndex = 0
        '
        'Frm_csh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 673)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.Button4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Frm_csh"
        Me.Text = "新建课表"
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.db_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_w_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_w_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_w_1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_x_4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_x_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_x_2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_z_4 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_z_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_z_2 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_0 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chk_week_6 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_week_5 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_week_4 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_week_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_week_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_week_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_week_0 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents db_1 As System.Windows.Forms.DataGridView
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents SFD1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
End Class
