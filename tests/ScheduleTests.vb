''' <summary>The timetable screen: placing, refusing, cancelling, swapping and highlighting lessons.</summary>
<TestFixture>
Public Class ScheduleTests
    Const P1 As String = "星期一/上午1", P2 As String = "星期一/上午2"

    <SetUp>
    Public Sub Reset()
        ' Each test closes everything and then makes its own file under its own name, so
        ' placements never carry over between tests.
        CloseAll()
    End Sub

    Private Function Db(ByVal path As String, ByVal sql As String) As Object
        Return Cell(path, sql)
    End Function

    <Test>
    Public Sub Choosing_a_class_and_a_teacher_shows_their_weeks()
        Dim path As String = Make("choose")
        Dim db As New Class1 With {.path_kb = path}
        ' The class week and the teacher week are written straight into the file before the class
        ' is chosen. The screen must then show what it loads from the database.
        db.MdbMyUpdata("update kczb set [星期二/下午1]='数学' where 班级名称='班02'")
        ' Teacher-week cells hold the class name followed by the course, such as 班02数学.
        db.MdbMyUpdata("update kczbxm set [星期二/下午1]='班02数学' where 姓名='王老师'")
        ChooseClass("班02")
        Assert.That(Slot("星期二/下午1"), [Is].EqualTo("数学"))
        ' Only non-empty first cells of the course grid are compared, in their displayed order.
        Assert.That(Forms.Frm_main.dgv_kc.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value & "").Where(Function(s) s <> ""), [Is].EqualTo({"语文", "数学", "班会"}))
        Forms.Frm_main.ComboBox2.SelectedIndex = Forms.Frm_main.ComboBox2.Items.IndexOf("王老师")
        Assert.That(Slot("星期二/下午1/教师"), [Is].EqualTo("班02数学"))
        Assert.That(Forms.Frm_main.Label11.Text, [Is].EqualTo("已排：1"))
    End Sub

    <Test>
    Public Sub The_teacher_name_box_leaves_the_teacher_week_uncovered()
        Make("layout", confirm:=False)
        ' Teacher-week cells are the controls whose names end in "/教师".
        Dim cells = Forms.Frm_main.Controls.Cast(Of Control).Where(Function(c) c.Name.EndsWith("/教师")).ToList()
        Assert.That(cells, [Is].Not.Empty)
        For Each box As Control In {Forms.Frm_main.ComboBox2, Forms.Frm_main.Button8}
            ' Neither the teacher box nor Button8 may overlap any of those cells.
            Assert.That(cells.Where(Function(c) c.Bounds.IntersectsWith(box.Bounds)).Select(Function(c) c.Name), [Is].Empty)
        Next
    End Sub

    <Test>
    Public Sub Placing_a_lesson_fills_the_class_and_teacher_weeks_and_counts_it()
        Dim path As String = Make("place")
        ' Empties 教师1's 星期一/上午1, so the teacher value read back below can only come from this
        ' placement.
        Call New Class1 With {.path_kb = path}.MdbMyUpdata("update kczbxm set [星期一/上午1]=NULL where 姓名='教师1'")
        ChooseClass("班01")
        Place(P1, "语文")
        Assert.That(Slot(P1), [Is].EqualTo("语文"))
        Assert.That(Db(path, "select [星期一/上午1] from kczb where 班级名称='班01'"), [Is].EqualTo("语文"))
        Assert.That(Db(path, "select [星期一/上午1] from kczbxm where 姓名='教师1'"), [Is].EqualTo("班01语文"))
        Assert.That(Db(path, "select 已排课时 from kcjhb where 班级='班01' and 开设课程='语文'"), [Is].EqualTo(1))
        Place(P2, "班会")
        ' 班会 reaches the class week too.
        Assert.That(Db(path, "select [星期一/上午2] from kczb where 班级名称='班01'"), [Is].EqualTo("班会"))
    End Sub

    <Test>
    Public Sub Placing_is_refused_for_a_busy_teacher_a_full_course_or_a_taken_period()
        Dim path As String = Make("refuse")
        ChooseClass("班01")
        Place(P1, "数学")
        Place(P2, "班会")
        ' 班会 is one period a week and was just placed, so a second placement is refused.
        Place("星期一/上午3", "班会")
        Assert.That(Said("该课程已排课时等于周课时数"))
        Place(P1, "语文")
        Assert.That(Said("此课时单元已排有课程"))
        ChooseClass("班02")
        Place(P1, "数学")
        ' 王老师 teaches 数学 for both classes and already holds 班01数学 at P1.
        Assert.That(Said("该教师此课时单元已排有课程（班01数学)"))
        Assert.That(Db(path, "select count(*) from kczb where [星期一/上午1]='数学'"), [Is].EqualTo(1))
        ' A refused placement writes nothing: there is still only one 数学 at P1, and 班02's count
        ' stays 0.
        Assert.That(Db(path, "select 已排课时 from kcjhb where 班级='班02' and 开设课程='数学'"), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Cancelling_a_lesson_frees_both_weeks_and_uncounts_it_and_a_shared_one_only_the_class_week()
        Dim path As String = Make("cancel")
        ChooseClass("班01")
        Place(P1, "语文")
        Place(P2, "班会")
        For Each period As String In {P1, P2}
            RightClick(period)
            Forms.Frm_main.Button3.PerformClick()
        Next
        Assert.That(Slot(P1), [Is].Empty)
        ' SQLite's || yields NULL when either side is NULL, so "" means both cells were reset to
        ' empty strings.
        Assert.That(Db(path, "select [星期一/上午1] || [星期一/上午2] from kczb where 班级名称='班01'"), [Is].EqualTo(""))
        Assert.That(Db(path, "select [星期一/上午1] from kczbxm where 姓名='教师1'"), [Is].EqualTo(""))
        Assert.That(Db(path, "select sum(已排课时) from kcjhb where 班级='班01' and 开设课程 in ('语文','班会')"), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub Swapping_two_periods_moves_both_lessons()
        Dim path As String = Make("swap")
        ChooseClass("班01")
        Place(P1, "语文")
        Place(P2, "数学")
        Swap(P1, P2)
        Assert.That({Slot(P1), Slot(P2)}, [Is].EqualTo({"数学", "语文"}))
        Assert.That(Db(path, "select [星期一/上午1] || [星期一/上午2] from kczb where 班级名称='班01'"), [Is].EqualTo("数学语文"))
        Assert.That(Db(path, "select [星期一/上午2] from kczbxm where 姓名='教师1'"), [Is].EqualTo("班01语文"))
        ' 王老师's 数学 moved to P1, and P2 is now the empty string.
        Assert.That(Db(path, "select [星期一/上午1] || '|' || [星期一/上午2] from kczbxm where 姓名='王老师'"), [Is].EqualTo("班01数学|"))
    End Sub

    ''' <summary>对调 from a right-clicked period to a clicked one.</summary>
    Private Sub Swap(ByVal source As String, ByVal target As String)
        ' The source is right-clicked first, then Button7 is pressed, then the target is clicked.
        ' The swap needs this order.
        RightClick(source)
        Forms.Frm_main.Button7.PerformClick()
        CType(Forms.Frm_main.Controls(target), Button).PerformClick()
    End Sub

    <Test>
    Public Sub Swapping_a_shared_lesson_changes_only_the_other_lessons_teacher()
        ' Trace: 语文 at P1 (教师1), 数学 at P3 (王老师), 班会 at P2.
        Const P3 As String = "星期一/上午3", P4 As String = "星期一/上午4"
        Dim path As String = Make("swap-common")
        Dim week = Function(js As String) Db(path, "select [星期一/上午1] || '|' || [星期一/上午2] || '|' || [星期一/上午3] || '|' || [星期一/上午4] from kczbxm where 姓名='" & js & "'")
        ChooseClass("班01")
        Place(P1, "语文")
        Place(P3, "数学")
        Place(P2, "班会")
        Assert.That(Forms.Frm_main.ComboBox2.Text, [Is].EqualTo("王老师"))
        Swap(P2, P4)
        ' Moving 班会 from P2 to P4 leaves 王老师's week exactly as it was.
        Assert.That(week("王老师"), [Is].EqualTo("||班01数学|"))
        Swap(P4, P1)
        ' After swapping P4 and P1, 班会 is at P1, P2 is empty and 语文 is at P4, giving "班会" & "" &
        ' "语文".
        Assert.That(Db(path, "select [星期一/上午1] || [星期一/上午2] || [星期一/上午4] from kczb where 班级名称='班01'"), [Is].EqualTo("班会语文"))
        ' Only 语文's teacher moves with the swap, from P1 to P4.
        Assert.That(week("教师1"), [Is].EqualTo("|||班01语文"))
        Swap(P4, P1)
        ' Swapping back returns 教师1 to P1, and 王老师 is still untouched.
        Assert.That(week("教师1"), [Is].EqualTo("班01语文|||"))
        Assert.That(week("王老师"), [Is].EqualTo("||班01数学|"))
    End Sub

    <Test>
    Public Sub Clicking_a_period_or_a_teacher_cell_highlights_the_same_course()
        Make("highlight")
        ChooseClass("班01")
        Place(P1, "语文")
        Place("星期二/上午1", "语文")
        Place(P2, "班会")
        CType(Forms.Frm_main.Controls(P1), Button).PerformClick()
        ' Clicking 语文 at P1 colours the other 语文 period LightCoral. 班会 at P2 stays White.
        Assert.That(Forms.Frm_main.Controls("星期二/上午1").BackColor, [Is].EqualTo(Color.LightCoral))
        Assert.That(Forms.Frm_main.Controls(P2).BackColor, [Is].EqualTo(Color.White))
        Assert.That(Forms.Frm_main.Label7.Text, [Is].EqualTo("已排：2"))
        ' The teacher cell's click handler is raised through its OnClick method.
        UI.Invoke(Forms.Frm_main.Controls("星期二/上午1/教师"), "OnClick", EventArgs.Empty)
        Assert.That(Forms.Frm_main.Controls(P1 & "/教师").BackColor, [Is].EqualTo(Color.LightCoral))
        Assert.That(Forms.Frm_main.Label12.Text, [Is].EqualTo("已排：2"))
    End Sub

    <Test>
    Public Sub Unlicensed_the_eleventh_class_locks_the_course_list()
        Make("licence", classes:=11)
        ChooseClass("班10")
        ' 班10 leaves the course list usable, and 班11 disables it.
        Assert.That(Forms.Frm_main.dgv_kc.Enabled, [Is].True)
        ChooseClass("班11")
        Assert.That(Said("非授权用户，只能排前十位教师的课程"))
        Assert.That(Forms.Frm_main.dgv_kc.Enabled, [Is].False)
    End Sub
End Class
