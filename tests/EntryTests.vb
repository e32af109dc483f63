''' <summary>排课班级录入, 排课教师录入 and 班级课程录入 with 复制到其他班级.</summary>
<TestFixture>
Public Class EntryTests
    ''' <summary>
    ''' Timetable file made freshly for each test.
    ''' </summary>
    Private path As String

    <SetUp>
    Public Sub Reset()
        ' With classes:=0 the file has no classes or plans. Make still stores 王老师 as a teacher.
        path = Make("entry", classes:=0, confirm:=False)
    End Sub

    ''' <summary>
    ''' Returns the first value of each result row, in query order.
    ''' </summary>
    Private Function Column(ByVal sql As String) As Object()
        Return Rows(path, sql).Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray()
    End Function

    <Test>
    Public Sub Classes_are_stored_without_nameless_rows_and_a_name_given_twice_is_refused()
        Use(Of 排课系统.Frm_bj)(Forms.MDIParent1.班级课程设置ToolStripMenuItem,
            Sub(f)
                ' The row with no class name is dropped. The row with only a name is kept, with
                ' its other fields empty.
                f.DGV.Rows.Add("高一(1)班", "张老师", "高一", "101")
                f.DGV.Rows.Add("", "李老师", "高一", "102")
                f.DGV.Rows.Add("高一(2)班", "", "", "")
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("保存完成"))
        ' The result 高一(2)班 on its own shows that the teacher and room were stored as empty text.
        Assert.That(Column("select 班级名称 || 班主任姓名 || 教室 from bjb"), [Is].EqualTo({"高一(1)班张老师101", "高一(2)班"}))
        Use(Of 排课系统.Frm_bj)(Forms.MDIParent1.班级课程设置ToolStripMenuItem,
            Sub(f)
                ' Reopening the window reloads the grid from the stored rows.
                Assert.That(f.DGV.Rows(1).Cells(0).Value, [Is].EqualTo("高一(2)班"))
                ' A second 高一(1)班 refuses the whole save, so the count stays at 2.
                f.DGV.Rows.Add("高一(1)班", "", "", "")
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("【高一(1)班】重复"))
        Assert.That(Column("select count(*) from bjb"), [Is].EqualTo({2}))
    End Sub

    <Test>
    Public Sub Teachers_get_their_pinyin_initials_where_none_is_given()
        Use(Of 排课系统.Frm_js)(Forms.MDIParent1.排课教师录入ToolStripMenuItem,
            Sub(f)
                ' The grid is cleared first because Make already stored 王老师.
                f.DGV.Rows.Clear()
                ' A blank code is filled with pinyin initials, so 张三丰 becomes zsf. The code ls4 is
                ' kept as given.
                f.DGV.Rows.Add("张三丰", "")
                f.DGV.Rows.Add("李四", "ls4")
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Column("select 教师姓名 || ':' || 简码 from jsxmb"), [Is].EqualTo({"张三丰:zsf", "李四:ls4"}))
    End Sub

    <Test>
    Public Sub A_class_plan_is_stored_in_order_and_copied_to_ticked_classes()
        Dim db As New Class1 With {.path_kb = path}
        ' Four classes give the plan somewhere to be copied to.
        For Each bj As String In {"一班", "二班", "三班", "四班"}
            db.MdbMyUpdata("insert into bjb(班级名称) values('" & bj & "')")
        Next
        Use(Of 排课系统.Frm_bjkc)(Forms.MDIParent1.班级课程录入ToolStripMenuItem,
            Sub(f)
                f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("二班")
                f.DGV.Rows.Add("语文", "王老师", "5", "")
                f.DGV.Rows.Add("体育", "公共", "2", "操场")
                f.Button1.PerformClick()
                ' The class picker opens from Button2, so its handler is queued before the click.
                ' Only 三班 and 四班 are ticked, so 一班 must not get the plan.
                UI.When(Of 排课系统.Frm_to)(Sub(t)
                                              t.clb.SetItemChecked(t.clb.Items.IndexOf("三班"), True)
                                              t.clb.SetItemChecked(t.clb.Items.IndexOf("四班"), True)
                                              t.Button1.PerformClick()
                                          End Sub)
                f.Button2.PerformClick()
            End Sub)
        Assert.That(Said("保存完成") And Said("数据处理完成"))
        ' Each string joins 序号, course, teacher, weekly hours, placed hours and room. For example,
        ' 2体育公共20操场 means 2 hours with 0 placed, in 操场.
        Assert.That(Column("select 序号 || 开设课程 || 任课教师 || 周课时 || 已排课时 || 场地限制 from kcjhb where 班级='二班' order by 序号"), [Is].EqualTo({"1语文王老师50", "2体育公共20操场"}))
        Assert.That(Column("select 班级 from kcjhb where 开设课程='体育' order by 班级"), [Is].EquivalentTo({"二班", "三班", "四班"}))
    End Sub

    <Test>
    Public Sub Plan_hours_that_are_not_a_whole_number_are_refused()
        Dim db As New Class1 With {.path_kb = path}
        db.MdbMyUpdata("insert into bjb(班级名称) values('一班')")
        Use(Of 排课系统.Frm_bjkc)(Forms.MDIParent1.班级课程录入ToolStripMenuItem,
            Sub(f)
                ' 4.5 fails the whole-number check. Next, 4 with no course fails the course check,
                ' so nothing is stored.
                f.DGV.Rows.Add("语文", "王老师", "4.5", "")
                f.Button1.PerformClick()
                f.DGV.Rows(0).Cells(0).Value = ""
                f.DGV.Rows(0).Cells(2).Value = "4"
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("第1行的周课时必须是整数") And Said("第1行没有填写开设课程"))
        Assert.That(Column("select count(*) from kcjhb"), [Is].EqualTo({0}))
    End Sub
End Class
