''' <summary>
''' Edits the school details kept in xxxx. The load shows the fields of its first row. Saving writes
''' them back, recomputes the licence flag, and updates the timetable screen's heading, term and
''' dates.
''' </summary>
Public Class Frm_xnxq

    Private Sub Frm_xnxq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fields are read from the record at the cursor, which is the first row after opening.
        Dim rs As ADODB.Recordset = rs_param("select * from xxxx")
        TextBox1.Text = rs.Fields("学校名称").Value & ""
        TextBox2.Text = rs.Fields("学年").Value & ""
        TextBox3.Text = rs.Fields("学期").Value & ""
        TextBox4.Text = rs.Fields("执行时间").Value & ""
    End Sub

    ''' <summary>
    ''' Stores the one row of xxxx and shows it on the timetable screen; the licence check follows
    ''' the new school name.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Len counts characters, so a name of three characters or fewer is refused and one of four
        ' passes.
        If Len(TextBox1.Text.Trim) < 4 Then
            MsgBox("学校名称必须大于4个汉字", 0, "不能保存")
            Exit Sub
        End If
        Dim rs As ADODB.Recordset = rs_param("select * from xxxx")
        rs.Update("学校名称", TextBox1.Text.Trim)
        rs.Update("学年", TextBox2.Text)
        rs.Update("学期", TextBox3.Text)
        rs.Update("执行时间", TextBox4.Text)
        rs.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        str_xxmc = TextBox1.Text.Trim
        ' hfyz follows the saved name, because the licence is checked against the school name.
        hfyz = yn_hf(str_xxmc)
        Frm_main.Label1.Text = str_xxmc & "课程表"
        Frm_main.TextBox1.Text = TextBox2.Text & TextBox3.Text
        Frm_main.TextBox2.Text = TextBox4.Text
        MsgBox("保存完成！")
        Close()
    End Sub
End Class
