Public Class Frm_bjkc

    Private Sub Frm_bjkc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        teacher_items(Column2)
        DGV.Rows.Clear()
        CB_add(ComboBox1, rs_table("select 班级名称 from bjb"), True)
    End Sub

    ''' <summary>Shows the chosen class's plan from kcjhb, in the order of 序号.</summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        PlanToRows(DGV, rs_table("select 开设课程,任课教师,周课时,场地限制 from kcjhb where 班级=? order by 序号", ComboBox1.Text))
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
            If Trim(row.Cells(0).Value & "") <> "" Then AddPlanRow(rs, ComboBox1.Text, row)
        Next
        rs.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        MsgBox("保存完成！")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DGV.EndEdit()
        If plan_ok(DGV) Then Frm_to.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        RemoveRow(DGV)
    End Sub
End Class
