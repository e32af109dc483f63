''' <summary>Start, 新建, 打开, 另存为 and 关闭.</summary>
<TestFixture>
Public Class StartTests
    <SetUp>
    Public Sub Reset()
        CloseAll()
    End Sub

    <Test>
    Public Sub Start_records_todays_date_and_offers_only_new_and_open()
        Dim k() As Byte = IO.File.ReadAllBytes(IO.Path.Combine(Application.StartupPath, "tomato.ico"))
        ' The eight bytes are joined as decimal text. This matches the 8-character yyyyMMdd value
        ' only if each byte is a digit 0–9, since any byte of 10 or more adds two or three
        ' characters.
        Assert.That(String.Concat(k.Skip(108).Take(8)), [Is].EqualTo(Now.ToString("yyyyMMdd")))
        Dim m = Forms.MDIParent1
        ' With no timetable open, only new and open are enabled, in the menu and on the toolbar.
        Assert.That({m.ToolStripMenuItem2.Enabled, m.打开ToolStripMenuItem.Enabled, m.ToolStripButton3.Enabled, m.ToolStripButton1.Enabled}, Has.All.True)
        Assert.That({m.关闭ToolStripMenuItem.Enabled, m.ToolStripMenuItem6.Enabled, m.班级课程设置ToolStripMenuItem.Enabled, m.生成课表ToolStripMenuItem.Enabled, m.教师主控视图ToolStripMenuItem.Enabled, m.自动排课ToolStripMenuItem.Enabled, m.异常中断修复ToolStripMenuItem.Enabled}, Has.All.False)
    End Sub

    <Test>
    Public Sub New_timetable_holds_every_table_and_opens_the_timetable_screen()
        Dim path As String = Create(IO.Path.Combine(Dir, "new.ctb"), "新建测试中学")
        ' Both messages must have been shown during creation.
        Assert.That(Said("此学校未被授权") And Said("课表结构排课时数为:36/周"))
        Dim tables = Rows(path, "select name from sqlite_master where type='table'").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString)
        ' EquivalentTo ignores order but requires exactly these ten tables.
        Assert.That(tables, [Is].EquivalentTo({"kbjg", "xxxx", "kczb", "kczbxm", "kcjhb", "bjb", "jsxmb", "kczbbjjd", "kczbxmjd", "zdpk"}))
        Assert.That(Rows(path, "select * from kbjg").Rows.Count, [Is].EqualTo(6))
        ' 37 columns: 班级名称 plus one per period of the 36-period week.
        Assert.That(Rows(path, "select * from kczb").Columns.Count, [Is].EqualTo(37))
        Assert.That(Forms.Frm_main.Label1.Text, [Is].EqualTo("新建测试中学课程表"))
        ' The saved structure starts with the school name followed by a comma.
        Assert.That(IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "structure.srt")), Does.StartWith("新建测试中学,"))
        Assert.That(Forms.MDIParent1.班级课程设置ToolStripMenuItem.Enabled And Forms.MDIParent1.生成课表ToolStripMenuItem.Enabled)
    End Sub

    <Test>
    Public Sub New_starts_without_a_saved_structure_and_refuses_a_school_name_under_four_characters()
        ' Deleting the saved structure makes 新建 start from defaults.
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "structure.srt"))
        Dim days As Integer = 0
        ' The handler is registered before the menu click that opens Frm_csh.
        UI.When(Of 排课系统.Frm_csh)(
            Sub(f)
                ' "一中" is two characters, under the four required.
                f.TextBox1.Text = "一中"
                f.Button1.PerformClick()
                ' The row count is read before Button4 is pressed and the form is closed.
                days = f.db_1.RowCount
                f.Button4.PerformClick()
                f.Close()
            End Sub)
        Forms.MDIParent1.ToolStripMenuItem2.PerformClick()
        Assert.That(days, [Is].EqualTo(6))
        Assert.That(Said("学校名称必须大于4个汉字"))
        ' A refused name never shows the timetable screen.
        Assert.That(Forms.Frm_main.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub Open_shows_the_school_and_lists_and_remembers_the_folder()
        Dim path As String = Make("open")
        Assert.That(Said("学校名称与授权不符或未获取授权"))
        Dim f = Forms.Frm_main
        Assert.That(f.Label1.Text, [Is].EqualTo("测试第一中学课程表"))
        Assert.That(f.TextBox1.Text, Does.EndWith("学期"))
        ' Classes are compared in order, and teachers below without order.
        Assert.That(f.ComboBox1.Items.Cast(Of Object).Select(Function(x) x.ToString), [Is].EqualTo({"班01", "班02", "班03"}))
        Assert.That(f.ComboBox2.Items.Cast(Of Object).Select(Function(x) x.ToString), [Is].EquivalentTo({"教师1", "教师2", "教师3", "王老师"}))
        ' Backslashes become slashes, so the remembered folder compares equal to Dir whatever the
        ' separator.
        Assert.That(IO.File.ReadAllText(IO.Path.Combine(Application.StartupPath, "spath.txt")).Replace("\", "/"), [Is].EqualTo(Dir))
    End Sub

    <Test>
    Public Sub Save_as_copies_and_close_resets_the_menus()
        Dim path As String = Make("saveas", confirm:=False)
        Dim copy As String = IO.Path.Combine(Dir, "saveas-copy.ctb")
        ' Deleting first means a copy left from an earlier run cannot pass the byte comparison.
        IO.File.Delete(copy)
        ' The save-dialog answer must be set before the menu click that shows the dialog.
        UI.FileAnswer(Forms.MDIParent1.sfd1, copy)
        Forms.MDIParent1.ToolStripMenuItem6.PerformClick()
        Assert.That(IO.File.ReadAllBytes(copy), [Is].EqualTo(IO.File.ReadAllBytes(path)))
        Forms.MDIParent1.关闭ToolStripMenuItem.PerformClick()
        Assert.That(Forms.MDIParent1.ToolStripMenuItem2.Enabled And Forms.MDIParent1.打开ToolStripMenuItem.Enabled And Not Forms.MDIParent1.关闭ToolStripMenuItem.Enabled)
        Assert.That(Application.OpenForms.OfType(Of 排课系统.Frm_main).Any(), [Is].False)
    End Sub

    <Test>
    Public Sub Toolbar_opens_and_closes_a_timetable()
        Dim path As String = Make("toolbar")
        ' Closing after Make makes the toolbar open the file from the no-timetable state.
        CloseAll()
        UI.FileAnswer(Forms.MDIParent1.OFD1, path)
        Forms.MDIParent1.ToolStripButton1.PerformClick()
        ' Polls until the screen is visible instead of assuming it appears immediately after the
        ' click.
        Assert.That(UI.WaitFor(Function() Forms.Frm_main.Visible), "timetable screen")
        Assert.That(Forms.MDIParent1.ToolStripButton6.Enabled And Not Forms.MDIParent1.ToolStripButton1.Enabled And Forms.MDIParent1.ToolStripMenuItem9.Enabled And Forms.MDIParent1.ToolStripMenuItem8.Enabled)
        Forms.MDIParent1.ToolStripButton6.PerformClick()
        Assert.That(Application.OpenForms.OfType(Of 排课系统.Frm_main).Any(), [Is].False)
        Assert.That(Forms.MDIParent1.ToolStripButton1.Enabled And Forms.MDIParent1.ToolStripButton3.Enabled)
        ' After closing, both timetable-only items must be disabled again.
        Assert.That(Forms.MDIParent1.ToolStripMenuItem9.Enabled Or Forms.MDIParent1.ToolStripMenuItem8.Enabled, [Is].False, "课表结构异动 and 排课未完成名单")
    End Sub
End Class
