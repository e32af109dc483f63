Public Class Frm_edit_js

    Private Sub Frm_edit_js_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Label1 keeps the old name; the updates below match rows on it. Frm_jsbg's column 0 is its
        ' 修改 link, so the bound 教师姓名 is column 1 and 简码 column 2.
        Me.Label1.Text = Frm_jsbg.DataGridView1.CurrentRow.Cells(1).Value

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim my_jl As Integer
        Dim aClass As New Class1
        ''给对象附属性值
     
        aClass.path_kb = path_open
        Dim dt As DataTable
        If Trim(Me.TextBox1.Text) = "" Then
            MsgBox("教师姓名不能为空！", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "不能为空")
            Exit Sub
        End If
        Dim Con As New ADODB.Connection
        Dim Rs As New ADODB.Recordset
        Con.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        ' A client-side cursor makes RecordCount the real row count, so the duplicate test below
        ' works.
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
       
        ' The new name is looked for in 任课教师 of kcjhb and in jsxmb, which also lists teachers
        ' without a course; doubling single quotes keeps it inside the SQL literal.
        Rs.Open("select * from kcjhb where 任课教师='" & Replace(Trim(Me.TextBox1.Text), "'", "''") & "'", Con, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        Dim found As Boolean = Rs.RecordCount > 0 Or rs_table("select 教师姓名 from jsxmb where 教师姓名=?", Trim(Me.TextBox1.Text)).Rows.Count > 0
        Rs.Close()
        Con.Close()
        If found Then
            MsgBox("该教师姓名已存在！", MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.Critical, "错误")
            Exit Sub
        End If
        my_jl = MsgBox("是否真的要修改该教师的姓名?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "确认")
        If my_jl = MsgBoxResult.No Then
            Exit Sub
        End If


        If Trim(Me.TextBox1.Text) <> Me.Label1.Text And Trim(Me.TextBox1.Text) <> "" Then


            aClass.MdbMyUpdata("update kczbxm set 姓名='" & Replace(Trim(Me.TextBox1.Text), "'", "''") & "' where 姓名='" & Replace(Me.Label1.Text, "'", "''") & "'")
            aClass.MdbMyUpdata("update jsxmb set 教师姓名='" & Replace(Trim(Me.TextBox1.Text), "'", "''") & "' where 教师姓名='" & Replace(Me.Label1.Text, "'", "''") & "'")
            aClass.MdbMyUpdata("update kcjhb set 任课教师='" & Replace(Trim(Me.TextBox1.Text), "'", "''") & "' where 任课教师='" & Replace(Me.Label1.Text, "'", "''") & "'")
            ' Reloaded after kczbxm is renamed so the drop-down shows the new name.
            CB_add(Frm_main.ComboBox2, aClass.MdbMytab("select 姓名 from kczbxm"), True)
        End If
        dt = aClass.MdbMytab("select 教师姓名,简码 from jsxmb")
        Frm_jsbg.DataGridView1.DataSource = dt
        Frm_jsbg.DataGridView1.Columns(0).Width = 50
        Me.Close()
        Me.Dispose()

    End Sub
End Class
