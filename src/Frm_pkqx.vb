''' <summary>
''' Summarises a course plan per class and per teacher, and lets the user cancel an existing
''' schedule. On load, two grouped queries on kcjhb fill dgv_bj and dgv_js, one row per class or
''' teacher, and add a "查看" link in column 3. Clicking that link sets the shared str_temp and
''' str_temp2 values, then opens Frm_look modally. Button1 asks for confirmation, deletes every row
''' from kczb and kczbxm, and refills the main form's combo boxes from the emptied tables. It then
''' switches the parent window's menus back to the setup stage.
''' </summary>
Public Class Frm_pkqx

    Private Sub Frm_pkqx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing statement is skipped, so a failed query leaves a grid partly filled or empty
        ' instead of raising an error.
        On Error Resume Next
        Dim cls1 As New Class1
        cls1.path_kb = path_open

        ' Both grids are emptied first, so the index returned by Rows.Add matches the loop counter
        ' i.
        dgv_bj.Rows.Clear()
        dgv_js.Rows.Clear()

        Dim tab1 As DataTable
        ' Each result row holds the class, its count of non-null courses and its summed weekly
        ' hours, which fill cells 0 to 2. For example, a class with three courses of 4 hours each
        ' gives 3 and 12.
        tab1 = cls1.MdbMytab("select 班级,count(开设课程) as 课程数,sum(周课时) as 周课时 from kcjhb group by 班级 ")

        For i = 0 To tab1.Rows.Count - 1
            Dim n1 As Integer
            n1 = dgv_bj.Rows.Add
            For j = 0 To tab1.Columns.Count - 1
                dgv_bj.Rows(n1).Cells(j).Value = tab1.Rows(n1).Item(j)
            Next
            ' Column 3 is the clickable cell that CellContentClick checks for.
            dgv_bj.Rows(i).Cells(3).Value = "查看"
            dgv_bj.Rows(i).HeaderCell.Value = (i + 1).ToString
            dgv_bj.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        Next

        ' Runs the same grouping keyed by teacher, and dgv_js is filled the same way.
        tab1 = cls1.MdbMytab("select 任课教师,count(开设课程) as 课程数,sum(周课时) as 周课时 from kcjhb group by 任课教师 ")
        For i = 0 To tab1.Rows.Count - 1
            Dim n1 As Integer
            n1 = dgv_js.Rows.Add
            For j = 0 To tab1.Columns.Count - 1
                dgv_js.Rows(n1).Cells(j).Value = tab1.Rows(n1).Item(j)
            Next
            dgv_js.Rows(i).Cells(3).Value = "查看"
            dgv_js.Rows(i).HeaderCell.Value = (i + 1).ToString
            dgv_js.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim msg As Integer
        msg = MsgBox("如果您已排有课程，你的排课程将被删除。如课您的课程设置有少量错误，可以不必取消，从课程异动中修改。是否继续？", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, "警告！")
        ' Nothing is deleted unless the user answers Yes.
        If msg = vbNo Then Exit Sub

        Me.Cursor = Cursors.WaitCursor


        Dim cls1 As New Class1
        cls1.path_kb = path_open
        ' Every row in both tables is removed, with no filter.
        cls1.MdbMyUpdata("delete from kczb")
        cls1.MdbMyUpdata("delete from kczbxm")

        Dim cls2 As New Class1
        cls2.path_kb = path_open

        ' Reloading from the now-empty tables leaves both combo boxes with no entries.
        CB_add(Frm_main.ComboBox1, cls2.MdbMytab("select 班级名称 from kczb"), True)
        CB_add(Frm_main.ComboBox2, cls2.MdbMytab("select 姓名 from kczbxm order by 姓名"), True)
        Frm_main.ComboBox1.Text = ""
        Frm_main.ComboBox2.Text = ""
        ' Menus that depend on a finished schedule are disabled, while the course-setup entries
        ' below are re-enabled.
        MDIParent1.排课数据确认取消ToolStripMenuItem.Enabled = False
        MDIParent1.教师主控视图ToolStripMenuItem.Enabled = False
        MDIParent1.ToolStripMenuItem9.Enabled = False
        MDIParent1.班级异动ToolStripMenuItem.Enabled = False
        MDIParent1.教师姓名修改ToolStripMenuItem.Enabled = False
        MDIParent1.班级课程异动ToolStripMenuItem.Enabled = False

        MDIParent1.生成课表ToolStripMenuItem.Enabled = True
        MDIParent1.班级课程设置ToolStripMenuItem.Enabled = True
        MDIParent1.排课教师录入ToolStripMenuItem.Enabled = True
        MDIParent1.班级课程录入ToolStripMenuItem.Enabled = True
        MDIParent1.异常中断修复ToolStripMenuItem.Enabled = False
        MDIParent1.导出班级课程总表ToolStripMenuItem.Enabled = False
        MDIParent1.导出教师课程一览表ToolStripMenuItem.Enabled = False
        MDIParent1.ToolStripMenuItem3.Enabled = False
        MDIParent1.导出班级课程计划表ToolStripMenuItem.Enabled = False
        MDIParent1.导出教师任课情况表ToolStripMenuItem.Enabled = False
        MDIParent1.导出教师课程打印表ToolStripMenuItem.Enabled = False
        MDIParent1.ToolStripMenuItem7.Enabled = False
        MDIParent1.导出班级课程打印表ToolStripMenuItem.Enabled = False
        MDIParent1.导出班级课程打印表按节点表ToolStripMenuItem.Enabled = False
        MDIParent1.ToolStripButton4.Enabled = False
        MDIParent1.ToolStripButton5.Enabled = False
        MDIParent1.ToolStripButton8.Enabled = False
        MDIParent1.自动排课ToolStripMenuItem.Enabled = False

        Me.Cursor = Cursors.Default

        MsgBox("排课已取消！")
    End Sub

    Private Sub dgv_bj_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_bj.CellContentClick
        Dim i As Integer
        i = e.ColumnIndex
        ' Only clicks on the link column open the dialog, and str_temp is set to "班级" for this
        ' grid.
        If i = 3 Then
            str_temp = "班级"
            str_temp2 = "确认取消"
            Frm_look.ShowDialog()
        End If

    End Sub

    Private Sub dgv_js_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_js.CellContentClick
        Dim i As Integer
        i = e.ColumnIndex
        ' The same as the class grid, except str_temp is set to "教师".
        If i = 3 Then
            str_temp = "教师"
            str_temp2 = "确认取消"
            Frm_look.ShowDialog()
        End If

    End Sub
End Class
