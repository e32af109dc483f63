''' <summary>排课 tools: 教师主控视图, 自动排课, 排课未完成名单 and finding a teacher.</summary>
<TestFixture>
Public Class ToolTests
    <SetUp>
    Public Sub Reset()
        CloseAll()
    End Sub

    <Test>
    Public Sub Teacher_view_shows_every_teachers_week_and_reloads_when_activated()
        ' The teacher view lists teachers in this order; row 0 is 教师1, who teaches 班01 语文.
        Make("pkjs")
        ChooseClass("班01")
        Place("星期一/上午1", "语文")
        Forms.MDIParent1.教师主控视图ToolStripMenuItem.PerformClick()
        Dim g As DataGridView = Forms.Frm_pkjs.DataGridView1
        Assert.That(g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value), [Is].EqualTo({"教师1", "教师2", "教师3", "王老师"}))
        Assert.That(g.Rows(0).Cells("星期一/上午1").Value, [Is].EqualTo("班01语文"))
        Place("星期一/上午2", "数学")
        ' Activating the main screen and then the teacher view fires the view's activation again,
        ' and DoEvents lets it reload before row 3, 王老师, is read.
        Forms.Frm_main.Activate()
        Forms.Frm_pkjs.Activate()
        Application.DoEvents()
        Assert.That(Forms.Frm_pkjs.DataGridView1.Rows(3).Cells("星期一/上午2").Value, [Is].EqualTo("班01数学"))
    End Sub

    Private Sub AutoSchedule()
        ' Opens the auto-scheduling window from its menu item and presses Button1; the run's
        ' summary arrives as a message box.
        Use(Of 排课系统.frm_zdpk)(Forms.MDIParent1.自动排课ToolStripMenuItem, Sub(f) f.Button1.PerformClick())
    End Sub

    <Test>
    Public Sub Auto_scheduling_places_every_missing_lesson_without_clashes_over_different_days()
        Dim path As String = Make("zdpk")
        ChooseClass("班01")
        Place("星期一/上午1", "语文")
        AutoSchedule()
        ' One manual lesson plus 29 automatic ones leave no plan short of its weekly hours.
        Assert.That(Said("已排 29 节，0 节没有空闲课时"))
        Assert.That(Cell(path, "select count(*) from kcjhb where 已排课时<>周课时"), [Is].EqualTo(0))
        Dim wang As DataRow = Rows(path, "select * from kczbxm where 姓名='王老师'").Rows(0)
        ' Skip(1) leaves out the teacher's name column, so 12 of 王老师's periods are filled.
        Assert.That(wang.ItemArray.Skip(1).Count(Function(v) v & "" <> ""), [Is].EqualTo(12))
        Dim b2 As DataRow = Rows(path, "select * from kczb where 班级名称='班02'").Rows(0)
        ' 班02's five 语文 lessons fall on five different days; the day is the part of the column
        ' name before the slash.
        Dim days = b2.Table.Columns.Cast(Of DataColumn).Skip(1).Where(Function(c) b2(c) = "语文").Select(Function(c) c.ColumnName.Split("/"c)(0))
        Assert.That(days.Count, [Is].EqualTo(5))
        Assert.That(days, [Is].Unique)
        ' Every 班02 数学 period also appears in 王老师's week, so the class and teacher weeks agree.
        For Each c As DataColumn In b2.Table.Columns.Cast(Of DataColumn).Skip(1).Where(Function(x) b2(x) = "数学")
            Assert.That(wang(c.ColumnName), [Is].EqualTo("班02数学"))
        Next
        ' The zdpk log numbers the 29 automatic placements 1 to 29 in order.
        Assert.That(Rows(path, "select * from zdpk order by 顺序号").Rows.Cast(Of DataRow).Select(Function(r) r("顺序号")), [Is].EqualTo(Enumerable.Range(1, 29)))
        Assert.That(Cell(path, "select 星期 || 节次 || 课程 || 班级 || 时段 from zdpk where 顺序号=1"), [Is].EqualTo("星期日上午1语文班01星期日/上午1"))
        Assert.That(Forms.Frm_main.Label8.Text, [Is].EqualTo("已排：10"))
    End Sub

    <Test>
    Public Sub Auto_scheduling_unlicensed_takes_only_the_first_ten_classes()
        Dim path As String = Make("zdpk11", classes:=11)
        AutoSchedule()
        ' Adding placed and unplaceable lessons must give 100, ten missing lessons for each of the
        ' first ten classes.
        Dim m = Text.RegularExpressions.Regex.Match(String.Join("|", Messages), "已排 (\d+) 节，(\d+) 节没有空闲课时")
        Assert.That(CInt(m.Groups(1).Value) + CInt(m.Groups(2).Value), [Is].EqualTo(100), "the ten classes' missing lessons")
        Assert.That(Cell(path, "select sum(已排课时) from kcjhb where 班级<>'班11'"), [Is].EqualTo(CInt(m.Groups(1).Value)))
        ' 班11 is left out entirely, so its plans stay at zero.
        Assert.That(Cell(path, "select sum(已排课时) from kcjhb where 班级='班11'"), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Unfinished_list_shows_the_plans_still_short_of_their_hours()
        Make("pkcs")
        ChooseClass("班01")
        Place("星期一/上午1", "班会")
        Dim listed As String() = Nothing
        UI.When(Of 排课系统.frm_pkcs)(Sub(f)
                                        ' Each row becomes class, course and column 4 joined, for
                                        ' example 班01语文0.
                                        listed = f.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value & r.Cells(1).Value & r.Cells(4).Value)).ToArray()
                                        f.Close()
                                    End Sub)
        Forms.MDIParent1.ToolStripMenuItem8.PerformClick()
        ' A failed step would show up in Messages, so this proves that the rows were read.
        Assert.That(Messages, Has.None.StartsWith("STEP FAILED"))
        ' With three classes of three courses each, the one finished plan, 班01 班会, leaves eight.
        Assert.That(listed.Length, [Is].EqualTo(8))
        Assert.That(listed, Has.Member("班01语文0").And.No.Member("班01班会1"))
    End Sub

    <Test>
    Public Sub Finding_a_teacher_by_name_or_initials_shows_their_week()
        Make("find")
        ChooseClass("班02")
        Place("星期二/下午2", "语文")
        UI.When(Of 排课系统.dig_find)(Sub(f)
                                        ' 张 matches no teacher; JS2 finds 教师2 by initials; Button2
                                        ' closes the dialog.
                                        f.TextBox1.Text = "张"
                                        f.Button1.PerformClick()
                                        f.TextBox1.Text = "JS2"
                                        f.Button1.PerformClick()
                                        f.Button2.PerformClick()
                                    End Sub)
        Forms.Frm_main.Button8.PerformClick()
        Assert.That(Said("没有找到该教师"))
        Assert.That(Forms.Frm_main.ComboBox2.Text, [Is].EqualTo("教师2"))
        ' Selecting 教师2 loads the teacher week, where the 班02 语文 lesson just placed appears.
        Assert.That(Slot("星期二/下午2/教师"), [Is].EqualTo("班02语文"))
        Assert.That(Application.OpenForms.OfType(Of 排课系统.dig_find).Any(), [Is].False)
    End Sub
End Class
