' Shows one class's timetable and one teacher's timetable as two grids, a grid of buttons and a
' grid of text boxes, and edits both against an Access database through ADODB. Load reads the kbjg
' layout table and creates one button and one teacher box per cell, naming them "day/field" and
' "day/field/教师". It records the selectable cells in str_fileds, and every later handler finds its
' controls by those names. Choosing a class fills the buttons from its kczb row and the plan grid
' from kcjhb, and choosing a teacher fills the boxes from that teacher's kczbxm row. A right-click
' makes a slot current and opens the GroupBox1 menu, from which a plan row can be assigned, the
' lesson cancelled, or a swap started that completes on the next left-click.
Imports ADODB
Public Class Frm_main

#Region "变量定义"
    ''' <summary>
    ''' Reads kbjg. Load uses it to build the grid, and the two Excel exports reassign it to read
    ''' kbjg again for the sheet layout.
    ''' </summary>
    Dim cls_kbjg As Class1

    Dim cls_xxxx As Class1
    Dim cla_kczb As Class1

    ''' <summary>
    ''' Scratch references that Load uses while it creates each slot's button and teacher box. After
    ''' Load they only point at the last controls made.
    ''' </summary>
    Dim clr_kb_i As Button
    Dim clr_text_js As TextBox
    Dim clr_bj_ks As Integer()
    ''' <summary>
    ''' The color a slot button had before the pointer entered it, restored by MouseLeave.
    ''' clr_kb_i_Click overwrites it with LightCoral, so the clicked slot and its teacher box keep
    ''' that highlight after the pointer leaves.
    ''' </summary>
    Dim color_b As Color
    ''' <summary>
    ''' Name and text of the slot last right-clicked, e.g. "A/2". dgv_kc_Click assigns into this
    ''' slot and Button3_Click cancels its lesson. Both look the name up as a control, so a
    ''' right-click must come first.
    ''' </summary>
    Dim str_crl_name As String = ""
    Dim str_clr_text As String
    ''' <summary>
    ''' The current class's kczb row, opened when ComboBox1 changes. dgv_kc_Click and Button3_Click
    ''' close it, reopen it and write single fields through it, so a class must be selected before
    ''' either runs.
    ''' </summary>
    Dim re_bjkb As Recordset
    ''' <summary>
    ''' Index of the plan row last assigned by dgv_kc_Click. A right-click on an empty slot selects
    ''' this row again.
    ''' </summary>
    Dim index_dgv_curr As Integer
    Dim str_bnt_curr As String
    ''' <summary>
    ''' The slot button last right-clicked. It gets a flat green border while the menu is open, and
    ''' Button2, an assignment or a cancel sets it back to the standard style.
    ''' </summary>
    Dim bnt_curr As Button

    '=============拖动窗体控件=====================================
    Private m_bMoveControl As Boolean
    Private m_bSizeControl As Boolean
    ''' <summary>
    ''' Pointer position inside GroupBox1 at the left mouse-down. MouseMove keeps the pointer on
    ''' this same point of the box while dragging.
    ''' </summary>
    Private m_MoveX As Short
    Private m_MoveY As Short
    Private m_SizeY As Short
    '=============end=====================================================
    Private str_s_js_name As String
    Private str_s_clr_name As String
    Private str_s_clr_text As String
    Private str_s_jb_name As String
    ''' <summary>
    ''' True from Button7 until the next left-click on a slot, which then performs the swap. A
    ''' right-click or a click on the form background turns it off and restores the cursor.
    ''' </summary>
    Private yn_move As Boolean = False
#End Region

    ''' <summary>
    ''' Doubles every apostrophe so the value can sit inside a single-quoted SQL literal.
    ''' Concatenating "" first turns Nothing into an empty string. For example, O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function sql_str(ByVal str_value As Object) As String
        Return Replace(str_value & "", "'", "''")
    End Function

    ''' <summary>
    ''' Refreshes the plan grid each time the form gains focus, so counts changed elsewhere show up
    ''' here.
    ''' </summary>
    Private Sub Frm_main_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Call display_kc()
    End Sub

    ''' <summary>
    ''' A click on the bare form closes the slot menu and leaves move mode, so a swap can be
    ''' abandoned without choosing a target.
    ''' </summary>
    Private Sub Frm_main_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        GroupBox1.Visible = False
        If yn_move Then
            yn_move = False
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Everything else depends on this setup. Each handler finds its controls by the names given
    ''' here and walks str_fileds, so the layout follows the kbjg found in path_open at load time.
    ''' </summary>
    Private Sub Frm_main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cls_kbjg = New Class1
        cls_kbjg.path_kb = path_open
        str_fileds = ""
        Me.Text = path_open
        Dim cls_re As Recordset
        cls_re = cls_kbjg.db_recordset("select * from kbjg")
        ' Header row: for each kbjg field, one disabled button at y=90 and one disabled box at
        ' y=400, labelled with the field name. x is i*100+20, so the fourth field (i=3) sits at
        ' x=320.
        For i = 0 To cls_re.Fields.Count - 1

            clr_kb_i = New Button
            clr_text_js = New TextBox
            clr_text_js.Multiline = True

            clr_kb_i.Location = New Point(i * 100 + 20, 90)
            clr_text_js.Location = New Point(i * 100 + 20, 400)
            clr_text_js.Text = cls_re.Fields(i).Name
            clr_kb_i.Text = cls_re.Fields(i).Name
            clr_kb_i.Width = 100
            clr_kb_i.Height = 30
            clr_text_js.Width = 100
            clr_text_js.Height = 30
            clr_kb_i.Enabled = False
            clr_kb_i.BackColor = Color.BurlyWood
            clr_text_js.Enabled = False
            clr_text_js.BackColor = Color.BurlyWood

            Me.Controls.Add(clr_kb_i)
            Me.Controls.Add(clr_text_js)

        Next
        cls_re.MoveFirst()

        ' One row of slots per kbjg record. Column 0 shows the 星期 value and can never be selected.
        ' Other cells are enabled only where the stored value is -1, and only those are appended
        ' to str_fileds as "day/field,". The trailing comma is why every loop over
        ' str_fileds.Split stops at Length-2: "A/1,A/2," splits into three items, the last one
        ' empty.
        Do While Not cls_re.EOF
            For j = 0 To cls_re.Fields.Count - 1
                clr_kb_i = New Button
                clr_text_js = New TextBox
                clr_text_js.Multiline = True
                If j = 0 Then
                    clr_kb_i.Enabled = False
                    clr_text_js.Enabled = False
                    clr_kb_i.BackColor = Color.BurlyWood
                    clr_text_js.BackColor = Color.BurlyWood
                    clr_kb_i.Text = cls_re.Fields("星期").Value
                    clr_text_js.Text = cls_re.Fields("星期").Value
                Else
                    If cls_re.Fields(j).Value = -1 Then
                        clr_kb_i.Enabled = True
                        clr_text_js.Enabled = True
                        clr_kb_i.BackColor = Color.White
                        clr_text_js.BackColor = Color.White
                        str_fileds = str_fileds & cls_re.Fields("星期").Value & "/" & cls_re.Fields(j).Name & ","
                    Else
                        clr_kb_i.Enabled = False
                        clr_text_js.Enabled = False
                        clr_kb_i.BackColor = Color.Wheat
                        clr_text_js.BackColor = Color.Wheat
                    End If
                End If
                ' The names tie a slot to its database columns. kczb and kczbxm are read with
                ' these same "day/field" strings as field names, and the teacher box adds "/教师".
                clr_kb_i.Name = cls_re.Fields("星期").Value & "/" & cls_re.Fields(j).Name
                clr_text_js.Name = cls_re.Fields("星期").Value & "/" & cls_re.Fields(j).Name & "/" & "教师"
                ' Rows stack 30 px apart, starting at y=120 for buttons and y=430 for boxes, using
                ' the 1-based AbsolutePosition. The second record's cell in column 3 lands at
                ' (320, 150) and its box at (320, 460).
                clr_kb_i.Location = New Point(j * 100 + 20, (cls_re.AbsolutePosition - 1) * 30 + 120)
                clr_text_js.Location = New Point(j * 100 + 20, (cls_re.AbsolutePosition - 1) * 30 + 430)
                clr_kb_i.Width = 100
                clr_kb_i.Height = 30
                clr_text_js.Width = 100
                clr_text_js.Height = 30
                clr_text_js.ReadOnly = True

                Me.Controls.Add(clr_kb_i)
                Me.Controls.Add(clr_text_js)

                ' Only cells in data rows get handlers, so the header buttons and boxes stay
                ' inert.
                AddHandler clr_kb_i.Click, AddressOf clr_kb_i_Click   '************************添加控件事件************************
                AddHandler clr_kb_i.MouseEnter, AddressOf clr_kb_i_MouseEnter
                AddHandler clr_kb_i.MouseLeave, AddressOf clr_kb_i_MouseLeave
                AddHandler clr_kb_i.MouseDown, AddressOf clr_kb_i_MouseDown
                AddHandler clr_text_js.Click, AddressOf clr_text_js_Click
            Next
            cls_re.MoveNext()
        Loop

        ' Places the side panels just right of the last grid column. With 8 kbjg fields they start
        ' at x=830.
        GroupBox2.Left = cls_re.Fields.Count * 100 + 30
        GroupBox2.Top = 30 + 60
        GroupBox3.Left = cls_re.Fields.Count * 100 + 30
        GroupBox3.Top = 400


        WindowState = FormWindowState.Maximized

        ' Reads the school record: the name feeds the title and the authorization check, and the
        ' term and date fields feed the export headers.
        cls_xxxx = New Class1
        cls_xxxx.path_kb = path_open
        Dim re_xxxx As Recordset
        re_xxxx = cls_xxxx.db_recordset("select * from xxxx")
        re_xxxx.MoveFirst()
        Label1.Text = re_xxxx.Fields("学校名称").Value & "课程表"
        str_xxmc = re_xxxx.Fields("学校名称").Value
        ' hfyz keeps this result for the whole session. The class selector, Button6 and Button1
        ' consult it, while Button4 and Button5 call yn_hf again.
        hfyz = yn_hf(str_xxmc)
        If Not hfyz Then
            MsgBox("学校名称与授权不符或未获取授权，功能将受限！", MsgBoxStyle.Exclamation, "警告！")
        End If
        Me.TextBox1.Text = re_xxxx.Fields("学年").Value & re_xxxx.Fields("学期").Value
        Me.TextBox2.Text = re_xxxx.Fields("执行时间").Value


        cls_xxxx = New Class1
        cls_xxxx.path_kb = path_open
        ' Fills the class selector and the teacher selector. 公共 is left out of the teacher list,
        ' so ComboBox2 never names it.
        CB_add(ComboBox1, cls_xxxx.MdbMytab("select 班级名称 from kczb order by 班级名称"), True)

        cls_xxxx = New Class1
        cls_xxxx.path_kb = path_open
        CB_add(ComboBox2, cls_xxxx.MdbMytab("select 姓名 from kczbxm where 姓名<>'公共' order by 姓名"), True)
        '----------------------------------------------------------------------------------list 排课信息---------------------------------------------------------------------------------------------------


        Dim re_kczb As Recordset

        cla_kczb = New Class1
        cla_kczb.path_kb = path_open
        ' With no kczb rows, the setup and entry commands of MDIParent1 are enabled and the
        ' scheduling, adjustment and export commands are disabled. Once kczb has rows, the setup
        ' entries lock and the others open.
        re_kczb = cla_kczb.db_recordset("select * from kczb")
        If re_kczb.RecordCount < 1 Then
            MDIParent1.ToolStripMenuItem4.Enabled = True
            MDIParent1.班级课程设置ToolStripMenuItem.Enabled = True
            MDIParent1.排课教师录入ToolStripMenuItem.Enabled = True
            MDIParent1.班级课程录入ToolStripMenuItem.Enabled = True
            MDIParent1.生成课表ToolStripMenuItem.Enabled = True
            MDIParent1.教师主控视图ToolStripMenuItem.Enabled = False
            MDIParent1.班级异动ToolStripMenuItem.Enabled = False
            MDIParent1.教师姓名修改ToolStripMenuItem.Enabled = False
            MDIParent1.班级课程异动ToolStripMenuItem.Enabled = False
            MDIParent1.ToolStripMenuItem9.Enabled = False
            MDIParent1.排课数据确认取消ToolStripMenuItem.Enabled = False ''1214
            MDIParent1.ToolStripMenuItem2.Enabled = False ''1208
            MDIParent1.ToolStripMenuItem6.Enabled = True
            MDIParent1.关闭ToolStripMenuItem.Enabled = True

            MDIParent1.ToolStripButton3.Enabled = False
            MDIParent1.ToolStripButton1.Enabled = False
            MDIParent1.ToolStripButton6.Enabled = False
            MDIParent1.ToolStripButton4.Enabled = False
            MDIParent1.ToolStripButton2.Enabled = True
            MDIParent1.ToolStripButton5.Enabled = False
            MDIParent1.ToolStripButton6.Enabled = True
            MDIParent1.ToolStripButton8.Enabled = False

            MDIParent1.自动排课ToolStripMenuItem.Enabled = False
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
            MDIParent1.ToolStripMenuItem8.Enabled = False

        Else

            MDIParent1.ToolStripMenuItem4.Enabled = True
            MDIParent1.班级课程设置ToolStripMenuItem.Enabled = False
            MDIParent1.排课教师录入ToolStripMenuItem.Enabled = False
            MDIParent1.班级课程录入ToolStripMenuItem.Enabled = False
            MDIParent1.生成课表ToolStripMenuItem.Enabled = False
            MDIParent1.教师主控视图ToolStripMenuItem.Enabled = True
            MDIParent1.ToolStripMenuItem9.Enabled = True
            MDIParent1.班级异动ToolStripMenuItem.Enabled = True
            MDIParent1.教师姓名修改ToolStripMenuItem.Enabled = True
            MDIParent1.班级课程异动ToolStripMenuItem.Enabled = True
            MDIParent1.排课数据确认取消ToolStripMenuItem.Enabled = True ''1214
            MDIParent1.ToolStripMenuItem6.Enabled = True


            MDIParent1.ToolStripButton3.Enabled = False
            MDIParent1.ToolStripButton1.Enabled = False
            MDIParent1.ToolStripButton6.Enabled = True
            MDIParent1.ToolStripButton4.Enabled = True
            MDIParent1.ToolStripButton2.Enabled = False
            MDIParent1.ToolStripButton5.Enabled = True
            MDIParent1.ToolStripButton8.Enabled = True

            MDIParent1.自动排课ToolStripMenuItem.Enabled = True
            MDIParent1.异常中断修复ToolStripMenuItem.Enabled = True
            MDIParent1.导出班级课程总表ToolStripMenuItem.Enabled = True
            MDIParent1.导出教师课程一览表ToolStripMenuItem.Enabled = True
            MDIParent1.ToolStripMenuItem3.Enabled = True
            MDIParent1.导出班级课程计划表ToolStripMenuItem.Enabled = True
            MDIParent1.导出教师任课情况表ToolStripMenuItem.Enabled = True
            MDIParent1.导出教师课程打印表ToolStripMenuItem.Enabled = True
            MDIParent1.ToolStripMenuItem7.Enabled = True
            MDIParent1.导出班级课程打印表ToolStripMenuItem.Enabled = True
            MDIParent1.导出班级课程打印表按节点表ToolStripMenuItem.Enabled = True
            MDIParent1.ToolStripMenuItem8.Enabled = True
        End If

        ' Fills the plan grid for whatever ComboBox1 holds after CB_add.
        Call display_kc()


    End Sub

    ''' <summary>
    ''' Left-click on a class slot. It highlights and counts every slot of the current class that
    ''' holds the same course, shows that course's teacher in ComboBox2, and highlights that
    ''' teacher's boxes for this class and course. In move mode it then swaps this slot with the
    ''' stored source slot.
    ''' </summary>
    Private Sub clr_kb_i_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim clr_kbi As Button
        Dim str_f() As String
        Dim clr_fs As Integer = 0
        clr_kbi = sender
        GroupBox1.Visible = False
        str_f = str_fileds.Split(",")
        color_b = Color.LightCoral
        Label6.Text = "当前课程：" & clr_kbi.Text
        ' A match needs non-empty text, so clicking an empty slot clears every highlight and
        ' counts 0.
        For i = 0 To str_f.Length - 2
            If Controls.Item(str_f(i)).Text = clr_kbi.Text And Controls.Item(str_f(i)).Text <> "" Then
                Controls.Item(str_f(i)).BackColor = Color.LightCoral
                clr_fs = clr_fs + 1
            Else
                Controls.Item(str_f(i)).BackColor = Color.White
            End If

        Next
        Label7.Text = "已排：" & clr_fs

        Dim js_name As String
        ' The teacher comes from the class plan kcjhb, looked up by class and course. For an empty
        ' slot js_name is left unset.
        If Not clr_kbi.Text = "" Then
            Dim cls As New Class1
            Dim cls_re As Recordset
            cls.path_kb = path_open
            cls_re = cls.db_recordset("select * from kcjhb where 班级='" & sql_str(ComboBox1.Text) & "' and 开设课程='" & sql_str(clr_kbi.Text) & "'")
            js_name = cls_re.Fields("任课教师").Value.ToString
            cls.db_conn.Close()
            ComboBox2.Text = js_name
        End If

        ' Teacher boxes hold the class name followed by the course, e.g. "一班语文" for class 一班 and
        ' course 语文, so the match compares against ComboBox1.Text & course.
        For i = 0 To str_f.Length - 2
            If Controls.Item(str_f(i) & "/教师").Text = ComboBox1.Text & clr_kbi.Text And Controls.Item(str_f(i)).Text <> "" Then
                Controls.Item(str_f(i) & "/教师").BackColor = Color.LightCoral
            Else
                Controls.Item(str_f(i) & "/教师").BackColor = Color.White
            End If
        Next

        ' Swap. clr_kbi is the target, and the str_s_* fields describe the source stored at the
        ' right-click. Both teacher checks run before any write, so a refusal leaves the database
        ' unchanged.
        If yn_move Then
            Dim mycon As New ADODB.Connection()
            Dim myrs As ADODB.Recordset
            mycon.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)

            ' Swap writes go through their own Jet connection on path_open, using client-side
            ' recordsets with batch locking, so each Update is only stored when UpdateBatch runs.
            myrs = New Recordset
            myrs.CursorLocation = CursorLocationEnum.adUseClient
            myrs.Open("select * from kczbxm where 姓名='" & sql_str(str_s_js_name) & "'", mycon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
            ' The source teacher must be free at the target slot, or the moved lesson would clash
            ' with their own timetable. A 公共 lesson has no teacher row.
            If str_s_js_name <> "公共" AndAlso myrs.Fields(clr_kbi.Name).Value <> "" Then
                MsgBox("该教师此课时已排有课程，不能对调！", MsgBoxStyle.OkOnly)
                Me.Cursor = Cursors.Default
                yn_move = False
                mycon.Close()
                Exit Sub
            End If

            ' Only an occupied target has a teacher to move back. For an empty target, ComboBox2
            ' was not changed and still names an unrelated teacher, so it must not be checked or
            ' written. Nor is a 公共 target's, which has no teacher row.
            If clr_kbi.Text <> "" And js_name <> "公共" Then
                myrs = New Recordset
                myrs.CursorLocation = CursorLocationEnum.adUseClient
                myrs.Open("select * from kczbxm where 姓名='" & sql_str(ComboBox2.Text) & "'", mycon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
                If myrs.Fields(str_s_clr_name).Value <> "" Then
                    Me.Cursor = Cursors.Default
                    yn_move = False
                    MsgBox("源位置已排有目标位置教师的课程，不能对调！", MsgBoxStyle.OkOnly)
                    mycon.Close()
                    Exit Sub
                End If
            End If

            ' Exchanges the two course names in the class's kczb row. For example, if source A/1
            ' holds 语文 and target B/3 holds 数学, afterwards B/3 holds 语文 and A/1 holds 数学.
            myrs = New Recordset
            myrs.CursorLocation = CursorLocationEnum.adUseClient
            myrs.Open("select * from kczb where 班级名称='" & sql_str(ComboBox1.Text) & "'", mycon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
            myrs.Update(clr_kbi.Name, str_s_clr_text)
            myrs.Update(str_s_clr_name, clr_kbi.Text)
            myrs.UpdateBatch(AffectEnum.adAffectAll)

            ' The source teacher moves into the target slot and leaves the source slot. In the
            ' example, the 语文 teacher's row gets B/3 set to class & 语文 and A/1 emptied.
            myrs = New Recordset
            myrs.CursorLocation = CursorLocationEnum.adUseClient
            myrs.Open("select * from kczbxm where 姓名='" & sql_str(str_s_js_name) & "'", mycon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
            If str_s_js_name <> "公共" Then
                myrs.Update(clr_kbi.Name, ComboBox1.Text & str_s_clr_text)
                myrs.Update(str_s_clr_name, "")
                myrs.UpdateBatch(AffectEnum.adAffectAll)
            End If
            ' The target teacher, read again from ComboBox2, moves the other way: A/1 becomes
            ' class & 数学 and B/3 is emptied. For an empty target, no second teacher row is
            ' touched.
            If Not clr_kbi.Text = "" And js_name <> "公共" Then
                myrs = New Recordset
                myrs.CursorLocation = CursorLocationEnum.adUseClient
                myrs.Open("select * from kczbxm where 姓名='" & sql_str(ComboBox2.Text) & "'", mycon, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
                myrs.Update(str_s_clr_name, ComboBox1.Text & clr_kbi.Text)
                myrs.Update(clr_kbi.Name, "")
                myrs.UpdateBatch(AffectEnum.adAffectAll)
            End If
            myrs.Close()
            mycon.Close()
            ' The grid changes only after the writes, behind a two-second wait cursor. Then the
            ' two button texts are exchanged to match kczb, and the teacher grid is reloaded for
            ' ComboBox2's teacher.
            Me.Cursor = Cursors.WaitCursor
            System.Threading.Thread.Sleep(2000)
            Me.Cursor = Cursors.Default
            Me.Controls.Item(str_s_clr_name).Text = clr_kbi.Text
            clr_kbi.Text = str_s_clr_text

            ComboBox2_SelectedIndexChanged(Nothing, Nothing)
            Me.Cursor = Cursors.Default
            yn_move = False
        End If
    End Sub

    ''' <summary>
    ''' Hover highlight for a slot and the teacher box at the same grid position. Only the button's
    ''' earlier color is saved, and on leave both controls get that color back.
    ''' </summary>
    Private Sub clr_kb_i_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clr_kbi As Button
        clr_kbi = sender
        color_b = clr_kbi.BackColor
        clr_kbi.BackColor = Color.LightGreen
        Controls.Item(clr_kbi.Name & "/教师").BackColor = Color.LightGreen
    End Sub

    Private Sub clr_kb_i_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim clr_kbi As Button
        clr_kbi = sender
        clr_kbi.BackColor = color_b
        Controls.Item(clr_kbi.Name & "/教师").BackColor = color_b
    End Sub

    ''' <summary>
    ''' Loads a class. Without authorization, entries from index 10 on lock the plan grid so no
    ''' lesson can be assigned to them, though the grid still fills. On Error Resume Next makes any
    ''' failing statement fall through to the next one.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        Dim cls_re As DataTable
        If hfyz = False And ComboBox1.SelectedIndex >= 10 Then
            MsgBox("非授权用户，只能排前十位教师的课程！排课面板锁定", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "非授权用户")
            dgv_kc.Enabled = False
        Else
            dgv_kc.Enabled = True
        End If


        Dim cls_jg As New Class1
        Dim js_zxs As Integer = 0
        cls_jg.path_kb = path_open
        ' re_bjkb keeps this class's row open for later writes. Empty or null fields show as blank
        ' slots, and the rest are counted as 已排.
        re_bjkb = cls_jg.db_recordset("select * from kczb where 班级名称='" & sql_str(ComboBox1.Text) & "'")
        Dim str_fls() As String = str_fileds.Split(",")
        For i = 0 To str_fls.Length - 2
            If IsDBNull(re_bjkb.Fields(str_fls(i)).Value) = True Or re_bjkb.Fields(str_fls(i)).Value = "" Then
                Me.Controls.Item(str_fls(i)).Text = ""

            Else
                Me.Controls.Item(str_fls(i)).Text = re_bjkb.Fields(str_fls(i)).Value
                js_zxs = js_zxs + 1
            End If
        Next

        Label9.Text = "当前班级：" & ComboBox1.Text
        Label8.Text = "已排：" & js_zxs

        cls_jg = New Class1
        cls_jg.path_kb = path_open
        ' Same plan query as display_kc, ordered by 序号.
        cls_re = cls_jg.MdbMytab("select 开设课程,任课教师,周课时,已排课时,场地限制 from kcjhb where 班级='" & sql_str(ComboBox1.Text) & "' order by 序号")
        TbToDgv(dgv_kc, cls_re)

    End Sub

    ''' <summary>
    ''' A right-click opens the slot menu. It records the slot and shows its teacher, and it clears
    ''' the previous border through crl_back before marking this slot green. Cancel (Button3) and
    ''' move (Button7) are enabled only for an occupied slot.
    ''' </summary>
    Private Sub clr_kb_i_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim clr_kbi As Button
        On Error Resume Next
        clr_kbi = sender
        If e.Button = Windows.Forms.MouseButtons.Right Then

            str_crl_name = clr_kbi.Name
            str_clr_text = clr_kbi.Text
            Dim js_name As String = ComboBox2.Text
            If clr_kbi.Text <> "" Then
                Dim cls As New Class1
                Dim cls_re As Recordset
                cls.path_kb = path_open
                cls_re = cls.db_recordset("select * from kcjhb where 班级='" & sql_str(ComboBox1.Text) & "' and 开设课程='" & sql_str(clr_kbi.Text) & "'")
                js_name = cls_re.Fields("任课教师").Value.ToString
                cls.db_conn.Close()
                ComboBox2.Text = js_name
                Button7.Enabled = True
            Else
                Button7.Enabled = False
            End If

            Call crl_back()
            bnt_curr = clr_kbi
            bnt_curr.FlatStyle = FlatStyle.Flat
            bnt_curr.FlatAppearance.BorderSize = 2
            bnt_curr.FlatAppearance.BorderColor = System.Drawing.Color.SpringGreen
            GroupBox1.Visible = True
            Call display_kc()

            If clr_kbi.Text = "" Then
                Button3.Enabled = False
            Else
                Button3.Enabled = True
            End If

            ' Selects the plan rows whose course matches this slot. For an empty slot it selects
            ' the row last assigned instead.
            If Not clr_kbi.Text = "" Then
                For i = 0 To dgv_kc.Rows.Count - 1
                    If dgv_kc.Rows(i).Cells(0).Value = clr_kbi.Text Then
                        dgv_kc.Rows(i).Selected = True
                    Else
                        dgv_kc.Rows(i).Selected = False
                    End If
                Next
            Else
                dgv_kc.Rows(index_dgv_curr).Selected = True
                If Not index_dgv_curr = 0 Then

                    dgv_kc.CurrentRow().Selected = False
                End If
            End If

            ' The menu opens 30 px below the slot's top, which is just under the 30 px button.
            GroupBox1.Top = clr_kbi.Top + 30
            GroupBox1.Left = clr_kbi.Left
            GroupBox1.Text = "选择课程（" & str_crl_name & "）"

            ' Snapshot of the swap source. It is taken on every right-click, so the swap source is
            ' always the last right-clicked slot. Its teacher is the plan's, as ComboBox2 lists no 公共.
            str_s_js_name = js_name
            str_s_clr_name = clr_kbi.Name
            str_s_clr_text = clr_kbi.Text
            str_s_jb_name = ComboBox1.Text
            ' A right-click during move mode ends it, so this slot becomes the next swap source.
            If yn_move = True Then
                yn_move = False
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Closes the menu without changes and removes the current slot's border.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        GroupBox1.Visible = False
        bnt_curr.FlatStyle = FlatStyle.Standard
    End Sub

    ''' <summary>
    ''' Assigns the clicked plan row's course to the right-clicked slot. It refuses an occupied
    ''' slot, a course whose 已排课时 has reached 周课时 (e.g. 4 of 4), and, for a teacher other than 公共, a
    ''' slot already used in that teacher's kczbxm row. It then writes the teacher's row, the
    ''' class's kczb row and the plan's count, in that order.
    ''' </summary>
    Private Sub dgv_kc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv_kc.Click
        If Not Controls.Item(str_crl_name).Text = "" Then
            MsgBox("此课时单元已排有课程，请先取消课程！", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "请取消课程！")
        Else
            If dgv_kc.CurrentRow.Cells("已排课时").Value >= dgv_kc.CurrentRow.Cells("周课时").Value Then
                MsgBox("该课程已排课时等于周课时数，不能再排课此课程！", MsgBoxStyle.Critical, "课时已排完！")
            Else
                Dim cls_re As Recordset
                Dim cls_jg As Class1
                cls_jg = New Class1
                cls_jg.path_kb = path_open
                cls_re = cls_jg.db_recordset("select * from kczbxm where 姓名='" & sql_str(dgv_kc.CurrentRow.Cells(1).Value) & "'")
                If Trim(dgv_kc.CurrentRow.Cells(1).Value) = "公共" Then
                    cls_jg.db_conn.Close()
                Else
                    ' A cell counts as free if its text is empty. It then receives class & course,
                    ' the form that the teacher grid and the swap both expect.
                    If cls_re.Fields(str_crl_name).Value.ToString = "" OrElse cls_re.Fields(str_crl_name).Value = Nothing Then
                        cls_re.Update(str_crl_name, ComboBox1.Text & dgv_kc.CurrentRow.Cells(0).Value)
                        cls_re.UpdateBatch(AffectEnum.adAffectAll)
                        cls_re.Close()
                        cls_jg.db_conn.Close()
                    Else
                        MsgBox("该教师此课时单元已排有课程（" & cls_re.Fields(str_crl_name).Value & ")，该课时单元不能排该课程！")
                        cls_jg.db_conn.Close()
                        Exit Sub
                    End If

                End If
                ' Saved so that a later right-click on an empty slot selects this row again.
                index_dgv_curr = dgv_kc.CurrentRow().Index

                Controls.Item(str_crl_name).Text = dgv_kc.CurrentRow.Cells(0).Value
                Controls.Item(str_crl_name).BackColor = Color.White

                ' Reopened before writing, so the single-field update goes to this class's row as
                ' it now stands.
                re_bjkb.Close()
                re_bjkb.Open()
                re_bjkb.Update(str_crl_name, dgv_kc.CurrentRow.Cells(0).Value)
                re_bjkb.UpdateBatch()

                cls_jg = New Class1
                cls_jg.path_kb = path_open
                cls_re = cls_jg.db_recordset("select * from kcjhb where 班级='" & sql_str(ComboBox1.Text) & "' and 开设课程='" & sql_str(dgv_kc.CurrentRow.Cells(0).Value) & "'")
                ' 已排课时 goes up by one. Button3_Click makes the matching decrement.
                cls_re.Update("已排课时", cls_re.Fields("已排课时").Value + 1)
                cls_re.UpdateBatch(AffectEnum.adAffectAll)
                cls_re.Close()
                cls_jg.db_conn.Close()
                ' Shows the assigned teacher and recounts: n counts the filled class slots and nn1
                ' the filled boxes of that teacher.
                ComboBox2.Text = dgv_kc.CurrentRow.Cells(1).Value

                Dim cls_add As Class1
                cls_add = New Class1
                cls_add.path_kb = path_open
                Dim cls_re2 As Recordset
                cls_re2 = cls_add.db_recordset("select * from kczbxm where 姓名='" & sql_str(ComboBox2.Text) & "'")
                Dim n As Integer
                n = 0

                Dim nn1 As Integer = 0

                Dim str_fls() As String = str_fileds.Split(",")
                For i = 0 To str_fls.Length - 2
                    If IsDBNull(cls_re2.Fields(str_fls(i)).Value) = True Then
                        Me.Controls.Item(str_fls(i) & "/教师").Text = ""
                    Else
                        Me.Controls.Item(str_fls(i) & "/教师").Text = cls_re2.Fields(str_fls(i)).Value
                    End If
                    If Not Controls.Item(str_fls(i)).Text = "" Then
                        n = n + 1
                    End If
                    If Not Controls.Item(str_fls(i) & "/教师").Text = "" Then
                        nn1 = nn1 + 1
                    End If
                Next

                Label8.Text = "已排：" & n
                Label11.Text = "已排：" & nn1

                GroupBox1.Visible = False
                bnt_curr.FlatStyle = FlatStyle.Standard

            End If
        End If

    End Sub

    ''' <summary>
    ''' Cancels the lesson in the right-clicked slot, undoing dgv_kc_Click: 已排课时 drops by one, the
    ''' slot is cleared in the grid and in kczb, and the teacher's cell is cleared. MouseDown
    ''' enables this button only when the slot has text.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim cls_jg As New Class1
        cls_jg.path_kb = path_open
        Dim cls_re As Recordset
        Dim js_name As String
        ' The plan row is found by class and the slot's stored text, and its teacher decides whose
        ' kczbxm cell is cleared.
        cls_re = cls_jg.db_recordset("select * from kcjhb where 班级='" & sql_str(ComboBox1.Text) & "' and 开设课程='" & sql_str(str_clr_text) & "'")
        cls_re.Update("已排课时", cls_re.Fields("已排课时").Value - 1)
        cls_re.UpdateBatch(AffectEnum.adAffectAll)
        js_name = cls_re.Fields("任课教师").Value
        Controls.Item(str_crl_name).Text = ""

        re_bjkb.Close()
        re_bjkb.Open()
        re_bjkb.Update(str_crl_name, "")
        re_bjkb.UpdateBatch()

        cls_jg.db_conn.Close()

        Dim cls_re1 As Recordset

        ' A 公共 lesson has no teacher row to clear.
        If js_name <> "公共" Then
            cls_re1 = cls_jg.db_recordset("select * from kczbxm where 姓名='" & sql_str(js_name) & "'")

            cls_re1.Update(str_crl_name, "")
            cls_re1.UpdateBatch(AffectEnum.adAffectAll)
            cls_re1.Close()
            cls_jg.db_conn.Close()
        End If


        ' Reloads ComboBox2's teacher into the boxes. MouseDown set ComboBox2 to this lesson's
        ' teacher, so the cleared cell is what shows.
        Dim cls_add As Class1
        cls_add = New Class1
        cls_add.path_kb = path_open
        Dim cls_re2 As Recordset
        cls_re2 = cls_add.db_recordset("select * from kczbxm where 姓名='" & sql_str(ComboBox2.Text) & "'")
        Dim n As Integer
        n = 0

        Dim nn1 As Integer = 0

        Dim str_fls() As String = str_fileds.Split(",")
        For i = 0 To str_fls.Length - 2
            If IsDBNull(cls_re2.Fields(str_fls(i)).Value) = True Then
                Me.Controls.Item(str_fls(i) & "/教师").Text = ""
            Else
                Me.Controls.Item(str_fls(i) & "/教师").Text = cls_re2.Fields(str_fls(i)).Value
            End If
            If Not Controls.Item(str_fls(i)).Text = "" Then
                n = n + 1
            End If
            If Not Controls.Item(str_fls(i) & "/教师").Text = "" Then
                nn1 = nn1 + 1
            End If
        Next

        Label8.Text = "已排：" & n
        Label11.Text = "已排：" & nn1
        GroupBox1.Visible = False
        bnt_curr.FlatStyle = FlatStyle.Standard

    End Sub

    ''' <summary>
    ''' Reloads the plan grid for the current class. MouseDown calls it so that 已排课时 is current
    ''' before an assignment is made.
    ''' </summary>
    Private Sub display_kc()
        Dim cls_jg As New Class1
        cls_jg.path_kb = path_open
        Dim cls As DataTable
        cls = cls_jg.MdbMytab("select 开设课程,任课教师,周课时,已排课时,场地限制 from kcjhb where 班级='" & sql_str(ComboBox1.Text) & "' order by 序号")
        TbToDgv(dgv_kc, cls)
    End Sub

    ''' <summary>
    ''' Returns every selectable slot button to the standard style, removing the green border left
    ''' by an earlier right-click.
    ''' </summary>
    Private Sub crl_back()
        Dim str_fls() As String = str_fileds.Split(",")
        Dim bnt_b As Button

        For i = 0 To str_fls.Length - 2
            bnt_b = Controls.Item(str_fls(i))
            bnt_b.FlatStyle = FlatStyle.Standard
        Next
    End Sub

    ''' <summary>
    ''' Loads one teacher's kczbxm row into the boxes. Empty or null cells show blank and the rest
    ''' count as 已排. The swap also calls it directly with Nothing arguments.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        On Error Resume Next

        Dim cls_add As Class1
        cls_add = New Class1
        cls_add.path_kb = path_open
        Dim cls_re As Recordset
        cls_re = cls_add.db_recordset("select * from kczbxm where 姓名='" & sql_str(ComboBox2.Text) & "'")
        Dim str_fls() As String = str_fileds.Split(",")
        Dim js_zxs As Integer = 0
        For i = 0 To str_fls.Length - 2
            If IsDBNull(cls_re.Fields(str_fls(i)).Value) = True Or cls_re.Fields(str_fls(i)).Value = "" Then
                Me.Controls.Item(str_fls(i) & "/教师").Text = ""
            Else
                Me.Controls.Item(str_fls(i) & "/教师").Text = cls_re.Fields(str_fls(i)).Value
                js_zxs = js_zxs + 1
            End If

        Next
        cls_add.db_conn.Close()
        Label10.Text = "当前教师：" & ComboBox2.Text
        Label11.Text = "已排：" & js_zxs
    End Sub

    ''' <summary>
    ''' Highlights every teacher box with the same non-empty text as the clicked box, i.e. the same
    ''' class and course, and shows how many there are.
    ''' </summary>
    Private Sub clr_text_js_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim str_f() As String
        Dim cls_say As Integer = 0
        Dim clr_text As TextBox
        clr_text = sender
        str_f = str_fileds.Split(",")
        For i = 0 To str_f.Length - 2
            If Controls.Item(str_f(i) & "/教师").Text = clr_text.Text And Controls.Item(str_f(i) & "/教师").Text <> "" Then
                Controls.Item(str_f(i) & "/教师").BackColor = Color.LightCoral
                cls_say = cls_say + 1
            Else
                Controls.Item(str_f(i) & "/教师").BackColor = Color.White
            End If
        Next
        Label13.Text = "当前课程：" & clr_text.Text
        Label12.Text = "已排：" & cls_say
    End Sub

    '****下面是实现控件拖动，1013加****
    Private Sub GroupBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseDown
        ' Remembers where in the box the left button went down, so that dragging moves the box by
        ' the pointer's travel.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_bMoveControl = True
            m_MoveX = e.X
            m_MoveY = e.Y
        End If
    End Sub
    Private Sub GroupBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_bMoveControl = False
            m_bSizeControl = False
        End If
    End Sub
    ''' <summary>
    ''' e.X and e.Y are relative to the box. If it was pressed at (10,5) and the pointer is now at
    ''' (14,5), the box moves 4 px right, which puts the pointer back on (10,5) inside it.
    ''' </summary>
    Private Sub GroupBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox1.MouseMove
        Dim p As New Point
        If e.Button = Windows.Forms.MouseButtons.Left And m_bMoveControl Then
            p.X = CType(sender, Control).Location.X + (e.X - m_MoveX)
            p.Y = CType(sender, Control).Location.Y + (e.Y - m_MoveY)
            CType(sender, Control).Location = p
        End If

    End Sub
    '****拖动代码结束****

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Without authorization, only the first ten classes (indices 0 to 9) can be printed. The
        ' choice of the class grid is passed to Frm_print through the shared str_print_pass.
        If Not yn_hf(str_xxmc) And ComboBox1.SelectedIndex > 9 Then
            MsgBox("未授权用户，只能打印前10班级的课表！")
        Else
            str_print_pass = "班级"
            Frm_print.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' The same limit as Button4, applied to teachers, with 教师 passed to the print dialog.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If Not yn_hf(str_xxmc) And ComboBox2.SelectedIndex > 9 Then
            MsgBox("未授权用户，只能打印前10位教师的课表！")
        Else
            str_print_pass = "教师"
            Frm_print.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Exports the class grid as shown on screen to a new visible Excel workbook. The sheet has a
    ''' merged title row and a merged info row, then kbjg's field names as headers, then one row per
    ''' kbjg record, then a timestamp row.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If hfyz = False And ComboBox1.SelectedIndex > 9 Then
            MsgBox("未授权用户，只能打印前10位班级的课表！")
        Else
            Dim myexc As Microsoft.Office.Interop.Excel.Application
            Dim DyWbk As Microsoft.Office.Interop.Excel.Workbook
            Dim DySht As Microsoft.Office.Interop.Excel.Worksheet
            Dim cls_re As Data.DataTable

            myexc = CreateObject("excel.application")
            DyWbk = myexc.Workbooks.Add
            DySht = myexc.Sheets(1)
            myexc.Visible = True

            cls_kbjg = New Class1
            cls_kbjg.path_kb = path_open
            cls_re = cls_kbjg.MdbMytab("select * from kbjg ")

            DySht.Cells(1, 1) = Label1.Text

            '--------------------------------设第一行-----------------------------

            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").HorizontalAlignment = 3
            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").MergeCells = True
            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").Font.Size = 18
            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").Font.Name = "黑体"

            '-------------------------------------------------------------------

            '--------------------------------设第二行----------------------------

            DySht.Cells(2, 1) = "  班级：" & ComboBox1.Text & "       " & "学年学期：" & TextBox1.Text & "    " & "执行时间:" & TextBox2.Text
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").HorizontalAlignment = 1
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").MergeCells = True
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").Font.Size = 14
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").Font.Name = "宋体"

            '-------------------------------------------------------------------
            Dim i As Integer
            For i = 0 To cls_re.Columns.Count - 1 '******************************设标题*******************************************
                DySht.Cells(3, i + 1) = cls_re.Columns(i).ColumnName
                DySht.Cells(3, i + 1).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                DySht.Cells(3, i + 1).Font.Size = 10
            Next
            '*******************************************************************************
            Dim i2 As Integer
            Dim i3 As Integer
            For i2 = 0 To cls_re.Rows.Count - 1 '*****************************************填充数据****************************************
                For i3 = 0 To cls_re.Columns.Count - 1
                    '--------------------------------解决分隔符的方法之一----------------------------
                    DySht.Cells(i2 + 4, i3 + 1) = Controls.Item(cls_re.Rows(i2).Item(0) & "/" & cls_re.Columns(i3).ColumnName).Text
                    DySht.Cells(i2 + 4, i3 + 1).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    DySht.Cells(i2 + 4, i3 + 1).WrapText = True
                    DySht.Cells(i2 + 4, i3 + 1).Font.Size = 10
                    '-------------------------------------------------------------------
                Next
            Next
            '*******************************************************************************
            DySht.Cells(cls_re.Rows.Count + 4, 1) = "打印时间：" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            DySht.Cells(cls_re.Rows.Count + 4, 1).Font.Size = 10
            '----------------*******************设置页面*******************------------------------
            With DySht.PageSetup
                .PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
                .LeftMargin = 20
                .RightMargin = 20
                .TopMargin = 20
                .BottomMargin = 20
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
            End With
            '----------------*******************end*******************------------------------

            myexc.Rows("1:" & (cls_re.Rows.Count + 4)).Select()
            myexc.Selection.RowHeight = 49.5
            myexc.Selection.ColumnWidth = 12.13
        End If
    End Sub

    ''' <summary>
    ''' The same export for the teacher boxes, with "/教师" appended to each control name, a portrait
    ''' page and smaller headings.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If hfyz = False And ComboBox2.SelectedIndex > 9 Then
            MsgBox("未授权用户，只能打印前10位教师的课表！")
        Else
            Dim myexc As Microsoft.Office.Interop.Excel.Application
            Dim DyWbk As Microsoft.Office.Interop.Excel.Workbook
            Dim DySht As Microsoft.Office.Interop.Excel.Worksheet
            Dim cls_re As Data.DataTable

            myexc = CreateObject("excel.application")
            DyWbk = myexc.Workbooks.Add
            DySht = myexc.Sheets(1)
            myexc.Visible = True

            cls_kbjg = New Class1
            cls_kbjg.path_kb = path_open
            cls_re = cls_kbjg.MdbMytab("select * from kbjg ")

            DySht.Cells(1, 1) = Label1.Text

            '---------------------------------------设第一行--------------------------------------

            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").HorizontalAlignment = 3
            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").MergeCells = True
            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").Font.Size = 12
            DySht.Range("A1:" & Chr(cls_re.Columns.Count - 1 + 65) & "1").Font.Name = "黑体"

            '------------------------------------------------------------------------------------

            '----------------------------------设第二行----------------------------------------

            DySht.Cells(2, 1) = "  姓名：" & ComboBox2.Text & "       " & "学年学期：" & TextBox1.Text & "    " & "执行时间:" & TextBox2.Text
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").HorizontalAlignment = 1
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").MergeCells = True
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").Font.Size = 10
            DySht.Range("A2:" & Chr(cls_re.Columns.Count - 1 + 65) & "2").Font.Name = "宋体"
            '----------------------------------------------------------------------------------

            Dim i As Integer
            For i = 0 To cls_re.Columns.Count - 1
                DySht.Cells(3, i + 1) = cls_re.Columns(i).ColumnName
                DySht.Cells(3, i + 1).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                DySht.Cells(3, i + 1).Font.Size = 10
            Next
            Dim i2 As Integer
            Dim i3 As Integer
            For i2 = 0 To cls_re.Rows.Count - 1
                For i3 = 0 To cls_re.Columns.Count - 1
                    DySht.Cells(i2 + 4, i3 + 1) = Controls.Item(cls_re.Rows(i2).Item(0) & "/" & cls_re.Columns(i3).ColumnName & "/" & "教师").Text
                    DySht.Cells(i2 + 4, i3 + 1).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
                    DySht.Cells(i2 + 4, i3 + 1).WrapText = True
                    DySht.Cells(i2 + 4, i3 + 1).Font.Size = 10
                Next
            Next
            DySht.Cells(cls_re.Rows.Count + 4, 1) = "打印时间：" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            DySht.Cells(cls_re.Rows.Count + 4, 1).Font.Size = 10

            '----------------*******************设置页面*******************------------------------
            With DySht.PageSetup
                .LeftMargin = 20
                .RightMargin = 20
                .TopMargin = 20
                .BottomMargin = 20
                .Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlPortrait
            End With
            '----------------*******************end*******************------------------------

            myexc.Rows("1:" & (cls_re.Rows.Count + 4)).Select()
            myexc.Selection.RowHeight = 33
            myexc.Rows("1:" & (cls_re.Rows.Count + 4)).Select()

            myexc.Selection.Copy()
            myexc.Range("a" & (cls_re.Rows.Count + 5)).Select()
            myexc.ActiveSheet.Paste()

            myexc.Range("A1").Activate()

        End If

    End Sub

    ''' <summary>
    ''' Starts move mode. The next left-click on a slot swaps it with the slot this menu was opened
    ''' for.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        GroupBox1.Visible = False
        Me.Cursor = Cursors.SizeWE
        yn_move = True
    End Sub

    ''' <summary>
    ''' Opens the find dialog modally.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        dig_find.ShowDialog()
    End Sub
End Class
