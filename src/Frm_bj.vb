Public Class Frm_bj

    Private Sub Frm_bj_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TbToRows(DGV, rs_table("select 班级名称,班主任姓名,年级,教室 from bjb"))
    End Sub

    ''' <summary>Stores the grid in bjb; rows without a class name are left out.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DGV.EndEdit()
        If DgvToTable(DGV, "bjb") Then MsgBox("保存完成！")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RemoveRow(DGV)
    End Sub
End Class
