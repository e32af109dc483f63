''' <summary>
''' Fills dgv_kc on load with kcjhb course rows, ordered by 序号, for the class shown in
''' Frm_main.ComboBox1.
''' </summary>
Public Class Frm_kc

    Private Sub Frm_kc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens offset from Frm_main's position.
        Me.Top = Frm_main.Top + 50
        Me.Left = Frm_main.Left + 100
        Me.Text = "选择课程（" & Frm_main.ComboBox1.Text & "）"

        Dim kb As New Class1
        kb.path_kb = path_open
        '读取班级课程内容序号，开设课程，任课教师，周课时
        TbToDgv(dgv_kc, kb.MdbMytab("select 开设课程,任课教师,周课时,场地限制 from kcjhb where 班级='" & Replace(Frm_main.ComboBox1.Text, "'", "''") & "' order by 序号"))
    End Sub
End Class
