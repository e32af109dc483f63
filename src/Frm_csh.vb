''' <summary>
''' Builds a weekly timetable layout and saves it as a new Jet timetable database. The settings come
''' from the form's day checkboxes and period radio buttons, and the school details come from the
''' text boxes. Button1_Click rebuilds the DataTable tb_1 behind grid db_1 as one row per chosen day
''' and one Boolean column per period; the user ticks which slots hold lessons. Button4_Click_1
''' validates the grid, creates the database file through cls_kbjg and writes its tables. It then
''' saves the layout as comma-separated text in structure.srt. On the next load, Frm_csh_Load reads
''' that file, restores the controls and replays Button1_Click, so the previously ticked slots
''' reappear.
''' </summary>
Public Class Frm_csh
    ''' <summary>
    ''' Table bound to db_1; it is emptied and rebuilt on every Button1_Click rather than replaced.
    ''' </summary>
    Dim tb_1 As New DataTable()
    ''' <summary>
    ''' Helper used here through path_kb, MdbMyUpdata, db_recordset and db_conn to create and fill
    ''' the new timetable file.
    ''' </summary>
    Dim cls_kbjg As New Class1
    Private Sub Frm_csh_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        '默认课表信息设置
        TextBox2.Text = Date.Now.Year
        ' Months 1–7 count as the spring term and 8–12 as autumn; for example, month 7 gives 春季学期
        ' and month 8 gives 秋季学期.
        If Date.Now.Month >= 1 And Date.Now.Month <= 7 Then
            TextBox3.Text = "春季学期"
        Else
            TextBox3.Text = "秋季学期"
        End If
        '默认课表结构读取
        ' Before the first structure is saved there is no file, and the defaults stand.
        If Not IO.File.Exists(Application.StartupPath & "\structure.srt") Then Exit Sub
        ' The fields are positional and follow the order written in Button4_Click_1: 0 school, 1
        ' year, 2 term, 3 date, 4 days, 5–8 one radio text per group, 9 ticked slots. Only fields
        ' 0 and 4–9 are read back.
        Dim [structure] As String = IO.File.ReadAllText(Application.StartupPath & "\structure.srt").Trim
        If [structure] = "" Then
            Exit Sub
        End If
        Dim structure_split() As String
        structure_split = [structure].Split(",")
        TextBox1.Text = structure_split(0)
        '读取排课选定课时
        Dim structure_k As String
        structure_k = structure_split(4)
        ' Field 4 is the texts of the checked day boxes joined with no separator, so a substring
        ' test is enough: "星期一" is found in "星期一星期二星期三" and that box is checked.
        For Each checkbox1 As CheckBox In GroupBox1.Controls
            If structure_k.IndexOf(checkbox1.Text) >= 0 Then
                checkbox1.Checked = True
            Else
                checkbox1.Checked = False
            End If
        Next
        For Each radiobutton1 As RadioButton In GroupBox2.Controls
            ' Exact match, since field 5 holds the text of at most one checked radio button in
            ' GroupBox2; fields 6–8 do the same for GroupBox3–5.
            If radiobutton1.Text = structure_split(5) Then
                radiobutton1.Checked = True
            Else
                radiobutton1.Checked = False
            End If
        Next
        For Each radiobutton1 As RadioButton In GroupBox3.Controls
            If radiobutton1.Text = structure_split(6) Then
                radiobutton1.Checked = True
            Else
                radiobutton1.Checked = False
            End If
        Next
        For Each radiobutton1 As RadioButton In GroupBox4.Controls
            If radiobutton1.Text = structure_split(7) Then
                radiobutton1.Checked = True
            Else
                radiobutton1.Checked = False
            End If
        Next
        For Each radiobutton1 As RadioButton In GroupBox5.Controls
            If radiobutton1.Text = structure_split(8) Then
                radiobutton1.Checked = True
            Else
                radiobutton1.Checked = False
            End If
        Next
        '引用创建结构方法
        Button1.PerformClick()
        '读取排课结构,自动选中退出前选中的排课时间
        System.Threading.Thread.Sleep(1000)
        ' Field 9 joins day name and column name for each ticked slot. For example, "星期一上午1星期二下午2"
        ' sets the 星期一 row's 上午1 cell and the 星期二 row's 下午2 cell.
        Dim structure_z As String = structure_split(9)
        For structure_x As Integer = 0 To db_1.RowCount - 1
            ' Column 0 is the day name, so slot columns start at 1.
            For structure_l As Integer = 1 To db_1.ColumnCount - 1
                If structure_z.IndexOf(db_1.Rows(structure_x).Cells(0).Value & db_1.Columns(structure_l).Name) >= 0 Then
                    ' -1 is Visual Basic's numeric True, so the Boolean cell shows as ticked;
                    ' Button4_Click_1 later finds these cells with both "= -1" and ToString
                    ' "True".
                    db_1.Rows(structure_x).Cells(structure_l).Value = -1
                End If
            Next
        Next
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Columns are cleared too, because the columns below are added again by name and a
        ' duplicate name cannot be added to a DataTable.
        tb_1.Clear()
        tb_1.Rows.Clear()
        tb_1.Columns.Clear()
        ' The first column holds the day name and is the only String column; every period column
        ' after it is Boolean.
        tb_1.Columns.Add("星期", Type.GetType("System.String"))
        '添加早自习
        If rb_1.Checked = True Then
            tb_1.Columns.Add("早自习1", Type.GetType("System.Boolean"))
        End If
        If rb_2.Checked = True Then
            ' rb_1 gives one morning self-study column and rb_2 gives two. If neither is checked,
            ' no such column is added.
            For i As Integer = 1 To 2
                tb_1.Columns.Add("早自习" & i, Type.GetType("System.Boolean"))
            Next
        End If
        '添加上午
        If rb_z_2.Checked = True Then
            For i As Integer = 1 To 2
                tb_1.Columns.Add("上午" & i, Type.GetType("System.Boolean"))
            Next
        End If
        If rb_z_3.Checked = True Then
            For i As Integer = 1 To 3
                tb_1.Columns.Add("上午" & i, Type.GetType("System.Boolean"))
            Next
        End If
        If rb_z_4.Checked = True Then
            For i As Integer = 1 To 4
                tb_1.Columns.Add("上午" & i, Type.GetType("System.Boolean"))
            Next
        End If
        '添加下午
        If rb_x_2.Checked = True Then
            For i As Integer = 1 To 2
                tb_1.Columns.Add("下午" & i, Type.GetType("System.Boolean"))
            Next
        End If
        If rb_x_3.Checked = True Then
            For i As Integer = 1 To 3
                tb_1.Columns.Add("下午" & i, Type.GetType("System.Boolean"))
            Next
        End If
        If rb_x_4.Checked = True Then
            For i As Integer = 1 To 4
                tb_1.Columns.Add("下午" & i, Type.GetType("System.Boolean"))
            Next
        End If
        '添加晚自习
        If rb_w_1.Checked = True Then
            For i As Integer = 1 To 1
                tb_1.Columns.Add("晚自习" & i, Type.GetType("System.Boolean"))
            Next
        End If
        If rb_w_2.Checked = True Then
            For i As Integer = 1 To 2
                tb_1.Columns.Add("晚自习" & i, Type.GetType("System.Boolean"))
            Next
        End If
        If rb_w_3.Checked = True Then
            For i As Integer = 1 To 3
                tb_1.Columns.Add("晚自习" & i, Type.GetType("System.Boolean"))
            Next
        End If
        ' Rows follow the order Sunday to Saturday whatever order the boxes were ticked in. With
        ' no day checked the grid has no rows, which Button4_Click_1 rejects.
        If chk_week_0.Checked = True Then tb_1.Rows.Add("星期日")
        If chk_week_1.Checked = True Then tb_1.Rows.Add("星期一")
        If chk_week_2.Checked = True Then tb_1.Rows.Add("星期二")
        If chk_week_3.Checked = True Then tb_1.Rows.Add("星期三")
        If chk_week_4.Checked = True Then tb_1.Rows.Add("星期四")
        If chk_week_5.Checked = True Then tb_1.Rows.Add("星期五")
        If chk_week_6.Checked = True Then tb_1.Rows.Add("星期六")
        db_1.DataSource = tb_1
        ' Every slot starts at 0 (False), so each cell holds a Boolean rather than an empty value
        ' before the counting and "= True" tests in Button4_Click_1.
        For structure_x As Integer = 0 To db_1.RowCount - 1
            For structure_l As Integer = 1 To db_1.ColumnCount - 1
                db_1.Rows(structure_x).Cells(structure_l).Value = 0
            Next
        Next
        '预加载已选课表结构
        If Not IO.File.Exists(Application.StartupPath & "\structure.srt") Then Exit Sub
        Dim [structure] As String = IO.File.ReadAllText(Application.StartupPath & "\structure.srt").Trim
        If [structure] = "" Then
            Exit Sub
        End If
        Dim structure_split() As String
        structure_split = [structure].Split(",")
        System.Threading.Thread.Sleep(1000)
        '读取排课结构,自动选中退出前选中的排课时间
        Dim structure_z As String = structure_split(9)
        For structure_x As Integer = 0 To db_1.RowCount - 1
            For structure_l As Integer = 1 To db_1.ColumnCount - 1
                If structure_z.IndexOf(db_1.Rows(structure_x).Cells(0).Value & db_1.Columns(structure_l).Name) >= 0 Then
                    db_1.Rows(structure_x).Cells(structure_l).Value = -1
                End If
            Next
        Next
    End Sub

    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        '判断开发授权
        If Len(TextBox1.Text.Trim) < 4 Then
            MsgBox("学校名称必须大于4个汉字", 0, "结构未生成！")
            Exit Sub
        End If
        If IO.File.Exists(Application.StartupPath & "\permission.bin") Then
            If yn_hf(TextBox1.Text.Trim) Then
                MsgBox("谢谢您使用正版，你可以使用所有功能", 1, "谢谢！")
            Else
                ' Style 4 is Yes/No and 7 is No. Only an explicit No stops the save; in the other
                ' two cases a message is shown and the save goes on.
                If MsgBox("学校名称与授权不符，部分功能将受到限制,是否继续。", 4, "谢谢！") = 7 Then Exit Sub
            End If
        Else
            MsgBox("此学校未被授权，部分功能将受到限制。", 1, "谢谢！")
        End If
        '检查是否生成了课表
        If db_1.RowCount <= 0 Then
            MsgBox("课表结构未生成，请设置课表结构和填写课表信息并按【生成】按钮", MsgBoxStyle.OkCancel, "结构未生成！")
            Exit Sub
        End If
        '检查是否排课时间全为0
        Dim cha As Integer = 0
        For structure_x As Integer = 0 To db_1.RowCount - 1
            For structure_l As Integer = 1 To db_1.ColumnCount - 1
                ' cha becomes the number of lesson units per week. For example, 5 days with 8
                ' ticked slots each gives 40, shown as "40/周" in the confirmation.
                If db_1.Rows(structure_x).Cells(structure_l).Value.ToString = "True" Then cha += 1
            Next
        Next
        If cha = 0 Then
            MsgBox("课表结构排课时数为0，请勾选排课课时单元！", MsgBoxStyle.OkCancel, "结构未生成！")
            Exit Sub
        End If
        Dim but As Integer = MsgBox("课表结构排课时数为:" & cha & "/周，是否正确？", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, "请核对")
        If but = MsgBoxResult.No Then Exit Sub

        '保存课表结构写入文件
        SFD1.Filter = "课表文件文件|*.ctb|All files|*.*"
        ' The default file name joins school, year, term and the date text, with the date in
        ' parentheses.
        SFD1.FileName = TextBox1.Text & TextBox2.Text & TextBox3.Text & "(" & DateTimePicker1.Text & ")"
        SFD1.Title = "保存到"
        If SFD1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Cursor = Cursors.WaitCursor
            Dim s1 As String
            s1 = SFD1.FileName
            If System.IO.File.Exists(s1) Then
                ' An existing file at the chosen path is sent to the recycle bin, because ADOX
                ' Catalog.Create needs a path with no file at it.
                My.Computer.FileSystem.DeleteFile(s1, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If
            Dim cat As New ADOX.Catalog()
            ' The timetable is a Jet 4.0 database even though it is saved with the .ctb extension.
            cat.Create("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & s1)
            ' The catalog's own connection is closed, and cls_kbjg then works on the file through
            ' path_kb.
            cat.ActiveConnection.Close()
            cls_kbjg.path_kb = s1
            Dim sql_create As String
            '创建课表节点表
            sql_create = "Create TABLE [kbjg]([星期] TEXT(50))"
            cls_kbjg.MdbMyUpdata(sql_create)
            ' kbjg gets one BIT column per slot column, added in grid order, so its field indexes
            ' match the grid's column indexes.
            For structure_i As Integer = 1 To db_1.Columns.Count - 1
                sql_create = "alter table [kbjg] add column [" & db_1.Columns(structure_i).Name & "] BIT"
                cls_kbjg.MdbMyUpdata(sql_create)
            Next

            Dim sql_rs As ADODB.Recordset = cls_kbjg.db_recordset("select * from kbjg")
            For structure_z As Integer = 0 To db_1.RowCount - 1
                sql_rs.AddNew()
                For structure_l As Integer = 0 To db_1.ColumnCount - 1
                    ' Field index structure_l refers to the same column as grid column
                    ' structure_l, because kbjg was built in that order with 星期 at index 0.
                    sql_rs.Update(structure_l, db_1.Rows(structure_z).Cells(structure_l).Value)
                Next
                sql_rs.UpdateBatch()
            Next
            sql_create = "Create TABLE [xxxx]([学校名称] TEXT(50),[学年] text(50),[学期] text(50),[执行时间] text(50))"
            cls_kbjg.MdbMyUpdata(sql_create)
            ' Single quotes are doubled so that the text can sit inside the SQL string literals.
            cls_kbjg.MdbMyUpdata("insert into xxxx(学校名称,学年,学期,执行时间) values('" & TextBox1.Text.Replace("'", "''") & "','" & TextBox2.Text.Replace("'", "''") & "','" & TextBox3.Text.Replace("'", "''") & "','" & DateTimePicker1.Text.Replace("'", "''") & "')")
            '创建课程总表
            sql_create = "Create TABLE [kczb]([班级名称] TEXT(100))"

            cls_kbjg.MdbMyUpdata(sql_create)
            '创建课程总表行政
            sql_create = "Create TABLE [kczbxm]([姓名] TEXT(20))"
            cls_kbjg.MdbMyUpdata(sql_create)
            ' Only ticked slots become columns, named day/period such as "星期一/上午1". kczb and
            ' kczbxm therefore get the same columns in the same order, one per weekly lesson unit
            ' counted above.
            For structure_r As Integer = 0 To db_1.RowCount - 1
                For structure_c As Integer = 1 To db_1.ColumnCount - 1
                    If db_1.Rows(structure_r).Cells(structure_c).Value = True Then
                        Dim col_name As String = db_1.Rows(structure_r).Cells(0).Value & "/" & db_1.Columns(structure_c).Name
                        '创建课程总表列
                        sql_create = "alter table [kczb] add column [" & col_name & "] TEXT(100)"
                        cls_kbjg.MdbMyUpdata(sql_create)
                        sql_create = "alter table [kczbxm] add column [" & col_name & "] TEXT(100)"
                        cls_kbjg.MdbMyUpdata(sql_create)
                    End If
                Next
            Next
            '创建课程计划表
            sql_create = "Create TABLE [kcjhb]([序号] int,[班级] TEXT(50),[开设课程] text(50),[任课教师] text(50),[周课时] int,[已排课时] int,[场地限制] text(50),[自动排课设置] text,[占位系数] Numeric)"
            cls_kbjg.MdbMyUpdata(sql_create)
            '创建班级表
            sql_create = "Create TABLE [bjb] ([班级名称] TEXT(50),[班主任姓名] text(50),[年级] text(50),[教室] text(50))"
            cls_kbjg.MdbMyUpdata(sql_create)
            '创建教师表
            sql_create = "Create TABLE [jsxmb] ([教师姓名] TEXT(50),[简码] text(50))"
            cls_kbjg.MdbMyUpdata(sql_create)
            '创建课表班级异位状态
            sql_create = "Create TABLE [kczbbjjd] ([班级名称] TEXT(50),[节点] Text)"
            cls_kbjg.MdbMyUpdata(sql_create)
            '创建课表教师异位状态
            sql_create = "Create TABLE [kczbxmjd] ([姓名] TEXT(50),[节点] Text)"
            cls_kbjg.MdbMyUpdata(sql_create)
            '创建自动排课历史
            sql_create = "Create TABLE [zdpk] ([教师姓名] TEXT(50),[星期] Text(50),[节次] TEXT(50),[课程] TEXT(50),[班级] TEXT(50),[顺序号] int,[时段] TEXT(50))"
            cls_kbjg.MdbMyUpdata(sql_create)
            ' The helper's connection is closed once every table has been created.
            cls_kbjg.db_conn.Close()
            ' path_open receives the new file's path before Frm_main is shown.
            path_open = SFD1.FileName
            '记录课表排课日,排课节数到系统结构
            Dim structure_k As String = ""
            ' The checked day texts are joined with no separator; this is the format that the
            ' substring test in Frm_csh_Load expects.
            For Each checkBox1 As CheckBox In GroupBox1.Controls
                If checkBox1.Checked Then structure_k = structure_k & checkBox1.Text
            Next
            Dim structure_kz As String = ""
            ' Radio buttons in one group box allow at most one checked, so each of these strings
            ' is a single text or empty.
            For Each radiobtn As RadioButton In GroupBox2.Controls
                If radiobtn.Checked Then structure_kz = structure_kz & radiobtn.Text
            Next
            Dim structure_kw As String = ""
            For Each radiobtn As RadioButton In GroupBox3.Controls
                If radiobtn.Checked Then structure_kw = structure_kw & radiobtn.Text
            Next
            Dim structure_kx As String = ""
            For Each radiobtn As RadioButton In GroupBox4.Controls
                If radiobtn.Checked Then structure_kx = structure_kx & radiobtn.Text
            Next
            Dim structure_kwz As String = ""
            For Each radiobtn As RadioButton In GroupBox5.Controls
                If radiobtn.Checked Then structure_kwz = structure_kwz & radiobtn.Text
            Next
            Dim [structure] As String = ""

            For structure_x As Integer = 0 To db_1.RowCount - 1
                For structure_l As Integer = 1 To db_1.ColumnCount - 1
                    ' This finds the ticked cells, because True compares equal to -1 here. Day and
                    ' column names are joined with no "/" to match the search in Frm_csh_Load.
                    If db_1.Rows(structure_x).Cells(structure_l).Value = -1 Then
                        [structure] = [structure] & db_1.Rows(structure_x).Cells(0).Value & db_1.Columns(structure_l).Name
                    End If
                Next
            Next
            ' The field order must match the indexes read in Frm_csh_Load. The file is overwritten
            ' only after the database has been created.
            Dim str As String = TextBox1.Text & "," & TextBox2.Text & "," & TextBox3.Text & "," & DateTimePicker1.Text & "," & structure_k & "," & structure_kz & "," & structure_kw & "," & structure_kx & "," & structure_kwz & "," & [structure]
            IO.File.WriteAllText(Application.StartupPath & "\structure.srt", str)
            Cursor = Cursors.Default
            MsgBox("创建完成，你需录入排课数据，并确认排课数据后才能排课!")
            ' Frm_main's default instance is opened as an MDI child at the top-left corner, and
            ' this form then closes.
            Frm_main.MdiParent = MDIParent1
            Frm_main.Show()
            Frm_main.Width = 1350
            Frm_main.Height = 850
            Frm_main.Left = 0
            Frm_main.Top = 0
            Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For structure_x As Integer = 0 To db_1.Rows.Count - 1
            For structure_l As Integer = 1 To db_1.Columns.Count - 1
                ' Ticks every slot in every day row, leaving the day-name column untouched.
                db_1.Rows(structure_x).Cells(structure_l).Value = True
            Next
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        For structure_x As Integer = 0 To db_1.Rows.Count - 1
            For structure_l As Integer = 1 To db_1.Columns.Count - 1
                ' Clears every slot. Button4_Click_1 then counts 0 and refuses to save.
                db_1.Rows(structure_x).Cells(structure_l).Value = False
            Next
        Next
    End Sub
End Class
