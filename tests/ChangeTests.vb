''' <summary>数据异动: 课表信息异动, 教师信息异动, 班级异动 and 班级课程异动.</summary>
<TestFixture>
Public Class ChangeTests
    ''' <summary>
    ''' Database made fresh by each SetUp, read back by the Cell and Rows queries.
    ''' </summary>
    Private path As String

    ''' <summary>
    ''' Every test starts from class 班01 with 语文, 数学 and 班会 placed in the first three Monday
    ''' periods. Later assertions rely on these: 教师1 teaching 语文, 王老师 teaching 数学, and three plan
    ''' rows for 班01.
    ''' </summary>
    <SetUp>
    Public Sub Reset()
        path = Make("change")
        ChooseClass("班01")
        Place("星期一/上午1", "语文")
        Place("星期一/上午2", "数学")
        Place("星期一/上午3", "班会")
    End Sub

    <Test>
    Public Sub Timetable_info_is_stored_and_shown_and_a_short_school_name_is_refused()
        ' The first click with "三中" must be refused as too short. The second click with all four
        ' fields filled must store them.
        Use(Of 排课系统.Frm_xnxq)(Forms.MDIParent1.ToolStripMenuItem4,
            Sub(f)
                f.TextBox1.Text = "三中"
                f.Button1.PerformClick()
                f.TextBox1.Text = "新的测试中学"
                f.TextBox2.Text = "2027"
                f.TextBox3.Text = "春季学期"
                f.TextBox4.Text = "2027年3月1日"
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("学校名称必须大于4个汉字"))
        ' SQLite's || joins the four stored columns, so one string checks them all.
        Assert.That(Cell(path, "select 学校名称 || 学年 || 学期 || 执行时间 from xxxx"), [Is].EqualTo("新的测试中学2027春季学期2027年3月1日"))
        Assert.That({Forms.Frm_main.Label1.Text, Forms.Frm_main.TextBox1.Text, Forms.Frm_main.TextBox2.Text, 排课系统.Module1.str_xxmc}, [Is].EqualTo({"新的测试中学课程表", "2027春季学期", "2027年3月1日", "新的测试中学"}))
    End Sub

    <Test>
    Public Sub A_teacher_renamed_from_the_list_is_renamed_everywhere_but_not_to_a_listed_name()
        Dim shown As Object = Nothing
        ' 李老师 is put straight into jsxmb so that the first rename collides with a name that is
        ' already listed.
        Call New Class1 With {.path_kb = path}.MdbMyUpdata("insert into jsxmb(教师姓名,简码) values('李老师','lls')")
        Use(Of 排课系统.Frm_jsbg)(Forms.MDIParent1.教师姓名修改ToolStripMenuItem,
            Sub(f)
                Dim row As Integer = f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = "教师1").Index
                ' A refused name may leave the edit form open; it is closed here so it does not
                ' linger past this step.
                UI.When(Of 排课系统.Frm_edit_js)(Sub(ed)
                                                   ed.TextBox1.Text = "李老师"
                                                   ed.Button1.PerformClick()
                                                   If Not ed.IsDisposed Then ed.Close()
                                               End Sub)
                ' Calls the grid's private click handler for column 0 of 教师1's row, which opens
                ' the edit form that UI.When answers.
                UI.Invoke(f, "DataGridView1_CellContentClick", f.DataGridView1, New DataGridViewCellEventArgs(0, row))
                UI.When(Of 排课系统.Frm_edit_js)(Sub(ed)
                                                   ed.TextBox1.Text = "赵老师"
                                                   ed.Button1.PerformClick()
                                               End Sub)
                UI.Invoke(f, "DataGridView1_CellContentClick", f.DataGridView1, New DataGridViewCellEventArgs(0, row))
                ' The new name and column 0's width are joined; "赵老师50" means the name changed and
                ' the column is 50 wide.
                shown = f.DataGridView1.Rows(row).Cells(1).Value & f.DataGridView1.Columns(0).Width
            End Sub)
        Assert.That(shown, [Is].EqualTo("赵老师50"))
        ' Still exactly one 李老师 proves that the refused rename did not create a second one.
        Assert.That(Said("该教师姓名已存在") And Cell(path, "select count(*) from jsxmb where 教师姓名='李老师'") = 1)
        Assert.That(Cell(path, "select count(*) from kcjhb where 任课教师='赵老师'"), [Is].EqualTo(1))
        ' The teacher timetable cell holds class and course together, here "班01语文" for Monday
        ' period 1.
        Assert.That(Cell(path, "select [星期一/上午1] from kczbxm where 姓名='赵老师'"), [Is].EqualTo("班01语文"))
        Assert.That(Forms.Frm_main.ComboBox2.Items.Contains("赵老师"))
    End Sub

    <Test>
    Public Sub A_renamed_class_follows_in_every_table_and_an_empty_or_taken_name_is_refused()
        Use(Of 排课系统.Frm_bjbg)(Forms.MDIParent1.班级异动ToolStripMenuItem,
            Sub(f)
                ' Three saves in turn: with an empty box, with the taken 班02, and then with the
                ' new name.
                f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("班01")
                f.Button1.PerformClick()
                f.TextBox1.Text = "班02"
                f.Button1.PerformClick()
                f.TextBox1.Text = "一年级1班"
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("新班级名称不能为空") And Said("班级名称【班02】已存在"))
        Assert.That(Cell(path, "select [星期一/上午1] from kczb where 班级名称='一年级1班'"), [Is].EqualTo("语文"))
        ' Three plan rows in kcjhb plus one row in bjb give 4, so every row of the class was
        ' renamed.
        Assert.That(Cell(path, "select count(*) from kcjhb where 班级='一年级1班'") + Cell(path, "select count(*) from bjb where 班级名称='一年级1班'"), [Is].EqualTo(4))
        Assert.That(Cell(path, "select [星期一/上午2] from kczbxm where 姓名='王老师'"), [Is].EqualTo("一年级1班数学"))
        Assert.That(Forms.Frm_main.ComboBox1.Text, [Is].EqualTo("一年级1班"))
    End Sub

    <Test>
    Public Sub A_changed_plan_keeps_both_timetables_and_the_counts_in_step()
        Dim db As New Class1 With {.path_kb = path}
        db.MdbMyUpdata("insert into jsxmb(教师姓名,简码) values('新老师','xls')")
        Use(Of 排课系统.Frm_bjkcbg)(Forms.MDIParent1.班级课程异动ToolStripMenuItem,
            Sub(f)
                f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("班01")
                ' Column 4 holds the already placed hours; 语文 shows "1" for its Monday period.
                Assert.That(f.DGV.Rows(0).Cells(4).Value, [Is].EqualTo("1"))
                f.DGV.Rows(0).Cells(1).Value = "教师2"
                f.DGV.Rows(0).Cells(2).Value = "6"
                ' Removes the third row (班会); 542 then expects Monday period 3 to be emptied.
                f.DGV.Rows.RemoveAt(2)
                f.DGV.Rows.Add("英语", "新老师", "3", "语音室")
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("保存完成"))
        Assert.That(Cell(path, "select [星期一/上午1] || '|' || [星期一/上午3] from kczb where 班级名称='班01'"), [Is].EqualTo("语文|"))
        Assert.That(Cell(path, "select [星期一/上午1] from kczbxm where 姓名='教师2'"), [Is].EqualTo("班01语文"))
        Assert.That(Cell(path, "select [星期一/上午1] from kczbxm where 姓名='教师1'"), [Is].EqualTo(""))
        ' Each row reads 序号, course, teacher, weekly hours and placed hours. "1语文教师261" keeps its
        ' one placed hour under the new teacher, and the new 英语 row starts with 0.
        Assert.That(Rows(path, "select 序号 || 开设课程 || 任课教师 || 周课时 || 已排课时 from kcjhb where 班级='班01' order by 序号").Rows.Cast(Of DataRow).Select(Function(r) r(0)), [Is].EqualTo({"1语文教师261", "2数学王老师41", "3英语新老师30"}))
        Assert.That(Cell(path, "select count(*) from kczbxm where 姓名='新老师'"), [Is].EqualTo(1))
        Assert.That(Slot("星期一/上午3"), [Is].Empty)
    End Sub

    <Test>
    Public Sub A_course_given_to_a_busy_teacher_is_refused_and_nothing_changes()
        ' Gives 班02 a 语文 lesson in Monday period 2. According to the expected message, it falls to
        ' 教师2, who is therefore busy when 班01's 数学 in that period is handed over.
        ChooseClass("班02")
        Place("星期一/上午2", "语文")
        Use(Of 排课系统.Frm_bjkcbg)(Forms.MDIParent1.班级课程异动ToolStripMenuItem,
            Sub(f)
                f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("班01")
                f.DGV.Rows(1).Cells(1).Value = "教师2"
                ' Row index 2 is the third row, so the refusal names 第3行. The second click fixes
                ' the hours so that only the teacher clash remains.
                f.DGV.Rows(2).Cells(2).Value = "x"
                f.Button1.PerformClick()
                f.DGV.Rows(2).Cells(2).Value = "1"
                f.Button1.PerformClick()
            End Sub)
        Assert.That(Said("第3行的周课时必须是整数"))
        Assert.That(Said("教师2在星期一/上午2已排有课程（班02语文），不能接任数学"))
        ' After both refusals 数学 still belongs to 王老师 in the plan and in his timetable.
        Assert.That(Cell(path, "select 任课教师 from kcjhb where 班级='班01' and 开设课程='数学'"), [Is].EqualTo("王老师"))
        Assert.That(Cell(path, "select [星期一/上午2] from kczbxm where 姓名='王老师'"), [Is].EqualTo("班01数学"))
    End Sub

    <Test>
    Public Sub Hours_typed_that_are_not_a_number_are_refused_and_the_plan_can_still_be_saved()
        Use(Of 排课系统.Frm_bjkcbg)(Forms.MDIParent1.班级课程异动ToolStripMenuItem,
            Sub(f)
                f.ComboBox1.SelectedIndex = f.ComboBox1.Items.IndexOf("班01")
                For Each typed As String In {"x3", "6"}
                    ' Each value is typed into the open editing control without ending the edit,
                    ' so saving must pick up text still being edited.
                    f.DGV.CurrentCell = f.DGV.Rows(0).Cells(2)
                    f.DGV.BeginEdit(True)
                    f.DGV.EditingControl.Text = typed
                    f.Button1.PerformClick()
                    ' After "x3" is refused the stored hours keep their original 5.
                    If typed = "x3" Then Assert.That(Cell(path, "select 周课时 from kcjhb where 班级='班01' and 开设课程='语文'"), [Is].EqualTo(5))
                Next
            End Sub)
        ' From the refusal on, exactly two messages follow in order, the refusal and then the
        ' successful save of 6.
        Assert.That(Messages.Skip(Messages.IndexOf("第1行的周课时必须是整数！")), [Is].EqualTo({"第1行的周课时必须是整数！", "保存完成！"}))
        Assert.That(Cell(path, "select 周课时 from kcjhb where 班级='班01' and 开设课程='语文'"), [Is].EqualTo(6))
    End Sub
End Class
