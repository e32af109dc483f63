<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_kbjgyd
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.db_1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rb_w_3 = New System.Windows.Forms.RadioButton()
        Me.rb_w_2 = New System.Windows.Forms.RadioButton()
        Me.rb_w_1 = New System.Windows.Forms.RadioButton()
        Me.rb_w_0 = New System.Windows.Forms.RadioButton()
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
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox7.SuspendLayout()
        CType(Me.db_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.db_1)
        Me.GroupBox7.Location = New System.Drawing.Point(26, 264)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(917, 230)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "当前课表结构"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(782, 126)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(83, 36)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "取消选择"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(782, 29)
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
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.Controls.Add(Me.GroupBox5)
        Me.GroupBox6.Controls.Add(Me.GroupBox4)
        Me.GroupBox6.Controls.Add(Me.GroupBox3)
        Me.GroupBox6.Controls.Add(Me.GroupBox2)
        Me.GroupBox6.Controls.Add(Me.GroupBox1)
        Me.GroupBox6.Location = New System.Drawing.Point(26, 31)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(911, 227)
        Me.GroupBox6.TabIndex = 15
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
        Me.GroupBox5.Controls.Add(Me.rb_w_0)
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
        Me.rb_w_1.Text = "排一节晚自习"
        Me.rb_w_1.UseVisualStyleBackColor = True
        '
        'rb_w_0
        '
        Me.rb_w_0.AutoSize = True
        Me.rb_w_0.Location = New System.Drawing.Point(20, 29)
        Me.rb_w_0.Name = "rb_w_0"
        Me.rb_w_0.Size = New System.Drawing.Size(83, 16)
        Me.rb_w_0.TabIndex = 0
        Me.rb_w_0.Text = "不排晚自习"
        Me.rb_w_0.UseVisualStyleBackColor = True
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
        Me.rb_x_2.Location = New System.Drawing.Point(20, 29)
        Me.rb_x_2.Name = "rb_x_2"
        Me.rb_x_2.Size = New System.Drawing.Size(47, 16)
        Me.rb_x_2.TabIndex = 0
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
        Me.rb_z_4.Location = New System.Drawing.Point(20, 74)
        Me.rb_z_4.Name = "rb_z_4"
        Me.rb_z_4.Size = New System.Drawing.Size(47, 16)
        Me.rb_z_4.TabIndex = 2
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
        Me.rb_0.Location = New System.Drawing.Point(20, 29)
        Me.rb_0.Name = "rb_0"
        Me.rb_0.Size = New System.Drawing.Size(83, 16)
        Me.rb_0.TabIndex = 0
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
        Me.chk_week_0.Location = New System.Drawing.Point(33, 30)
        Me.chk_week_0.Name = "chk_week_0"
        Me.chk_week_0.Size = New System.Drawing.Size(60, 16)
        Me.chk_week_0.TabIndex = 0
        Me.chk_week_0.Text = "星期日"
        Me.chk_week_0.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(784, 517)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(126, 49)
        Me.Button4.TabIndex = 17
        Me.Button4.Text = "确定修改"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Frm_kbjgyd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(968, 594)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Name = "Frm_kbjgyd"
        Me.Text = "课表结构异动"
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.db_1, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents db_1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rb_w_3 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_w_2 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_w_1 As System.Windows.Forms.RadioButton
    Friend WithEvents rb_w_0 As System.Windows.Forms.RadioButton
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
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
