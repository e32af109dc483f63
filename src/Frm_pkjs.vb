''' <summary>
''' Every teacher's week at once: one row per teacher of kczbxm, one column per period.
''' </summary>
Public Class Frm_pkjs

    Private Sub Frm_pkjs_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        DataGridView1.DataSource = rs_table("select * from kczbxm order by 姓名")
    End Sub
End Class
