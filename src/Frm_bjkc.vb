Public Class Frm_bjkc

    Private Sub Frm_bjkc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        teacher_items(Column2)
        DGV.Rows.Clear()
        CB_add(ComboBox1, rs_table("select 班级名称 from bjb"), True)
    End Sub

    ''' <summary>Shows the chosen class's plan from kcjhb, in the order of 序号.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim tb As DataTable = rs_table("select 开设课程,任课教师,周课时,场地限制 from kcjhb where 班级='" & Replace(ComboBox1.Text, "'", "''") & "' order by 序号")
        For Each r As DataRow In tb.Rows
            If Not Column2.Items.Contains(r(1) & "") Then Column2.Items.Add(r(1) & "")
        Next
        TbToRows(DGV, tb)
    End Sub

    ''' <summary>
    ''' Replaces the class's kcjhb rows with the grid rows that have a course; 序号 is the row
    ''' number and 已排课时 starts at 0.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DGV.EndEdit()
        If ComboBox1.Text = "" Or Not plan_ok(DGV) Then Exit Sub
        Dim rs As ADODB.Recordset = rs_param("select * from kcjhb where 班级=?", ComboBox1.Text)
        Do While Not rs.EOF
            rs.Delete(ADODB.AffectEnum.adAffectCurrent)
            rs.MoveNext()
        Loop
        For Each row As DataGridViewRow In DGV.Rows
            If Trim(row.Cells(0).Value & "") <> "" Then
                rs.AddNew()
                rs.Update("序号", row.Index + 1)
                rs.Update("班级", ComboBox1.Text)
                rs.Update("开设课程", Trim(row.Cells(0).Value & ""))
                rs.Update("任课教师", row.Cells(1).Value & "")
                rs.Update("周课时", CInt(row.Cells(2).Value))
                rs.Update("已排课时", 0)
                rs.Update("场地限制", row.Cells(3).Value & "")
            End If
        Next
        rs.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        MsgBox("保存完成！")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DGV.EndEdit()
        If plan_ok(DGV) Then Frm_to.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If DGV.CurrentRow IsNot Nothing AndAlso Not DGV.CurrentRow.IsNewRow Then DGV.Rows.Remove(DGV.CurrentRow)
    End Sub
End Class
