''' <summary>
''' Renames a class across the open timetable. The load fills the class list from kczb and clears
''' the new-name box. The button first checks the new name. It then rewrites the teacher cells that
''' hold the class, the class's kczb row and its kcjhb and bjb rows. Finally it refreshes the
''' timetable screen and reloads the form.
''' </summary>
Public Class Frm_bjbg

    Private Sub Frm_bjbg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CB_add(ComboBox1, rs_table("select 班级名称 from kczb order by 班级名称"), True)
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' Renames a class in kczb, kcjhb and bjb, and in the teacher timetable cells that hold the
    ''' class name and its course.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim old_name As String = ComboBox1.Text, new_name As String = Trim(TextBox1.Text)
        If new_name = "" Then
            MsgBox("新班级名称不能为空！", MsgBoxStyle.Critical, "不能修改")
            Exit Sub
        End If
        ' The new name must be absent both from the kczb names in the list and from bjb, so a
        ' rename cannot land on a name either table already holds.
        If ComboBox1.Items.Contains(new_name) Or rs_param("select * from bjb where 班级名称=?", new_name).RecordCount > 0 Then
            MsgBox("班级名称【" & new_name & "】已存在！", MsgBoxStyle.Critical, "不能修改")
            Exit Sub
        End If
        Dim rs_bj As ADODB.Recordset = rs_param("select * from kczb where 班级名称=?", old_name)
        Dim rs_js As ADODB.Recordset = rs_param("select * from kczbxm")
        Do While Not rs_js.EOF
            ' Field 0 of kczbxm is the teacher's name and the others are periods. The class's kczb
            ' row is read at the same period name to learn its course there; for example, old 3班
            ' with 数学 matches the cell 3班数学, which becomes the new name plus 数学.
            For i As Integer = 1 To rs_js.Fields.Count - 1
                Dim kc As String = rs_bj.Fields(rs_js.Fields(i).Name).Value & ""
                If kc <> "" AndAlso rs_js.Fields(i).Value & "" = old_name & kc Then rs_js.Update(i, new_name & kc)
            Next
            rs_js.MoveNext()
        Loop
        ' These recordsets are client-side and batch-optimistic, so edits stay local until
        ' UpdateBatch sends them.
        rs_js.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        rs_bj.Update("班级名称", new_name)
        rs_bj.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        ' Each entry is table|column, split at the bar into the table to query and the column that
        ' holds the class name.
        For Each t As String In {"kcjhb|班级", "bjb|班级名称"}
            Dim rs As ADODB.Recordset = rs_param("select * from " & t.Split("|")(0) & " where " & t.Split("|")(1) & "=?", old_name)
            Do While Not rs.EOF
                rs.Update(t.Split("|")(1), new_name)
                rs.MoveNext()
            Loop
            rs.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        Next
        ' When the timetable screen showed the renamed class, the new name is passed so it stays
        ' chosen after the lists reload.
        refresh_main(If(Frm_main.ComboBox1.Text = old_name, new_name, Nothing))
        MsgBox("班级【" & old_name & "】已改为【" & new_name & "】。")
        ' Reloading lists the new name and clears the text box.
        Frm_bjbg_Load(Nothing, Nothing)
    End Sub
End Class
