Public Class Frm_kbjgyd
    ''' <summary>
    ''' Loads the saved kbjg table into db_1 and then sets the weekday check boxes and period-count
    ''' radio buttons to match its rows and columns.
    ''' </summary>
    Private Sub Frm_kbjgyd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim a = New Class1
        Dim tab As DataTable
        a.path_kb = path_open
        tab = a.MdbMytab("select * from kbjg")
        db_1.DataSource = tab

        ' Each control inside GroupBox1 is cast to CheckBox. A box is ticked when its Text equals
        ' the weekday value in column 0 of some row, so a weekday with no row stays unticked.
        For Each ctrl As CheckBox In GroupBox1.Controls
            For i As Integer = 0 To db_1.Rows.Count - 1
                If ctrl.Text = db_1.Rows(i).Cells(0).Value Then
                    ctrl.Checked = True
                    Exit For
                End If
            Next
        Next

        Dim old_zaowan As Integer, old_shang As Integer, old_xia As Integer, old_wan As Integer
        old_zaowan = 0 : old_shang = 0 : old_xia = 0 : old_wan = 0
        ' Column 0 holds the weekday, so counting starts at 1. Each slot column is counted by the
        ' character it contains. For example, columns 星期, 早自习1, 上午1..4, 下午1..3 and 晚自习1 give
        ' counts of 1, 4, 3 and 1.
        For j As Integer = 1 To db_1.Columns.Count - 1
            If db_1.Columns(j).Name.IndexOf("早") >= 0 Then
                old_zaowan += 1
            End If
            If db_1.Columns(j).Name.IndexOf("上") >= 0 Then
                old_shang += 1
            End If
            If db_1.Columns(j).Name.IndexOf("下") >= 0 Then
                old_xia += 1
            End If
            If db_1.Columns(j).Name.IndexOf("晚") >= 0 Then
                old_wan += 1
            End If
        Next
        ' Only counts with a matching radio button change a selection. Any other count leaves that
        ' group as it already was.
        If old_zaowan = 0 Then
            rb_0.Checked = True
        End If
        If old_zaowan = 1 Then
            rb_1.Checked = True
        End If
        If old_zaowan = 2 Then
            rb_2.Checked = True
        End If

        If old_shang = 2 Then
            rb_z_2.Checked = True
        End If
        If old_shang = 3 Then
            rb_z_3.Checked = True
        End If
        If old_shang = 4 Then
            rb_z_4.Checked = True
        End If

        If old_xia = 2 Then
            rb_x_2.Checked = True
        End If
        If old_xia = 3 Then
            rb_x_3.Checked = True
        End If
        If old_xia = 4 Then
            rb_x_4.Checked = True
        End If

        If old_wan = 0 Then
            rb_w_0.Checked = True
        End If
        If old_wan = 1 Then
            rb_w_1.Checked = True
        End If
        If old_wan = 2 Then
            rb_w_2.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Rebuilds the grid's layout from the chosen weekdays and period counts, and keeps the ticks
    ''' of any weekday/slot pair that still exists.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim all_cele As String = ""
        ' Records every ticked cell as its weekday text followed by its column name, all joined
        ' into one string. For example, ticks at Monday 上午1 and 下午2 give "星期一上午1星期一下午2".
        For a As Integer = 0 To db_1.Rows.Count - 1
            For b As Integer = 1 To db_1.Columns.Count - 1
                If db_1.Rows(a).Cells(b).Value = True Then
                    all_cele = all_cele & db_1.Rows(a).Cells(0).Value & db_1.Columns(b).Name
                End If

            Next
        Next
        Dim dtb1 As New DataTable
        dtb1.Clear()
        dtb1.Rows.Clear()
        dtb1.Columns.Clear()
        dtb1.Dispose()
        ' The string weekday column must come first, because every loop in this form treats column
        ' 0 as the row label and columns 1 and up as slots.
        dtb1.Columns.Add("星期", System.Type.GetType("System.String"))
        ' rb_0 adds no early-session column, so zero early columns is the default when neither
        ' rb_1 nor rb_2 is set.
        If rb_1.Checked = True Then dtb1.Columns.Add("早自习1", System.Type.GetType("System.Boolean"))
        If rb_2.Checked = True Then
            For a As Integer = 1 To 2
                dtb1.Columns.Add("早自习" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_z_2.Checked = True Then
            For a As Integer = 1 To 2
                dtb1.Columns.Add("上午" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_z_3.Checked = True Then
            For a As Integer = 1 To 3
                dtb1.Columns.Add("上午" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_z_4.Checked = True Then
            For a As Integer = 1 To 4
                dtb1.Columns.Add("上午" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_x_2.Checked = True Then
            For a As Integer = 1 To 2
                dtb1.Columns.Add("下午" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_x_3.Checked = True Then
            For a As Integer = 1 To 3
                dtb1.Columns.Add("下午" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_x_4.Checked = True Then
            For a As Integer = 1 To 4
                dtb1.Columns.Add("下午" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_w_1.Checked = True Then
            For a As Integer = 1 To 1
                dtb1.Columns.Add("晚自习" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_w_2.Checked = True Then
            For a As Integer = 1 To 2
                dtb1.Columns.Add("晚自习" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        If rb_w_3.Checked = True Then
            For a As Integer = 1 To 3
                dtb1.Columns.Add("晚自习" & a, System.Type.GetType("System.Boolean"))
            Next
        End If
        ' Rows are added in Sunday-to-Saturday order, whatever order they had in the previous
        ' grid.
        If chk_week_0.Checked = True Then
            dtb1.Rows.Add("星期日")
        End If
        If chk_week_1.Checked = True Then
            dtb1.Rows.Add("星期一")
        End If
        If chk_week_2.Checked = True Then
            dtb1.Rows.Add("星期二")
        End If
        If chk_week_3.Checked = True Then
            dtb1.Rows.Add("星期三")
        End If
        If chk_week_4.Checked = True Then
            dtb1.Rows.Add("星期四")
        End If
        If chk_week_5.Checked = True Then
            dtb1.Rows.Add("星期五")
        End If
        If chk_week_6.Checked = True Then
            dtb1.Rows.Add("星期六")
        End If
        ' Clearing DataSource first makes the grid drop its old columns before it binds to the new
        ' table.
        db_1.DataSource = Nothing
        db_1.DataSource = dtb1
        ' Every slot cell starts as 0, which the Boolean column stores as False, so no cell is
        ' left empty.
        For a As Integer = 0 To db_1.RowCount - 1
            For b As Integer = 1 To db_1.ColumnCount - 1
                db_1.Rows(a).Cells(b).Value = 0
            Next
        Next
        For i As Integer = 0 To db_1.RowCount - 1
            For j As Integer = 1 To db_1.ColumnCount - 1
                ' A pair found in the recorded string is set to -1, which converts to True. Slots
                ' or weekdays that are new stay False, and pairs that were removed are dropped.
                If all_cele.IndexOf(db_1.Rows(i).Cells(0).Value & db_1.Columns(j).Name) >= 0 Then
                    db_1.Rows(i).Cells(j).Value = -1
                End If
            Next
        Next
    End Sub


    ''' <summary>
    ''' Ticks every slot cell in every row and leaves the weekday column alone.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        For a As Integer = 0 To db_1.Rows.Count - 1
            For b As Integer = 1 To db_1.Columns.Count - 1
                db_1.Rows(a).Cells(b).Value = True
            Next
        Next
    End Sub


    ''' <summary>
    ''' Clears every slot cell in every row and leaves the weekday column alone.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        For a As Integer = 0 To db_1.Rows.Count - 1
            For b As Integer = 1 To db_1.Columns.Count - 1
                db_1.Rows(a).Cells(b).Value = False
            Next
        Next
    End Sub

    ''' <summary>
    ''' Saves the grid as the new structure. It rebuilds kbjg and then rebuilds kczb and kczbxm with
    ''' one column per ticked slot, copying the old arrangements that still fit.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim msg As Integer

        msg = MsgBox("课表结构将被修改，减少的课时中的排课将被删除！是否继续？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "警告")
        If msg = MsgBoxResult.No Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim a As New Class1
        a.path_kb = path_open
        Dim cele_new As Integer = 0
        ' Counts ticked cells by their text "True". This count is the number of periods per week
        ' that the user confirms.
        For b As Integer = 0 To db_1.RowCount - 1
            For c As Integer = 1 To db_1.ColumnCount - 1
                If db_1.Rows(b).Cells(c).Value.ToString = "True" Then
                    cele_new += 1
                End If
            Next
        Next
        ' With no ticked cell the rebuild would create tables with no slot columns, so the method
        ' stops before dropping anything.
        If cele_new = 0 Then
            MsgBox("课表结构排课时数为0，请勾选排课课时单元！", MsgBoxStyle.OkCancel, "结构未生成！")
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        Dim ms2 As Integer
        ms2 = MsgBox("课表结构排课时数为:" & cele_new & "/周，是否正确？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "请核对")
        If ms2 = MsgBoxResult.No Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' kbjg is dropped and recreated with a 星期 text column, followed by one BIT column per grid
        ' slot column in grid order.
        a.MdbMyUpdata("DROP TABLE kbjg")
        Dim s1 = "Create TABLE [kbjg]([星期] TEXT(50))"
        Dim s2 = ""
        a.MdbMyUpdata(s1)
        For a1 As Integer = 1 To db_1.Columns.Count - 1
            s2 = s2 & db_1.Columns(a1).Name & ","
            s1 = "alter table [kbjg] add column [" & db_1.Columns(a1).Name & "] BIT"
            a.MdbMyUpdata(s1)
        Next

        Dim _recordset As ADODB.Recordset
        _recordset = a.db_recordset("select * from kbjg")
        ' Values are written by ordinal j, which works only because the table columns were added
        ' in the same order as the grid columns. Each row is committed before the next AddNew.
        For i As Integer = 0 To db_1.RowCount - 1
            _recordset.AddNew()
            For j As Integer = 0 To db_1.ColumnCount - 1
                _recordset.Update(j, db_1.Rows(i).Cells(j).Value)
            Next
            _recordset.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        Next
        a.db_conn.Close()

        ' Both tables are read into memory before they are dropped. These copies are the only
        ' source for restoring class names, person names and old slot contents.
        Dim dtb_bjcl1 = a.MdbMytab("select * from kczb")
        a.MdbMyUpdata("DROP TABLE kczb")
        Dim dtb_bjcl2 = a.MdbMytab("select * from kczbxm")
        a.MdbMyUpdata("DROP TABLE kczbxm")

        s1 = "Create TABLE [kczb]([班级名称] TEXT(100))"
        Dim s3 = "Create TABLE [kczbxm]([姓名] TEXT(20))"
        a.MdbMyUpdata(s1)
        a.MdbMyUpdata(s3)

        ' A column named like "星期一/上午1" is added to both tables for each ticked cell. Because the
        ' same loop adds them, kczb and kczbxm end up with the same slot columns in the same
        ' order.
        For i As Integer = 0 To db_1.RowCount - 1
            For j As Integer = 1 To db_1.ColumnCount - 1
                If db_1.Rows(i).Cells(j).Value = True Then
                    Dim temp As String = db_1.Rows(i).Cells(0).Value & "/" & db_1.Columns(j).Name
                    s1 = "alter table [kczb] add column [" & temp & "] TEXT(100)"
                    a.MdbMyUpdata(s1)
                    s1 = "alter table [kczbxm] add column [" & temp & "] TEXT(100)"
                    a.MdbMyUpdata(s1)
                End If
            Next
        Next
        ' Single quotes are doubled so that a name containing an apostrophe stays inside the SQL
        ' string literal.
        For i = 0 To dtb_bjcl1.Rows.Count - 1
            a.MdbMyUpdata("insert into kczb (班级名称) values ('" & dtb_bjcl1.Rows(i)("班级名称").ToString.Replace("'", "''") & "')")
        Next
        For i = 0 To dtb_bjcl2.Rows.Count - 1
            a.MdbMyUpdata("insert into kczbxm (姓名) values ('" & dtb_bjcl2.Rows(i)("姓名").ToString.Replace("'", "''") & "')")
        Next

        Dim p = 0
        Dim _recordset1 As ADODB.Recordset
        ' A new Class1 is created because the earlier connection was closed above.
        a = New Class1
        a.path_kb = path_open
        _recordset1 = a.db_recordset("select * from kczb")

        ' Each new kczb row is matched to its old row by class name. If nothing matches, p keeps
        ' its previous value, which starts at 0.
        While Not _recordset1.EOF
            For i = 0 To dtb_bjcl1.Rows.Count - 1
                If dtb_bjcl1.Rows(i)("班级名称") = _recordset1.Fields("班级名称").Value Then
                    p = i
                    Exit For
                End If
            Next
            For i = 1 To _recordset1.Fields.Count - 1
                ' Only slot columns that also existed in the old kczb are copied. Contents of
                ' removed slots are lost, as the first warning states.
                If dtb_bjcl1.Columns.Contains(_recordset1.Fields(i).Name) Then
                    _recordset1.Update(i, dtb_bjcl1.Rows(p).Item(_recordset1.Fields(i).Name))
                    _recordset1.UpdateBatch(ADODB.AffectEnum.adAffectAll)
                End If
            Next
            _recordset1.MoveNext()
        End While
        _recordset1.Close()
        a.db_conn.Close()
        ' kczbxm is refilled from kczb, so this call must come after the class rows have been
        ' restored.
        greate_jskb()
        ' Closing and disposing Frm_main and then using it again makes VB create a new default
        ' instance, which loads the changed structure.
        Frm_main.Close()
        Frm_main.Dispose()
        Frm_main.MdiParent = MDIParent1
        Frm_main.Show()
        Me.Cursor = Cursors.Default
        MsgBox("课表结构改完成！")


    End Sub

    ''' <summary>
    ''' Rebuilds kczbxm as one row per teacher. Each slot holds the class name plus the course that
    ''' the class has in that slot.
    ''' </summary>
    Private Sub greate_jskb()
        Dim a = New Class1
        Dim _recordsetk As ADODB.Recordset
        a = New Class1
        a.path_kb = path_open
        ' Teachers are read from kcjhb without duplicates, and the value '公共' is left out, so it
        ' never gets a row.
        _recordsetk = a.db_recordset("select distinct 任课教师 from kcjhb where 任课教师<>'公共'")
        a = New Class1
        a.path_kb = path_open
        Dim _recordsetk_jsxm As ADODB.Recordset
        _recordsetk_jsxm = a.db_recordset("select * from kczbxm")
        ' Every existing kczbxm row is deleted before the teacher rows are added.
        While Not _recordsetk_jsxm.EOF
            _recordsetk_jsxm.Delete(ADODB.AffectEnum.adAffectCurrent)
            _recordsetk_jsxm.MoveNext()
        End While
        While Not _recordsetk.EOF
            _recordsetk_jsxm.AddNew()
            _recordsetk_jsxm.Update("姓名", _recordsetk.Fields("任课教师"))
            _recordsetk_jsxm.UpdateBatch(ADODB.AffectEnum.adAffectAll)
            _recordsetk.MoveNext()
        End While
        ' After the inserts the cursor is at EOF. It is moved back only when rows exist, because
        ' MoveFirst on an empty recordset would fail.
        If _recordsetk_jsxm.RecordCount > 0 Then
            _recordsetk_jsxm.MoveFirst()
        End If
        ' Every slot field is set to an empty string so that slots with no class read as "" rather
        ' than null.
        While Not _recordsetk_jsxm.EOF
            For i As Integer = 1 To _recordsetk_jsxm.Fields.Count - 1
                _recordsetk_jsxm.Update(i, "")
                _recordsetk_jsxm.UpdateBatch(ADODB.AffectEnum.adAffectAll)
            Next
            _recordsetk_jsxm.MoveNext()
        End While

        a = New Class1
        a.path_kb = path_open
        Dim _recordset_bj As ADODB.Recordset
        _recordset_bj = a.db_recordset("select * from kczb")

        Dim objCon As ADODB.Connection
        Dim objRST As ADODB.Recordset
        Dim teachername As String
        objCon = New ADODB.Connection
        ' This separate Jet connection is used for the per-cell teacher lookups while the two
        ' table recordsets stay open.
        objCon.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)

        While Not _recordset_bj.EOF
            For i = 1 To _recordset_bj.Fields.Count - 1
                ' A non-empty kczb cell holds a course name. The teacher comes from the kcjhb row
                ' for that course and class, and the first returned row is used.
                If _recordset_bj.Fields(i).Value.ToString <> "" Then
                    objRST = New ADODB.Recordset
                    objRST.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    objRST.Open("select 任课教师 from kcjhb where 开设课程='" & _recordset_bj.Fields(i).Value.ToString.Replace("'", "''") & "' and 班级='" & _recordset_bj.Fields("班级名称").Value.ToString.Replace("'", "''") & "'", objCon, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
                    teachername = objRST.Fields("任课教师").Value
                    objRST.Close()
                    If teachername = "公共" Then
                    Else
                        ' A linear search from the first row leaves the cursor on the teacher's
                        ' own row.
                        _recordsetk_jsxm.MoveFirst()
                        While _recordsetk_jsxm.EOF <> True
                            If _recordsetk_jsxm.Fields("姓名").Value = teachername Then
                                Exit While
                            End If
                            _recordsetk_jsxm.MoveNext()
                        End While

                        ' Writing by ordinal i puts the entry into the same weekday/slot column,
                        ' because kczb and kczbxm share their slot columns and order. For example,
                        ' class "一班" with course "数学" is stored as "一班数学".
                        _recordsetk_jsxm.Update(i, _recordset_bj.Fields("班级名称").Value.ToString & _recordset_bj.Fields(i).Value.ToString)
                        _recordsetk_jsxm.UpdateBatch(ADODB.AffectEnum.adAffectAll)

                    End If
                End If
            Next
            _recordset_bj.MoveNext()
        End While

        _recordsetk_jsxm.Close()
        objCon.Close()
        a.db_conn.Close()

        ' Blocks the calling thread for five seconds before returning.
        System.Threading.Thread.Sleep(5000)

    End Sub
End Class
