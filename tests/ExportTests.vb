''' <summary>The exports to a spreadsheet, read back from the CSV files the Excel stand-in writes.</summary>
<TestFixture>
Public Class ExportTests
    Private path As String

    ''' <summary>
    ''' Runs once for the whole fixture, so every test reads this one 11-class timetable. Each test
    ''' exports it and none places or cancels lessons. The path is kept for the snapshot test.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub Timetable11()
        ' Eleven classes is one more than the ten an unlicensed export takes, so the tests can
        ' check the cut-off at 班10.
        path = Make("export", classes:=11)
        ChooseClass("班01")
        Place("星期一/上午1", "语文")
        Place("星期一/上午2", "数学")
        ChooseClass("班11")
        Place("星期二/上午1", "数学")
    End Sub

    <SetUp>
    Public Sub Reset()
        ' Each test restarts the UI and selects 班01 again, so no test depends on the class or
        ' screen another test left behind.
        UI.Start()
        ChooseClass("班01")
    End Sub

    ''' <summary>Runs an export and returns the rows of the sheet it made.</summary>
    Private Function Export(ByVal run As Action) As String()()
        ' The exported file is found by comparing the folder before and after the run, so older
        ' files left there do nothing.
        Dim folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "excel")
        IO.Directory.CreateDirectory(folder)
        Dim before = IO.Directory.GetFiles(folder)
        run()
        Dim made = IO.Directory.GetFiles(folder).Except(before).ToList()
        ' Exactly one new file must appear. Zero means the export failed, and two would make the
        ' file read below ambiguous.
        Assert.That(made.Count, [Is].EqualTo(1), "one sheet")
        ' Each line is split on commas, so cells come back as plain strings and an empty cell is
        ' "".
        Return IO.File.ReadAllLines(made(0)).Select(Function(l) l.Split(","c)).ToArray()
    End Function

    <Test>
    Public Sub Class_timetable_sheet_has_day_and_period_headers_and_ten_classes_unlicensed()
        Dim s = Export(Sub() Forms.MDIParent1.导出班级课程总表ToolStripMenuItem.PerformClick())
        Assert.That(Said("你是未授权用户只能导出前10个班级"))
        ' The title is the school name, then the text of Frm_main.TextBox1, then 课程总表.
        Assert.That(s(0)(0), [Is].EqualTo("测试第一中学课程表" & Forms.Frm_main.TextBox1.Text & "课程总表"))
        ' Each day spans six columns, and only the first one is labelled. Column 1 is 星期日/上午1 and
        ' column 7 is 星期一/上午1.
        Assert.That({s(1)(0), s(1)(1), s(2)(1), s(2)(7)}, [Is].EqualTo({"班级名称", "星期日", "上午1", "上午1"}))
        Assert.That(s(1)(7), [Is].EqualTo("星期一"))
        ' Rows after the three header rows are exactly 班01 to 班10. With the "00" format, i=1 gives
        ' "班01" and i=10 gives "班10", so 班11 is cut.
        Assert.That(s.Skip(3).Select(Function(r) r(0)), [Is].EqualTo(Enumerable.Range(1, 10).Select(Function(i) "班" & i.ToString("00"))))
        ' Row 3 is 班01. Columns 7 and 8 are 星期一 上午1 and 上午2, which the setup filled.
        Assert.That({s(3)(7), s(3)(8)}, [Is].EqualTo({"语文", "数学"}))
    End Sub

    <Test>
    Public Sub Teacher_timetable_sheet_lists_ten_teachers_unlicensed()
        Dim s = Export(Sub() Forms.MDIParent1.导出教师课程一览表ToolStripMenuItem.PerformClick())
        ' Thirteen rows leave room for ten teachers and three other rows.
        Assert.That(s.Length, [Is].EqualTo(13))
        Assert.That(s(1)(0), [Is].EqualTo("姓名"))
        Dim wang = s.First(Function(r) r(0) = "王老师")
        ' Column 8 is 星期一/上午2, where 王老师's 数学 for 班01 was placed.
        Assert.That(wang(8), [Is].EqualTo("班01数学"))
    End Sub

    <Test>
    Public Sub Teacher_distribution_sheet_names_the_teacher_of_each_placed_lesson()
        Dim s = Export(Sub() Forms.MDIParent1.ToolStripMenuItem3.PerformClick())
        Assert.That(s(0)(0), [Does].EndWith("课程总表教师分布"))
        ' s(1)(2) is empty because a day's label sits only in its first column.
        Assert.That({s(1)(0), s(1)(1), s(1)(2), s(1)(7)}, [Is].EqualTo({"班级名称", "星期日", "", "星期一"}))
        Dim b1 = s.First(Function(r) r(0) = "班01")
        ' The teacher names come from the courses placed there: 语文 with 教师1, and 数学 with 王老师.
        Assert.That({b1(7), b1(8)}, [Is].EqualTo({"教师1", "王老师"}))
        Assert.That(s.Any(Function(r) r(0) = "班11"), [Is].False)
    End Sub

    <Test>
    Public Sub Course_plan_sheet_lists_every_plan_row()
        Dim s = Export(Sub() Forms.MDIParent1.导出班级课程计划表ToolStripMenuItem.PerformClick())
        Assert.That(s(1), [Is].EqualTo({"班级", "开设课程", "任课教师", "周课时", "已排课时"}))
        ' Two header rows plus 33 plan rows. That is 11 classes with three courses each, and the
        ' ten-class cap does not apply to this sheet.
        Assert.That(s.Length, [Is].EqualTo(2 + 33))
        ' 语文 is 5 periods a week for 班01, and one is placed.
        Assert.That(s.Any(Function(r) r.SequenceEqual({"班01", "语文", "教师1", "5", "1"})))
    End Sub

    <Test>
    Public Sub Teacher_load_sheet_sums_the_weekly_hours()
        Dim s = Export(Sub() Forms.MDIParent1.导出教师任课情况表ToolStripMenuItem.PerformClick())
        Dim wang = s.First(Function(r) r(0) = "王老师")
        ' 44 is 11 classes times 4 weekly 数学 periods.
        Assert.That(wang(1), [Is].EqualTo("44"))
        Assert.That(wang(2), [Does].StartWith("班01数学4 班02数学4"))
        ' 11 is 11 classes times one weekly period.
        Assert.That(s.First(Function(r) r(0) = "公共")(1), [Is].EqualTo("11"))
    End Sub

    <Test>
    Public Sub Teacher_print_sheet_has_a_block_per_teacher_copied_beside_itself()
        Dim s = Export(Sub() Forms.MDIParent1.导出教师课程打印表ToolStripMenuItem.PerformClick())
        Assert.That(s(0)(0), [Is].EqualTo("测试第一中学教师课表"))
        Assert.That(s(1)(0), [Does].StartWith("姓名：教师1 "))
        Assert.That(s(2).Take(3), [Is].EqualTo({"星期", "上午1", "上午2"}))
        Assert.That({s(4)(0), s(4)(1)}, [Is].EqualTo({"星期一", "班01语文"}))
        ' Column 8 of the title row repeats the title, which shows the block copied to its right.
        Assert.That(s(0)(8), [Is].EqualTo("测试第一中学教师课表"))
        ' Ten title rows in column 0 means ten teacher blocks, the unlicensed limit.
        Assert.That(s.Count(Function(r) r(0) = "测试第一中学教师课表"), [Is].EqualTo(10))
    End Sub

    <Test>
    Public Sub Class_print_sheet_has_a_block_per_class()
        Dim s = Export(Sub() Forms.MDIParent1.导出班级课程打印表ToolStripMenuItem.PerformClick())
        Assert.That(s(1)(0), [Does].StartWith("班级：班01 "))
        Assert.That({s(4)(0), s(4)(1), s(4)(2)}, [Is].EqualTo({"星期一", "语文", "数学"}))
        Assert.That(s.Count(Function(r) r(0) = "测试第一中学班级课表"), [Is].EqualTo(10))
    End Sub

    <Test>
    Public Sub Exports_by_snapshot_stop_an_unlicensed_user()
        ' All three snapshot-based exports are refused while unlicensed, before any snapshot
        ' exists.
        Forms.MDIParent1.ToolStripButton8.PerformClick()
        Forms.MDIParent1.ToolStripMenuItem7.PerformClick()
        Forms.MDIParent1.导出班级课程打印表按节点表ToolStripMenuItem.PerformClick()
        Assert.That(Messages.Where(Function(m) m = "你是未授权用户不能使用该功能！").Count(), [Is].EqualTo(3))
        Dim db As New Class1 With {.path_kb = path}
        ' Builds the snapshot table from kczb. Each class gets one row, and its 节点 is filled
        ' below.
        db.MdbMyUpdata("insert into kczbbjjd select 班级名称, '' from kczb")
        For Each r As DataRow In Rows(path, "select * from kczb").Rows
            Dim m As String = ""
            ' Column 0 is 班级名称. Every later column is a period cell, appended with a trailing "|".
            For i As Integer = 1 To r.ItemArray.Length - 1
                m &= r(i) & "|"
            Next
            db.MdbMyUpdata("update kczbbjjd set 节点='" & m & "' where 班级名称='" & r(0) & "'")
        Next
        Forms.MDIParent1.导出班级课程打印表按节点表ToolStripMenuItem.PerformClick()
        ' Once the snapshot matches the timetable, the export reports that nothing changed.
        Assert.That(Said("课表没有更改"))
    End Sub

    <Test>
    Public Sub Class_week_export_fills_the_sheet_from_the_screen()
        Dim s = Export(Sub() Forms.Frm_main.Button6.PerformClick())
        Assert.That(s(0)(0), [Is].EqualTo("测试第一中学课程表"))
        Assert.That(s(1)(0), [Does].Contain("班级：班01"))
        Assert.That(s(2).Take(3), [Is].EqualTo({"星期", "上午1", "上午2"}))
        Assert.That(s(4).Take(3), [Is].EqualTo({"星期一", "语文", "数学"}))
        ' Row 9 follows the six day rows, rows 3 to 8.
        Assert.That(s(9)(0), [Does].StartWith("打印时间："))
    End Sub

    <Test>
    Public Sub Teacher_week_export_is_copied_once_more_below_itself()
        Forms.Frm_main.ComboBox2.SelectedIndex = Forms.Frm_main.ComboBox2.Items.IndexOf("王老师")
        Forms.Frm_main.Button1.PerformClick()
        ' 王老师 is refused under the ten-teacher limit, so the export itself uses 教师1.
        Assert.That(Said("未授权用户，只能打印前10位教师的课表"))
        Forms.Frm_main.ComboBox2.SelectedIndex = Forms.Frm_main.ComboBox2.Items.IndexOf("教师1")
        Dim s = Export(Sub() Forms.Frm_main.Button1.PerformClick())
        Assert.That(s(1)(0), [Does].Contain("姓名：教师1"))
        Assert.That({s(4)(0), s(4)(1), s(4)(2)}, [Is].EqualTo({"星期一", "班01语文", ""}))
        ' 20 rows: a 10-row block, then a copy of it.
        Assert.That(s.Length, [Is].EqualTo(20))
        ' Rows 10 to 19 must equal rows 0 to 9 cell for cell.
        Assert.That(s.Skip(10).Select(Function(r) String.Join(",", r)), [Is].EqualTo(s.Take(10).Select(Function(r) String.Join(",", r))))
    End Sub
End Class
