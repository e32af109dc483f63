''' <summary>
''' Edits a class's course plan after lessons have been placed. Loading fills the teacher choices
''' and the class list from kczb, and choosing a class shows its kcjhb rows. Saving matches those
''' rows against the grid. A removed course is cleared from the class and teacher cells, and a
''' changed teacher has the course's cells moved from the old teacher's kczbxm row to the new one.
''' New grid rows are then added. js_row positions the rs_js recordset that Button1_Click opens.
''' </summary>
Public Class Frm_bjkcbg
    ''' <summary>
    ''' Teacher timetable recordset shared by Button1_Click and js_row; Button1_Click opens it
    ''' before any js_row call.
    ''' </summary>
    Dim rs_js As ADODB.Recordset

    Private Sub Frm_bjkcbg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        teacher_items(Column2)
        DGV.Rows.Clear()
        CB_add(ComboBox1, rs_table("select 班级名称 from kczb order by 班级名称"), True)
    End Sub

    ''' <summary>
    ''' Shows the class's plan. A row read from kcjhb keeps its course in Tag, and its course
    ''' cannot be edited; removing the row removes the course.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        PlanToRows(DGV, rs_table("select 开设课程,任课教师,周课时,场地限制,已排课时 from kcjhb where 班级=? order by 序号", ComboBox1.Text))
        For Each row As DataGridViewRow In DGV.Rows
            If Not row.IsNewRow Then
                ' Tag marks a row as already stored. Rows typed in later have no Tag, and saving
                ' finds a stored row's kcjhb record by this course name.
                row.Tag = row.Cells(0).Value & ""
                row.Cells(0).ReadOnly = True
            End If
        Next
    End Sub

    ''' <summary>Moves rs_js to the teacher's row; a teacher new to the timetable gets an empty row when add is set.</summary>
    Private Function js_row(ByVal name As String, ByVal add As Boolean) As Boolean
        ' The search starts from the top on each call, and moves there only when rows exist.
        If rs_js.RecordCount > 0 Then rs_js.MoveFirst()
        Do While Not rs_js.EOF
            If rs_js.Fields("姓名").Value & "" = name Then Return True
            rs_js.MoveNext()
        Loop
        If Not add Then Return False
        ' The new row's period cells are set to empty strings so later checks read that teacher as
        ' free everywhere.
        rs_js.AddNew()
        rs_js.Update("姓名", name)
        For i As Integer = 1 To rs_js.Fields.Count - 1
            rs_js.Update(i, "")
        Next
        Return True
    End Function

    ''' <summary>
    ''' Stores the plan and keeps the class timetable, the teacher timetables and 已排课时 in step.
    ''' Nothing is written until every lesson has found its place.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DGV.EndEdit()
        Dim bj As String = ComboBox1.Text
        If bj = "" Or Not plan_ok(DGV) Then Exit Sub
        Dim rs_bj As ADODB.Recordset = rs_param("select * from kczb where 班级名称=?", bj)
        Dim rs_jh As ADODB.Recordset = rs_param("select * from kcjhb where 班级=?", bj)
        rs_js = rs_param("select * from kczbxm")
        Dim kept As New List(Of String)
        For Each row As DataGridViewRow In DGV.Rows
            If row.Tag IsNot Nothing Then kept.Add(row.Tag)
        Next
        Do While Not rs_jh.EOF
            Dim kc As String = rs_jh.Fields("开设课程").Value & "", js As String = rs_jh.Fields("任课教师").Value & ""
            ' When no grid row carries this course as its Tag, the row was removed in the grid;
            ' the course then leaves the class timetable and the teacher's cells.
            Dim row As DataGridViewRow = DGV.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) r.Tag IsNot Nothing AndAlso r.Tag = kc)
            Dim new_js As String = If(row Is Nothing, js, row.Cells(1).Value & "")
            ' Fields from index 1 of kczb are periods, and each period holding this course is one
            ' of its lessons.
            For i As Integer = 1 To rs_bj.Fields.Count - 1
                If rs_bj.Fields(i).Value & "" = kc And kc <> "" Then
                    Dim sd As String = rs_bj.Fields(i).Name
                    If row Is Nothing Then rs_bj.Update(i, "")
                    If row Is Nothing Or new_js <> js Then
                        ' The old teacher's cell is cleared only when it still reads class plus
                        ' course; for example, 2班 with 英语 needs 2班英语. 公共 has no row to clear.
                        If js <> "公共" AndAlso js_row(js, False) AndAlso rs_js.Fields(sd).Value & "" = bj & kc Then rs_js.Update(sd, "")
                    End If
                    ' The new teacher must be free at every period the course holds. The first
                    ' clash stops the save with a message, and since no UpdateBatch has run yet,
                    ' nothing is written.
                    If row IsNot Nothing And new_js <> js And new_js <> "公共" And new_js <> "" Then
                        js_row(new_js, True)
                        If rs_js.Fields(sd).Value & "" <> "" Then
                            MsgBox(new_js & "在" & sd & "已排有课程（" & rs_js.Fields(sd).Value & "），不能接任" & kc & "！", MsgBoxStyle.Critical, "不能保存")
                            Exit Sub
                        End If
                        rs_js.Update(sd, bj & kc)
                    End If
                End If
            Next
            If row Is Nothing Then
                rs_jh.Delete(ADODB.AffectEnum.adAffectCurrent)
            Else
                rs_jh.Update("任课教师", new_js)
                ' plan_ok has already required 周课时 to be digits, so CInt gets a whole number.
                rs_jh.Update("周课时", CInt(row.Cells(2).Value))
                rs_jh.Update("场地限制", row.Cells(3).Value & "")
                ' 序号 follows the grid order, so removed or reordered rows renumber the plan.
                rs_jh.Update("序号", row.Index + 1)
            End If
            rs_jh.MoveNext()
        Loop
        ' Untagged rows are new courses. They enter kcjhb with 已排课时 0, and their teacher gets an
        ' empty kczbxm row if missing, but no lessons are placed.
        For Each row As DataGridViewRow In DGV.Rows
            If row.Tag Is Nothing AndAlso Trim(row.Cells(0).Value & "") <> "" Then
                AddPlanRow(rs_jh, bj, row)
                If row.Cells(1).Value & "" <> "公共" And row.Cells(1).Value & "" <> "" Then js_row(row.Cells(1).Value & "", True)
            End If
        Next
        ' The batches are sent only after every row is processed, so an early exit above leaves
        ' the file untouched.
        rs_bj.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        rs_js.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        rs_jh.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        refresh_main()
        ' Reloading tags the rows again, so courses just added become stored ones.
        ComboBox1_SelectedIndexChanged(Nothing, Nothing)
        MsgBox("保存完成！")
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        RemoveRow(DGV)
    End Sub
End Class
