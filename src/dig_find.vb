Public Class dig_find

    ''' <summary>Finds teachers by part of the name or by the start of the 简码.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ListBox1.Items.Clear()
        Dim s As String = Trim(TextBox1.Text)
        list_add(ListBox1, rs_table("select 教师姓名 from jsxmb where 教师姓名 like ? or 简码 like ? order by 教师姓名", "%" & s & "%", s & "%"))
        If ListBox1.Items.Count = 0 Then
            MsgBox("没有找到该教师！", MsgBoxStyle.Exclamation, "查找")
        Else
            ListBox1.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>Shows the chosen teacher's week on the timetable screen.</summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, ListBox1.DoubleClick
        If ListBox1.SelectedItem Is Nothing Then Exit Sub
        Frm_main.ComboBox2.SelectedIndex = Frm_main.ComboBox2.Items.IndexOf(ListBox1.SelectedItem)
        Close()
    End Sub
End Class
