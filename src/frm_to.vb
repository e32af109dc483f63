''' <summary>
''' Copies the course rows shown in Frm_bjkc's grid to each class checked here, replacing that
''' class's existing rows in table kcjhb. Loading lists every other class from Frm_bjkc's combo box,
''' and the button then rebuilds each checked class in turn. Frm_bjkc must stay open, since both
''' handlers read it directly.
''' </summary>
Public Class Frm_to

    Private Sub Frm_to_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        clb.Items.Clear()
        Me.Left = Frm_bjkc.Left + 50
        Me.Top = Frm_bjkc.Top + 100
        Dim i2 As Integer
        For i2 = 0 To Frm_bjkc.ComboBox1.Items.Count - 1
            ' The class selected in Frm_bjkc is left out, so the source class never overwrites
            ' itself.
            If Frm_bjkc.ComboBox1.Items(i2) <> Frm_bjkc.ComboBox1.Text Then
                clb.Items.Add(Frm_bjkc.ComboBox1.Items(i2))
            End If
        Next
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim i, j As Integer
        Dim dbexp As Class1
        For i = 0 To clb.Items.Count - 1
            If clb.GetItemChecked(i) = True Then '=====到选中的班级
                dbexp = New Class1
                dbexp.path_kb = path_open
                ' Deleting first makes the copy a full replacement, not an append; doubling quotes
                ' keeps a name containing ' inside the SQL literal.
                dbexp.MdbMyUpdata("delete from kcjhb where 班级='" & Replace(CStr(clb.Items(i)), "'", "''") & "'")
                Dim mtrs As ADODB.Recordset
                mtrs = dbexp.db_recordset("select * from kcjhb")
                For j = 0 To Frm_bjkc.DGV.Rows.Count - 1
                    If Trim(Frm_bjkc.DGV.Rows(j).Cells(0).Value) <> "" Then
                        mtrs.AddNew()
                        mtrs.Update("班级", clb.Items(i))
                        mtrs.Update("开设课程", Frm_bjkc.DGV.Rows(j).Cells(0).Value)
                        mtrs.Update("任课教师", Frm_bjkc.DGV.Rows(j).Cells(1).Value)
                        mtrs.Update("周课时", Frm_bjkc.DGV.Rows(j).Cells(2).Value)
                        mtrs.Update("场地限制", Frm_bjkc.DGV.Rows(j).Cells(3).Value)
                        ' The number comes from the grid index, so skipped blank rows leave gaps:
                        ' if only rows 0 and 2 hold courses, they get 1 and 3.
                        mtrs.Update("序号", (j + 1).ToString)
                        mtrs.UpdateBatch()
                    End If
                Next
                mtrs.Close()
                ' Each checked class opens its own connection, closed here before the next class.
                dbexp.db_conn.Close()
            End If
        Next
        Me.Cursor = Cursors.Default
        Call MsgBox("数据处理完成！")
        Me.Close()
    End Sub
End Class
