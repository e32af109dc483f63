''' <summary>
''' Fills free periods automatically. The button reads the class timetable, the teacher timetable
''' and the zdpk history. It walks the classes in the timetable screen's order, and their plans by
''' 序号, placing each missing lesson. Only each class's kcjhb batch is sent as it finishes; the
''' timetables and history are sent at the end. The screen then reloads and the counts are shown.
''' </summary>
Public Class frm_zdpk

    ''' <summary>
    ''' Places each course's missing lessons (周课时 − 已排课时) in periods where the class and the
    ''' teacher are both free, a new day first, and writes kczb, kczbxm, 已排课时 and the history
    ''' table zdpk. Unlicensed, only the first ten classes of the timetable screen are scheduled.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' Period names are split at commas into day/period, and the search below stops at Length −
        ' 2, so the last item is never tried.
        Dim sd() As String = str_fileds.Split(",")
        Dim rs_bj As ADODB.Recordset = rs_param("select * from kczb")
        Dim rs_js As ADODB.Recordset = rs_param("select * from kczbxm")
        Dim rs_zd As ADODB.Recordset = rs_param("select * from zdpk")
        ' xh continues after the largest 顺序号 already in zdpk, so this run's placements number on
        ' from earlier ones; null numbers are ignored.
        Dim xh As Integer = 0
        Do While Not rs_zd.EOF
            If Not IsDBNull(rs_zd.Fields("顺序号").Value) Then xh = Math.Max(xh, rs_zd.Fields("顺序号").Value)
            rs_zd.MoveNext()
        Loop
        Dim placed As Integer = 0, failed As Integer = 0
        For n As Integer = 0 To Frm_main.ComboBox1.Items.Count - 1
            ' Unlicensed, the loop ends on reaching index 10, so only classes 0 to 9 are handled.
            If n = 10 And Not yn_hf(str_xxmc) Then Exit For
            Dim bj As String = Frm_main.ComboBox1.Items(n) & ""
            rs_bj.MoveFirst()
            Do Until rs_bj.EOF OrElse rs_bj.Fields("班级名称").Value & "" = bj
                rs_bj.MoveNext()
            Loop
            ' A class listed on the screen but without a kczb row is skipped.
            If rs_bj.EOF Then Continue For
            Dim rs_jh As ADODB.Recordset = rs_param("select * from kcjhb where 班级=? order by 序号", bj)
            Do While Not rs_jh.EOF
                Dim kc As String = rs_jh.Fields("开设课程").Value & "", js As String = rs_jh.Fields("任课教师").Value & ""
                Dim ypks As Integer = Val(rs_jh.Fields("已排课时").Value & "")
                ' 公共 courses need no teacher. For others, has_js is True only when a kczbxm row
                ' exists, and rs_js is left on that row.
                Dim has_js As Boolean = js = "公共"
                If Not has_js And rs_js.RecordCount > 0 Then
                    rs_js.MoveFirst()
                    Do Until rs_js.EOF OrElse rs_js.Fields("姓名").Value & "" = js
                        rs_js.MoveNext()
                    Loop
                    has_js = Not rs_js.EOF
                End If
                ' k runs from one past the placed lessons up to 周课时; for example, 周课时 5 with 3
                ' placed gives two passes.
                For k As Integer = ypks + 1 To Val(rs_jh.Fields("周课时").Value & "")
                    Dim best As String = ""
                    For i As Integer = 0 To sd.Length - 2
                        ' A period qualifies when the class cell is empty and the teacher is 公共 or
                        ' free there. The first qualifying period on a day without this course
                        ' wins; otherwise the first qualifying period is kept.
                        If rs_bj.Fields(sd(i)).Value & "" = "" And has_js AndAlso (js = "公共" OrElse rs_js.Fields(sd(i)).Value & "" = "") Then
                            Dim day As String = sd(i).Split("/")(0)
                            If Not sd.Any(Function(x) x.StartsWith(day & "/") AndAlso rs_bj.Fields(x).Value & "" = kc) Then
                                best = sd(i)
                                Exit For
                            End If
                            If best = "" Then best = sd(i)
                        End If
                    Next
                    ' With no qualifying period the lesson counts as failed and 已排课时 is not
                    ' raised, so a later run tries it again.
                    If best = "" Then
                        failed += 1
                        Continue For
                    End If
                    rs_bj.Update(best, kc)
                    ' The teacher cell holds class plus course, the form the other screens match
                    ' against.
                    If js <> "公共" Then rs_js.Update(best, bj & kc)
                    ypks += 1
                    rs_jh.Update("已排课时", ypks)
                    xh += 1
                    rs_zd.AddNew()
                    rs_zd.Update("教师姓名", js)
                    rs_zd.Update("星期", best.Split("/")(0))
                    rs_zd.Update("节次", best.Split("/")(1))
                    rs_zd.Update("课程", kc)
                    rs_zd.Update("班级", bj)
                    rs_zd.Update("顺序号", xh)
                    rs_zd.Update("时段", best)
                    placed += 1
                Next
                rs_jh.MoveNext()
            Loop
            rs_jh.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        Next
        rs_bj.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        rs_js.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        rs_zd.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        refresh_main()
        Me.Cursor = Cursors.Default
        Label2.Text = "已排 " & placed & " 节，" & failed & " 节没有空闲课时。"
        MsgBox("自动排课完成：已排 " & placed & " 节，" & failed & " 节没有空闲课时。", MsgBoxStyle.Information, "自动排课")
    End Sub
End Class
