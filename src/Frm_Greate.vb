''' <summary>
''' Summarises the course plan table kcjhb into two grids, one per class and one per teacher, each
''' giving a course count and total weekly hours. A "查看" cell in either grid sets the shared globals
''' str_temp and str_temp2 and then opens Frm_look modally. On confirmation, the button wipes the
''' timetable tables kczb and kczbxm and zeroes the scheduled hours in kcjhb. It then inserts one
''' blank row per class and per teacher, refills the main form's combo boxes from the new rows and
''' switches the MDI menus to the state that follows generation.
''' </summary>
Public Class Frm_Greate

    Private Sub Frm_Greate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors are ignored and the next line runs, so a failed query or cell write leaves the
        ' grids partly filled with no message shown.
        On Error Resume Next
        Dim MdbBz As New Class1
        Dim MdbTab3 As DataTable

        MdbBz.path_kb = path_open

        dgv_bj.Rows.Clear()
        dgv_js.Rows.Clear()
        ' Groups the plan by class into three columns that fill cells 0 to 2, and cell 3 holds the
        ' view link. For example, a class with courses of 4 and 2 weekly hours shows 课程数 2 and 周课时
        ' 6.
        MdbTab3 = MdbBz.MdbMytab("select 班级,count(开设课程) as 课程数,sum(周课时) as 周课时 from kcjhb group by 班级")
        For i = 0 To MdbTab3.Rows.Count - 1
            Dim index As Integer
            index = dgv_bj.Rows.Add
            For j = 0 To MdbTab3.Columns.Count - 1
                ' The grid was cleared above, so the index returned by Rows.Add keeps step with i
                ' and also selects the matching source row.
                dgv_bj.Rows(index).Cells(j).Value = MdbTab3.Rows(index).Item(j)
            Next
            dgv_bj.Rows(i).Cells(3).Value = "查看"
            ' The row header shows a 1-based sequence number.
            dgv_bj.Rows(i).HeaderCell.Value = (i + 1).ToString
            dgv_bj.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        Next


        ' Same layout as the class grid, grouped by teacher instead.
        MdbTab3 = MdbBz.MdbMytab("select 任课教师,count(开设课程) as 课程数,sum(周课时) as 周课时 from kcjhb group by 任课教师")
        For i = 0 To MdbTab3.Rows.Count - 1
            Dim index As Integer
            index = dgv_js.Rows.Add
            For j = 0 To MdbTab3.Columns.Count - 1
                dgv_js.Rows(index).Cells(j).Value = MdbTab3.Rows(index).Item(j)
            Next
            dgv_js.Rows(i).Cells(3).Value = "查看"
            dgv_js.Rows(i).HeaderCell.Value = (i + 1).ToString
            dgv_js.Rows(i).HeaderCell.Style.Alignment = DataGridViewContentAlignment.TopCenter
        Next
    End Sub


    Private Sub dgv_bj_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_bj.CellContentClick
        Select Case e.ColumnIndex
            Case 3 '查看
                ' Only the kind of view is passed through the globals, not the clicked row. They
                ' must be set before ShowDialog blocks.
                str_temp = "班级"
                str_temp2 = "确认"
                Frm_look.ShowDialog()
        End Select 'e.ColumnIndex

    End Sub

    Private Sub dgv_js_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_js.CellContentClick
        Select Case e.ColumnIndex
            Case 3 '查看
                str_temp = "教师"
                str_temp2 = "确认"
                Frm_look.ShowDialog()
        End Select 'e.ColumnIndex
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim c As Integer
        ' Both grids need at least one row, because generation builds rows from both the class and
        ' the teacher lists.
        If dgv_bj.RowCount <= 0 Or dgv_js.RowCount <= 0 Then
            MsgBox("无课程数据，请录入排课数据！", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "无课程数据")
        Else
            c = MsgBox("你是否真的确认无误，点【确定】将生成新的排课数据", MsgBoxStyle.OkCancel)
            If c = MsgBoxResult.Ok Then
                Me.Cursor = Cursors.WaitCursor '鼠标等待  
                Button1.Text = "正在生成，请等待！"
                Dim MdbBz As New Class1

                MdbBz.path_kb = path_open


                ' Clears earlier timetable rows and resets 已排课时 so generation starts from nothing.
                ' This must happen before the inserts below, or rows would be duplicated.
                MdbBz.MdbMyUpdata("delete from kczb")
                MdbBz.MdbMyUpdata("delete from kczbxm")
                MdbBz.MdbMyUpdata("update kcjhb set 已排课时=0 ")

                Dim MdbTab6 As DataTable
                ' Teachers named '公共' get no timetable row.
                MdbTab6 = MdbBz.MdbMytab("select distinct 任课教师 from kcjhb where 任课教师<>'公共'")


                Dim Mdbrec2 As ADODB.Recordset
                Mdbrec2 = MdbBz.db_recordset("select * from kczbxm")
                For i = 0 To MdbTab6.Rows.Count - 1
                    Mdbrec2.AddNew()
                    ' The name goes into 姓名, and fields from index 1 onward are set to empty
                    ' strings, leaving each new row with only its key filled.
                    Mdbrec2.Update("姓名", MdbTab6.Rows(i)(0))
                    For j = 1 To Mdbrec2.Fields.Count - 1
                        Mdbrec2.Update(j, "")
                    Next j
                    ' Commits each row as soon as it is added.
                    Mdbrec2.UpdateBatch()
                Next i
                MdbBz.db_conn.Close()


                MdbTab6 = MdbBz.MdbMytab("select distinct 班级 from kcjhb")


                Dim Mdbrec3 As ADODB.Recordset
                Mdbrec3 = MdbBz.db_recordset("select * from kczb")
                For i = 0 To MdbTab6.Rows.Count - 1
                    Mdbrec3.AddNew()
                    ' Class rows follow the same pattern, keyed by 班级名称.
                    Mdbrec3.Update("班级名称", MdbTab6.Rows(i)(0))
                    For j = 1 To Mdbrec3.Fields.Count - 1
                        Mdbrec3.Update(j, "")
                    Next j
                    Mdbrec3.UpdateBatch()
                Next i
                MdbBz.db_conn.Close()

                '下拉框中添加班级选项
                Dim MdbBz2 As New Class1
                MdbBz2.path_kb = path_open
                ' The combo boxes are filled from the rows just inserted. Teacher names are
                ' sorted, while class names keep table order.
                Call CB_add(Frm_main.ComboBox1, MdbBz2.MdbMytab("select 班级名称 from kczb"), True)
                Call CB_add(Frm_main.ComboBox2, MdbBz2.MdbMytab("select 姓名 from kczbxm order by 姓名"), True)


                ' Disables the items for editing input data and enables the timetable, adjustment
                ' and export items, marking the plan as confirmed.
                MDIParent1.班级课程设置ToolStripMenuItem.Enabled = False
                MDIParent1.排课教师录入ToolStripMenuItem.Enabled = False
                MDIParent1.班级课程录入ToolStripMenuItem.Enabled = False
                MDIParent1.教师主控视图ToolStripMenuItem.Enabled = True
                MDIParent1.班级异动ToolStripMenuItem.Enabled = True
                MDIParent1.教师姓名修改ToolStripMenuItem.Enabled = True
                MDIParent1.班级课程异动ToolStripMenuItem.Enabled = True
                MDIParent1.ToolStripMenuItem9.Enabled = True

                ' Generation is disabled after it has run, and the confirmation-cancel item is
                ' enabled in its place.
                MDIParent1.生成课表ToolStripMenuItem.Enabled = False '数据已确认和课表已生成
                MDIParent1.排课数据确认取消ToolStripMenuItem.Enabled = True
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

                MDIParent1.ToolStripButton4.Enabled = True
                MDIParent1.ToolStripButton5.Enabled = True
                MDIParent1.ToolStripButton8.Enabled = True

                MDIParent1.自动排课ToolStripMenuItem.Enabled = True

                MsgBox("生成完成可以排课了")
            End If


            ' Runs whether or not the user chose Ok, restoring the cursor and the button caption.
            Me.Cursor = Cursors.Default
            Button1.Text = "确认无误，生成排课数据"

        End If

    End Sub
End Class
