Public Class Frm_js

    Private Sub Frm_js_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TbToRows(DGV, rs_table("select 教师姓名,简码 from jsxmb"))
    End Sub

    ''' <summary>
    ''' Stores the grid in jsxmb. An empty 简码 is filled with the pinyin initials of the name.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DGV.EndEdit()
        For Each row As DataGridViewRow In DGV.Rows
            If Not row.IsNewRow AndAlso Trim(row.Cells(1).Value & "") = "" Then row.Cells(1).Value = Getpy(Trim(row.Cells(0).Value & ""))
        Next
        If DgvToTable(DGV, "jsxmb") Then MsgBox("保存完成！")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RemoveRow(DGV)
    End Sub
End Class
