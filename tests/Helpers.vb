<Assembly: Apartment(Threading.ApartmentState.STA)>
<Assembly: NonParallelizable>
''' <summary>
''' Puts the program's files beside the runner (the program reads them from its start folder),
''' with no permission.bin, so the program and its tests run unlicensed.
''' </summary>
<SetUpFixture>
Public Class Setup
    <OneTimeSetUp>
    Public Sub Files()
        Dim src As String = IO.Path.GetDirectoryName(GetType(Class1).Assembly.Location)
        For Each f As String In {"tomato.ico", "spath.txt", "structure.srt", "seal.bin"}
            IO.File.Copy(IO.Path.Combine(src, f), IO.Path.Combine(Application.StartupPath, f), True)
        Next
        IO.File.Delete(IO.Path.Combine(Application.StartupPath, "permission.bin"))
        UI.Start()
        Forms.MDIParent1.Show()
    End Sub
End Class

''' <summary>Timetables made through the program's own 新建 and entry steps, for the tests to work on.</summary>
Friend Module Timetable
    Public Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "kb-tests-" & Process.GetCurrentProcess().Id)
    Private template As String

    ''' <summary>新建 from the menu, with the default week (Sunday to Friday, four mornings, two afternoons).</summary>
    Public Function Create(ByVal path As String, Optional ByVal school As String = "测试第一中学") As String
        IO.Directory.CreateDirectory(Dir)
        If IO.File.Exists(path) Then IO.File.Delete(path)
        UI.When(Of 排课系统.Frm_csh)(
            Sub(f)
                f.TextBox1.Text = school
                f.Button1.PerformClick()
                f.Button2.PerformClick()
                UI.FileAnswer(f.SFD1, path)
                f.Button4.PerformClick()
            End Sub)
        Forms.MDIParent1.ToolStripMenuItem2.PerformClick()
        Assert.That(UI.WaitFor(Function() Forms.Frm_main.Visible And Forms.Frm_main.ComboBox1 IsNot Nothing), "timetable screen")
        Return path
    End Function

    ''' <summary>
    ''' A fresh copy of one new timetable with classes, teachers and plans, confirmed with 排课数据确认
    ''' when confirm is set, and open on the timetable screen. Plans: each class 语文 (its own teacher
    ''' 教师n), 数学 (王老师 for every class) and 班会 (公共).
    ''' </summary>
    Public Function Make(ByVal name As String, Optional ByVal classes As Integer = 3, Optional ByVal confirm As Boolean = True) As String
        CloseAll()
        If template Is Nothing Then
            template = Create(IO.Path.Combine(Dir, "template.ctb"))
            CloseAll()
        End If
        Dim path As String = IO.Path.Combine(Dir, name & ".ctb")
        IO.File.Copy(template, path, True)
        Dim db As New Class1 With {.path_kb = path}
        db.MdbMyUpdata("insert into jsxmb(教师姓名,简码) values('王老师','wls')")
        For i As Integer = 1 To classes
            Dim bj As String = "班" & i.ToString("00")
            db.MdbMyUpdata("insert into bjb(班级名称) values('" & bj & "')")
            db.MdbMyUpdata("insert into jsxmb(教师姓名,简码) values('教师" & i & "','js" & i & "')")
            db.MdbMyUpdata("insert into kcjhb(序号,班级,开设课程,任课教师,周课时,已排课时,场地限制) values(1,'" & bj & "','语文','教师" & i & "',5,0,'')")
            db.MdbMyUpdata("insert into kcjhb(序号,班级,开设课程,任课教师,周课时,已排课时,场地限制) values(2,'" & bj & "','数学','王老师',4,0,'')")
            db.MdbMyUpdata("insert into kcjhb(序号,班级,开设课程,任课教师,周课时,已排课时,场地限制) values(3,'" & bj & "','班会','公共',1,0,'')")
        Next
        Open(path)
        If confirm Then
            UI.When(Of 排课系统.Frm_Greate)(
                Sub(f)
                    f.Button1.PerformClick()
                    f.Close()
                End Sub)
            Forms.MDIParent1.生成课表ToolStripMenuItem.PerformClick()
            CloseAll()
            Open(path)
        End If
        Return path
    End Function

    ''' <summary>打开 from the menu.</summary>
    Public Sub Open(ByVal path As String)
        UI.FileAnswer(Forms.MDIParent1.OFD1, path)
        Forms.MDIParent1.打开ToolStripMenuItem.PerformClick()
        Assert.That(UI.WaitFor(Function() Forms.Frm_main.Visible), "timetable screen")
        Application.DoEvents()
    End Sub

    ''' <summary>Opens a window from its menu, works it, and closes it.</summary>
    Public Sub Use(Of T As Form)(ByVal menu As ToolStripMenuItem, ByVal act As Action(Of T))
        UI.When(Of T)(Sub(f)
                          act(f)
                          f.Close()
                      End Sub)
        menu.PerformClick()
    End Sub

    ''' <summary>关闭 from the menu, and every other window of the program but the main one.</summary>
    Public Sub CloseAll()
        If Forms.MDIParent1.关闭ToolStripMenuItem.Enabled Then Forms.MDIParent1.关闭ToolStripMenuItem.PerformClick()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot Forms.MDIParent1 Then f.Close()
        Next
        UI.Start()
    End Sub

    Public Function Rows(ByVal path As String, ByVal sql As String) As DataTable
        Return New Class1 With {.path_kb = path}.MdbMytab(sql)
    End Function

    Public Function Cell(ByVal path As String, ByVal sql As String) As Object
        Return Rows(path, sql).Rows(0)(0)
    End Function
End Module

Friend Module Program
    ''' <summary>The program's default form instances (My.Forms).</summary>
    Public ReadOnly Property Forms As 排课系统.My.MyProject.MyForms
        Get
            Return 排课系统.My.MyProject.Forms
        End Get
    End Property
End Module

''' <summary>The timetable screen as a user works it.</summary>
Friend Module Screen
    Public Sub ChooseClass(ByVal bj As String)
        Forms.Frm_main.ComboBox1.SelectedIndex = Forms.Frm_main.ComboBox1.Items.IndexOf(bj)
    End Sub

    ''' <summary>Right-clicks a period and picks a course from the list that pops up.</summary>
    Public Sub Place(ByVal period As String, ByVal course As String)
        RightClick(period)
        Dim dgv As DataGridView = Forms.Frm_main.dgv_kc
        dgv.CurrentCell = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value & "" = course).Cells(0)
        UI.Invoke(dgv, "OnClick", EventArgs.Empty)
    End Sub

    Public Sub RightClick(ByVal period As String)
        UI.Invoke(Forms.Frm_main.Controls(period), "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0))
    End Sub

    Public Function Slot(ByVal period As String) As String
        Return Forms.Frm_main.Controls(period).Text
    End Function
End Module
