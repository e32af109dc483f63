''' <summary>
''' Fills dgv_look on load with kcjhb course rows, ordered by 序号, for one class or one teacher. The
''' values of str_temp and str_temp2 select the case: str_temp chooses filtering by 班级 or by 任课教师,
''' and str_temp2 chooses whether the name comes from the current row of Frm_pkqx's grid (确认取消) or
''' of Frm_Greate's grid (确认).
''' </summary>
Public Class Frm_look

    Private Sub Frm_look_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Positioned relative to Frm_pkqx even for lookups read from Frm_Greate.
        Me.Top = Frm_pkqx.Top + 50
        Me.Left = Frm_pkqx.Left + 100
        '从班级界面确认取消后，查看
        If str_temp = "班级" And str_temp2 = "确认取消" Then
            ' The name is the first cell of the current row, which must exist since CurrentRow is
            ' not checked.
            Me.Text = "查看（" & Frm_pkqx.dgv_bj.CurrentRow.Cells(0).Value & "）"
            Dim kb As New Class1
            kb.path_kb = path_open
            '读取班级课程内容序号，开设课程，任课教师，周课时
            TbToDgv(dgv_look, kb.MdbMytab("select 开设课程,任课教师,周课时,场地限制 from kcjhb where 班级='" & Replace(Frm_pkqx.dgv_bj.CurrentRow.Cells(0).Value & "", "'", "''") & "' order by 序号"))
        End If
        '从班级界面确认后，查看
        If str_temp = "班级" And str_temp2 = "确认" Then
            Me.Text = "查看（" & Frm_Greate.dgv_bj.CurrentRow.Cells(0).Value & "）"
            Dim kb2 As New Class1
            kb2.path_kb = path_open
            '读取班级课程内容序号，开设课程，任课教师，周课时
            TbToDgv(dgv_look, kb2.MdbMytab("select 开设课程,任课教师,周课时,场地限制 from kcjhb where 班级='" & Replace(Frm_Greate.dgv_bj.CurrentRow.Cells(0).Value & "", "'", "''") & "' order by 序号"))
        End If

        '从教师界面确认取消后，查看
        If str_temp = "教师" And str_temp2 = "确认取消" Then
            ' Teacher lookups filter on 任课教师 and show 班级 as the second column instead.
            Me.Text = "查看（" & Frm_pkqx.dgv_js.CurrentRow.Cells(0).Value & "）"
            Dim kb3 As New Class1
            kb3.path_kb = path_open
            '读取教师课程内容序号，开设课程，班级，周课时
            TbToDgv(dgv_look, kb3.MdbMytab("select 开设课程,班级,周课时,场地限制 from kcjhb where 任课教师='" & Replace(Frm_pkqx.dgv_js.CurrentRow.Cells(0).Value & "", "'", "''") & "' order by 序号"))
        End If
        '从教师界面确认后，查看
        If str_temp = "教师" And str_temp2 = "确认" Then
            Me.Text = "查看（" & Frm_Greate.dgv_js.CurrentRow.Cells(0).Value & "）"
            Dim kb4 As New Class1
            kb4.path_kb = path_open
            '读取教师课程内容序号，开设课程，班级，周课时
            TbToDgv(dgv_look, kb4.MdbMytab("select 开设课程,班级,周课时,场地限制 from kcjhb where 任课教师='" & Replace(Frm_Greate.dgv_js.CurrentRow.Cells(0).Value & "", "'", "''") & "' order by 序号"))
        End If


    End Sub
End Class
