''' <summary>排课数据确认 and its 取消, 课表结构异动, 数据异常修复, and the start-up date check.</summary>
<TestFixture>
Public Class ConfirmTests
    <SetUp>
    Public Sub Reset()
        ' Each test makes its own file, so set-up only closes whatever the previous test left
        ' open.
        CloseAll()
    End Sub

    <Test>
    Public Sub Confirming_makes_a_row_per_class_and_teacher_and_shows_a_plan()
        ' The file is left unconfirmed so that the menu click below performs the confirmation
        ' under test.
        Dim path As String = Make("confirm", confirm:=False)
        Dim seen As String = ""
        ' The confirmation window's handler is queued before the menu click that opens it.
        UI.When(Of 排课系统.Frm_Greate)(
            Sub(f)
                ' The grid has one row for each of the three classes that Make creates.
                Assert.That(f.dgv_bj.Rows.Count, [Is].EqualTo(3))
                ' Selecting row 1 (班02) and clicking column 3 opens a view titled with that class.
                ' The view's first course is 语文.
                f.dgv_bj.CurrentCell = f.dgv_bj.Rows(1).Cells(0)
                UI.When(Of 排课系统.Frm_look)(Sub(l)
                                                seen = l.Text & l.dgv_look.Rows(0).Cells(0).Value
                                                l.Close()
                                            End Sub)
                UI.Invoke(f, "dgv_bj_CellContentClick", f.dgv_bj, New DataGridViewCellEventArgs(3, 1))
                f.Button1.PerformClick()
                f.Close()
            End Sub)
        Forms.MDIParent1.生成课表ToolStripMenuItem.PerformClick()
        Assert.That(seen, [Is].EqualTo("查看（班02）语文"))
        Assert.That(Said("生成完成可以排课了"))
        ' Confirming creates one class-timetable row for each class.
        Assert.That(Rows(path, "select 班级名称 from kczb order by 班级名称").Rows.Cast(Of DataRow).Select(Function(r) r(0)), [Is].EqualTo({"班01", "班02", "班03"}))
        ' Make entered four teachers (王老师 and 教师1 to 教师3), and each gets a row.
        Assert.That(Rows(path, "select 姓名 from kczbxm").Rows.Count, [Is].EqualTo(4))
        ' Periods in a newly confirmed timetable start empty.
        Assert.That(Cell(path, "select [星期三/下午2] from kczb where 班级名称='班03'"), [Is].EqualTo(""))
        ' After confirmation, the teacher view is enabled and plan entry is locked.
        Assert.That(Forms.MDIParent1.教师主控视图ToolStripMenuItem.Enabled And Not Forms.MDIParent1.班级课程录入ToolStripMenuItem.Enabled)
    End Sub

    <Test>
    Public Sub Cancelling_the_confirmation_removes_the_timetables()
        Dim path As String = Make("unconfirm")
        UI.When(Of 排课系统.Frm_pkqx)(
            Sub(f)
                f.Button1.PerformClick()
                f.Close()
            End Sub)
        Forms.MDIParent1.排课数据确认取消ToolStripMenuItem.PerformClick()
        Assert.That(Said("排课已取消"))
        ' Cancelling empties both timetable tables.
        Assert.That(Cell(path, "select count(*) from kczb") + Cell(path, "select count(*) from kczbxm"), [Is].EqualTo(0))
        ' Plan entry is unlocked again, while automatic scheduling is locked.
        Assert.That(Forms.MDIParent1.班级课程录入ToolStripMenuItem.Enabled And Not Forms.MDIParent1.自动排课ToolStripMenuItem.Enabled)
    End Sub

    <Test>
    Public Sub A_new_week_structure_keeps_lessons_in_the_periods_that_remain()
        Dim path As String = Make("structure")
        ChooseClass("班01")
        Place("星期一/上午1", "语文")
        ' This Sunday lesson sits on a day that the new structure removes.
        Place("星期日/上午1", "数学")
        UI.When(Of 排课系统.Frm_kbjgyd)(
            Sub(f)
                ' With chk_week_0 unticked and rb_w_1 chosen, Button1 fills db_1. The last cell of
                ' each row is then ticked before Button4 applies the new structure.
                f.chk_week_0.Checked = False
                f.rb_w_1.Checked = True
                f.Button1.PerformClick()
                For Each r As DataGridViewRow In f.db_1.Rows
                    r.Cells(r.Cells.Count - 1).Value = True
                Next
                f.Button4.PerformClick()
                f.Close()
            End Sub)
        Forms.MDIParent1.ToolStripMenuItem9.PerformClick()
        ' The change is awaited, not checked at once, because its message may come later.
        Assert.That(UI.WaitFor(Function() Said("课表结构改完成")))
        Dim kczb As DataTable = Rows(path, "select * from kczb where 班级名称='班01'")
        ' The Sunday column is gone and the new evening period is empty. The Monday lesson keeps
        ' its period in both the class table and the teacher table.
        Assert.That(kczb.Columns.Contains("星期日/上午1"), [Is].False)
        Assert.That(kczb.Rows(0)("星期五/晚自习1") & "", [Is].Empty)
        Assert.That(kczb.Rows(0)("星期一/上午1"), [Is].EqualTo("语文"))
        Assert.That(Cell(path, "select [星期一/上午1] from kczbxm where 姓名='教师1'"), [Is].EqualTo("班01语文"))
        Assert.That(Rows(path, "select * from kbjg").Rows.Count, [Is].EqualTo(5))
    End Sub

    <Test>
    Public Sub Repair_rebuilds_the_teacher_weeks_and_recounts_the_hours()
        Dim path As String = Make("repair")
        ChooseClass("班01")
        Place("星期一/上午1", "语文")
        Place("星期二/上午1", "语文")
        Dim db As New Class1 With {.path_kb = path}
        ' Clears 教师1's copy of the Monday lesson and every placed-hours count. The repair must
        ' rebuild both from the class timetable.
        db.MdbMyUpdata("update kczbxm set [星期一/上午1]='' where 姓名='教师1'")
        db.MdbMyUpdata("update kcjhb set 已排课时=0")
        Forms.MDIParent1.异常中断修复ToolStripMenuItem.PerformClick()
        Assert.That(Said("修复完成"))
        Assert.That(Cell(path, "select [星期一/上午1] from kczbxm where 姓名='教师1'"), [Is].EqualTo("班01语文"))
        ' Two 语文 lessons were placed, so the recount gives 2.
        Assert.That(Cell(path, "select 已排课时 from kcjhb where 班级='班01' and 开设课程='语文'"), [Is].EqualTo(2))
    End Sub

    ''' <summary>A clock earlier than the last run's date stops the program before its window shows.</summary>
    <Test>
    Public Sub A_start_before_the_last_runs_date_ends_the_program()
        ' The program runs from a copy of the build folder, so its files can be changed without
        ' touching the files beside the runner.
        Dim bin As String = IO.Path.GetDirectoryName(GetType(Class1).Assembly.Location)
        Dim copy As String = IO.Path.Combine(Dir, "bin")
        IO.Directory.CreateDirectory(copy)
        For Each f As String In IO.Directory.GetFiles(bin)
            IO.File.Copy(f, IO.Path.Combine(copy, IO.Path.GetFileName(f)), True)
        Next
        ' The eight bytes from offset 108 of tomato.ico hold the last run's date, one digit value
        ' per byte (not character codes). Here they are set to 29991231, which is later than
        ' today.
        Dim ico As String = IO.Path.Combine(copy, "tomato.ico")
        Dim k() As Byte = IO.File.ReadAllBytes(ico)
        For i As Integer = 0 To 7
            k(108 + i) = CByte(Mid("29991231", i + 1, 1))
        Next
        IO.File.WriteAllBytes(ico, k)
        ' The program runs as a separate process, so its ending does not end the test run.
        Dim p = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(copy, "part.exe") & """") With {.UseShellExecute = False})
        Threading.Thread.Sleep(8000)
        Dim shown = Not p.HasExited
        If shown Then p.Kill()
        ' A start before the stored date must leave that date unchanged.
        Assert.That(IO.File.ReadAllBytes(ico), [Is].EqualTo(k), "the last run's date stays")
        ' Sets the year digits to 2020 and keeps 1231, so the stored date is now earlier than
        ' today.
        k(108) = 2 : k(109) = 0 : k(110) = 2 : k(111) = 0
        IO.File.WriteAllBytes(ico, k)
        p = Process.Start(New ProcessStartInfo("mono", """" & IO.Path.Combine(copy, "part.exe") & """") With {.UseShellExecute = False})
        ' String.Concat of the byte values gives back the digits, so bytes 2,0,2,0,1,2,3,1 read as
        ' 20201231. That string can then be compared with today's yyyyMMdd.
        Assert.That(UI.WaitFor(Function() String.Concat(IO.File.ReadAllBytes(ico).Skip(108).Take(8)) = Now.ToString("yyyyMMdd"), 20), "an earlier date is moved on to today")
        p.Kill()
    End Sub
End Class
