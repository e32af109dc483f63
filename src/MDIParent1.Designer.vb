Partial Class MDIParent1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIParent1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.打开ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.关闭ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.退出ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.排课数据ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.班级课程设置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.排课教师录入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.班级课程录入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.生成课表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.排课数据确认取消ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.排课ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.教师主控视图ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.自动排课ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.数据异动ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.班级异动ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.教师姓名修改ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.班级课程异动ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.数据处理ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.异常中断修复ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.导出班级课程总表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出教师课程一览表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.导出班级课程计划表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出教师任课情况表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.导出教师课程打印表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出班级课程打印表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导出班级课程打印表按节点表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.版权信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.购买授权ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.导入授权文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.本软件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.发布ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OFD1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.sfd1 = New System.Windows.Forms.SaveFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.排课数据ToolStripMenuItem, Me.排课ToolStripMenuItem, Me.数据异动ToolStripMenuItem, Me.数据处理ToolStripMenuItem, Me.关于ToolStripMenuItem, Me.ToolStripMenuItem5})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(7, 3, 0, 3)
        Me.MenuStrip1.Size = New System.Drawing.Size(1359, 30)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.打开ToolStripMenuItem, Me.ToolStripMenuItem6, Me.关闭ToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripSeparator1, Me.退出ToolStripMenuItem})
        Me.ToolStripMenuItem1.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(77, 24)
        Me.ToolStripMenuItem1.Text = "课表文件"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(120, 24)
        Me.ToolStripMenuItem2.Text = "新建"
        '
        '打开ToolStripMenuItem
        '
        Me.打开ToolStripMenuItem.Name = "打开ToolStripMenuItem"
        Me.打开ToolStripMenuItem.Size = New System.Drawing.Size(120, 24)
        Me.打开ToolStripMenuItem.Text = "打开"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(120, 24)
        Me.ToolStripMenuItem6.Text = "另存为"
        '
        '关闭ToolStripMenuItem
        '
        Me.关闭ToolStripMenuItem.Name = "关闭ToolStripMenuItem"
        Me.关闭ToolStripMenuItem.Size = New System.Drawing.Size(120, 24)
        Me.关闭ToolStripMenuItem.Text = "关闭"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(117, 6)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(117, 6)
        '
        '退出ToolStripMenuItem
        '
        Me.退出ToolStripMenuItem.Name = "退出ToolStripMenuItem"
        Me.退出ToolStripMenuItem.Size = New System.Drawing.Size(120, 24)
        Me.退出ToolStripMenuItem.Text = "退出"
        '
        '排课数据ToolStripMenuItem
        '
        Me.排课数据ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.班级课程设置ToolStripMenuItem, Me.排课教师录入ToolStripMenuItem, Me.班级课程录入ToolStripMenuItem, Me.ToolStripSeparator3, Me.生成课表ToolStripMenuItem, Me.排课数据确认取消ToolStripMenuItem})
        Me.排课数据ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.排课数据ToolStripMenuItem.Name = "排课数据ToolStripMenuItem"
        Me.排课数据ToolStripMenuItem.Size = New System.Drawing.Size(77, 24)
        Me.排课数据ToolStripMenuItem.Text = "排课数据"
        '
        '班级课程设置ToolStripMenuItem
        '
        Me.班级课程设置ToolStripMenuItem.Name = "班级课程设置ToolStripMenuItem"
        Me.班级课程设置ToolStripMenuItem.Size = New System.Drawing.Size(190, 24)
        Me.班级课程设置ToolStripMenuItem.Text = "排课班级录入"
        '
        '排课教师录入ToolStripMenuItem
        '
        Me.排课教师录入ToolStripMenuItem.Name = "排课教师录入ToolStripMenuItem"
        Me.排课教师录入ToolStripMenuItem.Size = New System.Drawing.Size(190, 24)
        Me.排课教师录入ToolStripMenuItem.Text = "排课教师录入"
        '
        '班级课程录入ToolStripMenuItem
        '
        Me.班级课程录入ToolStripMenuItem.Name = "班级课程录入ToolStripMenuItem"
        Me.班级课程录入ToolStripMenuItem.Size = New System.Drawing.Size(190, 24)
        Me.班级课程录入ToolStripMenuItem.Text = "班级课程录入"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(187, 6)
        '
        '生成课表ToolStripMenuItem
        '
        Me.生成课表ToolStripMenuItem.Name = "生成课表ToolStripMenuItem"
        Me.生成课表ToolStripMenuItem.Size = New System.Drawing.Size(190, 24)
        Me.生成课表ToolStripMenuItem.Text = "排课数据确认"
        '
        '排课数据确认取消ToolStripMenuItem
        '
        Me.排课数据确认取消ToolStripMenuItem.Name = "排课数据确认取消ToolStripMenuItem"
        Me.排课数据确认取消ToolStripMenuItem.Size = New System.Drawing.Size(190, 24)
        Me.排课数据确认取消ToolStripMenuItem.Text = "排课数据确认取消"
        '
        '排课ToolStripMenuItem
        '
        Me.排课ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.教师主控视图ToolStripMenuItem, Me.自动排课ToolStripMenuItem})
        Me.排课ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.排课ToolStripMenuItem.Name = "排课ToolStripMenuItem"
        Me.排课ToolStripMenuItem.Size = New System.Drawing.Size(49, 24)
        Me.排课ToolStripMenuItem.Text = "排课"
        '
        '教师主控视图ToolStripMenuItem
        '
        Me.教师主控视图ToolStripMenuItem.Name = "教师主控视图ToolStripMenuItem"
        Me.教师主控视图ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.教师主控视图ToolStripMenuItem.Text = "教师主控视图"
        '
        '自动排课ToolStripMenuItem
        '
        Me.自动排课ToolStripMenuItem.Name = "自动排课ToolStripMenuItem"
        Me.自动排课ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.自动排课ToolStripMenuItem.Text = "自动排课"
        '
        '数据异动ToolStripMenuItem
        '
        Me.数据异动ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem4, Me.班级异动ToolStripMenuItem, Me.教师姓名修改ToolStripMenuItem, Me.班级课程异动ToolStripMenuItem})
        Me.数据异动ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.数据异动ToolStripMenuItem.Name = "数据异动ToolStripMenuItem"
        Me.数据异动ToolStripMenuItem.Size = New System.Drawing.Size(77, 24)
        Me.数据异动ToolStripMenuItem.Text = "数据异动"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Enabled = False
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(162, 24)
        Me.ToolStripMenuItem9.Text = "课表结构异动"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(162, 24)
        Me.ToolStripMenuItem4.Text = "课表信息异动"
        '
        '班级异动ToolStripMenuItem
        '
        Me.班级异动ToolStripMenuItem.Name = "班级异动ToolStripMenuItem"
        Me.班级异动ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.班级异动ToolStripMenuItem.Text = "班级异动"
        '
        '教师姓名修改ToolStripMenuItem
        '
        Me.教师姓名修改ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.教师姓名修改ToolStripMenuItem.Name = "教师姓名修改ToolStripMenuItem"
        Me.教师姓名修改ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.教师姓名修改ToolStripMenuItem.Text = "教师信息异动"
        '
        '班级课程异动ToolStripMenuItem
        '
        Me.班级课程异动ToolStripMenuItem.Name = "班级课程异动ToolStripMenuItem"
        Me.班级课程异动ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.班级课程异动ToolStripMenuItem.Text = "班级课程异动"
        '
        '数据处理ToolStripMenuItem
        '
        Me.数据处理ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.异常中断修复ToolStripMenuItem, Me.ToolStripMenuItem8, Me.ToolStripSeparator6, Me.导出班级课程总表ToolStripMenuItem, Me.导出教师课程一览表ToolStripMenuItem, Me.ToolStripMenuItem3, Me.ToolStripSeparator7, Me.导出班级课程计划表ToolStripMenuItem, Me.导出教师任课情况表ToolStripMenuItem, Me.ToolStripSeparator8, Me.导出教师课程打印表ToolStripMenuItem, Me.ToolStripMenuItem7, Me.导出班级课程打印表ToolStripMenuItem, Me.导出班级课程打印表按节点表ToolStripMenuItem})
        Me.数据处理ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!)
        Me.数据处理ToolStripMenuItem.Name = "数据处理ToolStripMenuItem"
        Me.数据处理ToolStripMenuItem.Size = New System.Drawing.Size(77, 24)
        Me.数据处理ToolStripMenuItem.Text = "数据处理"
        '
        '异常中断修复ToolStripMenuItem
        '
        Me.异常中断修复ToolStripMenuItem.Name = "异常中断修复ToolStripMenuItem"
        Me.异常中断修复ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.异常中断修复ToolStripMenuItem.Text = "数据异常修复"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(274, 24)
        Me.ToolStripMenuItem8.Text = "排课未完成名单"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(271, 6)
        '
        '导出班级课程总表ToolStripMenuItem
        '
        Me.导出班级课程总表ToolStripMenuItem.Name = "导出班级课程总表ToolStripMenuItem"
        Me.导出班级课程总表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出班级课程总表ToolStripMenuItem.Text = "导出班级课程总表"
        '
        '导出教师课程一览表ToolStripMenuItem
        '
        Me.导出教师课程一览表ToolStripMenuItem.Name = "导出教师课程一览表ToolStripMenuItem"
        Me.导出教师课程一览表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出教师课程一览表ToolStripMenuItem.Text = "导出教师课程一览表"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(274, 24)
        Me.ToolStripMenuItem3.Text = "导出课程总表教师分布"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(271, 6)
        '
        '导出班级课程计划表ToolStripMenuItem
        '
        Me.导出班级课程计划表ToolStripMenuItem.Name = "导出班级课程计划表ToolStripMenuItem"
        Me.导出班级课程计划表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出班级课程计划表ToolStripMenuItem.Text = "导出班级课程安排表"
        '
        '导出教师任课情况表ToolStripMenuItem
        '
        Me.导出教师任课情况表ToolStripMenuItem.Name = "导出教师任课情况表ToolStripMenuItem"
        Me.导出教师任课情况表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出教师任课情况表ToolStripMenuItem.Text = "导出教师任课情况表"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(271, 6)
        '
        '导出教师课程打印表ToolStripMenuItem
        '
        Me.导出教师课程打印表ToolStripMenuItem.Name = "导出教师课程打印表ToolStripMenuItem"
        Me.导出教师课程打印表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出教师课程打印表ToolStripMenuItem.Text = "导出教师课程打印表（全部）"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(274, 24)
        Me.ToolStripMenuItem7.Text = "导出教师课程打印表（按节点）"
        '
        '导出班级课程打印表ToolStripMenuItem
        '
        Me.导出班级课程打印表ToolStripMenuItem.Name = "导出班级课程打印表ToolStripMenuItem"
        Me.导出班级课程打印表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出班级课程打印表ToolStripMenuItem.Text = "导出班级课程打印表（全部）"
        '
        '导出班级课程打印表按节点表ToolStripMenuItem
        '
        Me.导出班级课程打印表按节点表ToolStripMenuItem.Name = "导出班级课程打印表按节点表ToolStripMenuItem"
        Me.导出班级课程打印表按节点表ToolStripMenuItem.Size = New System.Drawing.Size(274, 24)
        Me.导出班级课程打印表按节点表ToolStripMenuItem.Text = "导出班级课程打印表（按节点）"
        '
        '关于ToolStripMenuItem
        '
        Me.关于ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.版权信息ToolStripMenuItem, Me.购买授权ToolStripMenuItem, Me.导入授权文件ToolStripMenuItem, Me.本软件ToolStripMenuItem})
        Me.关于ToolStripMenuItem.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.关于ToolStripMenuItem.Name = "关于ToolStripMenuItem"
        Me.关于ToolStripMenuItem.Size = New System.Drawing.Size(49, 24)
        Me.关于ToolStripMenuItem.Text = "关于"
        '
        '版权信息ToolStripMenuItem
        '
        Me.版权信息ToolStripMenuItem.Name = "版权信息ToolStripMenuItem"
        Me.版权信息ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.版权信息ToolStripMenuItem.Text = "授权信息"
        '
        '购买授权ToolStripMenuItem
        '
        Me.购买授权ToolStripMenuItem.Name = "购买授权ToolStripMenuItem"
        Me.购买授权ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.购买授权ToolStripMenuItem.Text = "购买授权"
        '
        '导入授权文件ToolStripMenuItem
        '
        Me.导入授权文件ToolStripMenuItem.Name = "导入授权文件ToolStripMenuItem"
        Me.导入授权文件ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.导入授权文件ToolStripMenuItem.Text = "导入授权文件"
        '
        '本软件ToolStripMenuItem
        '
        Me.本软件ToolStripMenuItem.Name = "本软件ToolStripMenuItem"
        Me.本软件ToolStripMenuItem.Size = New System.Drawing.Size(162, 24)
        Me.本软件ToolStripMenuItem.Text = "本软件"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.发布ToolStripMenuItem})
        Me.ToolStripMenuItem5.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(91, 24)
        Me.ToolStripMenuItem5.Text = "发布到网站"
        Me.ToolStripMenuItem5.Visible = False
        '
        '发布ToolStripMenuItem
        '
        Me.发布ToolStripMenuItem.Name = "发布ToolStripMenuItem"
        Me.发布ToolStripMenuItem.Size = New System.Drawing.Size(134, 24)
        Me.发布ToolStripMenuItem.Text = "课表发布"
        '
        'OFD1
        '
        Me.OFD1.FileName = "OpenFileDialog1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(50, 50)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton3, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator4, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator5, Me.ToolStripButton8, Me.ToolStripSeparator11, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripSeparator9, Me.ToolStripSeparator10, Me.ToolStripProgressBar1, Me.ToolStripLabel1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 30)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1359, 54)
        Me.ToolStrip1.TabIndex = 11
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton3.Text = "新建课表"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton1.Text = "打开课表"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton2.Text = "班级课程录入"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton4.Text = "排课"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton5.Text = "班级课程异动"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton8.Text = "ToolStripButton8"
        Me.ToolStripButton8.ToolTipText = "打印节点记忆"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton6.Text = "关闭课表"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(54, 51)
        Me.ToolStripButton7.Text = "退出"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.AutoToolTip = True
        Me.ToolStripProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Padding = New System.Windows.Forms.Padding(0, 10, 0, 10)
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(467, 51)
        Me.ToolStripProgressBar1.Visible = False
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(134, 51)
        Me.ToolStripLabel1.Text = "正在玩命计算,请稍候....."
        Me.ToolStripLabel1.Visible = False
        '
        'MDIParent1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1359, 840)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "MDIParent1"
        Me.Text = "红蕃茄排课系统1.0"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
