Public Class frm_pkcs

    ''' <summary>Lists the course plan rows whose placed lessons fall short of the weekly hours.</summary>
    Private Sub frm_pkcs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.DataSource = rs_table("select 班级,开设课程,任课教师,周课时,已排课时 from kcjhb where 已排课时<周课时 order by 班级,序号")
    End Sub
End Class
