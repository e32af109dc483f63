Public Class Frm_jsbg

    Private Sub Frm_jsbg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DataGridView1.DataSource = rs_table("select 教师姓名,简码 from jsxmb")
        DataGridView1.Columns(0).Width = 50
    End Sub

    ''' <summary>The 修改 link opens Frm_edit_js for the clicked teacher.</summary>
    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        If e.ColumnIndex = 0 And e.RowIndex >= 0 Then
            DataGridView1.CurrentCell = DataGridView1.Rows(e.RowIndex).Cells(1)
            Frm_edit_js.ShowDialog()
        End If
    End Sub

    ''' <summary>Writes the link text into each row, which Mono does not take from the column.</summary>
    Private Sub DataGridView1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DataGridView1.DataBindingComplete
        For Each row As DataGridViewRow In DataGridView1.Rows
            row.Cells(0).Value = "修改"
        Next
    End Sub
End Class
