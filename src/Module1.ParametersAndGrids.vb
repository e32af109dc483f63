Partial Module Module1
    ''' <summary>
    ''' A client-side, batch-optimistic recordset on the open timetable for an SQL text whose ?
    ''' marks take the values in order.
    ''' </summary>
    Public Function rs_param(ByVal sql As String, ByVal ParamArray values() As Object) As ADODB.Recordset
        Dim conn As New ADODB.Connection
        conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = conn
        cmd.CommandText = sql
        For Each v As Object In values
            cmd.Parameters.Append(cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, v))
        Next
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(cmd, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        Return rs
    End Function

    ''' <summary>
    ''' Replaces every row of a table with the grid rows whose first cell is filled. A first cell
    ''' given twice is refused with a message, and nothing is stored.
    ''' </summary>
    Public Function DgvToTable(ByVal dgv As DataGridView, ByVal table As String) As Boolean
        Dim seen As New List(Of String)
        For Each row As DataGridViewRow In dgv.Rows
            Dim key As String = Trim(row.Cells(0).Value & "")
            If key <> "" Then
                If seen.Contains(key) Then
                    MsgBox(dgv.Columns(0).HeaderText & "【" & key & "】重复，请修改后再保存！", MsgBoxStyle.Critical, "重复")
                    Return False
                End If
                seen.Add(key)
            End If
        Next
        Dim rs As ADODB.Recordset = rs_param("select * from " & table)
        Do While Not rs.EOF
            rs.Delete(ADODB.AffectEnum.adAffectCurrent)
            rs.MoveNext()
        Loop
        For Each row As DataGridViewRow In dgv.Rows
            If Trim(row.Cells(0).Value & "") <> "" Then
                rs.AddNew()
                For i As Integer = 0 To dgv.Columns.Count - 1
                    rs.Update(dgv.Columns(i).HeaderText, Trim(row.Cells(i).Value & ""))
                Next
            End If
        Next
        rs.UpdateBatch(ADODB.AffectEnum.adAffectAll)
        Return True
    End Function

    ''' <summary>Removes the grid's current row, unless it is the row for new entries.</summary>
    Public Sub RemoveRow(ByVal dgv As DataGridView)
        If dgv.CurrentRow IsNot Nothing AndAlso Not dgv.CurrentRow.IsNewRow Then dgv.Rows.Remove(dgv.CurrentRow)
    End Sub

    ''' <summary>
    ''' Shows a class's plan in a plan grid; a teacher of the plan that is not among the 任课教师
    ''' choices joins them, so the grid can show it.
    ''' </summary>
    Public Sub PlanToRows(ByVal dgv As DataGridView, ByVal tb As DataTable)
        Dim col As DataGridViewComboBoxColumn = dgv.Columns(1)
        For Each r As DataRow In tb.Rows
            If Not col.Items.Contains(r(1) & "") Then col.Items.Add(r(1) & "")
        Next
        TbToRows(dgv, tb)
    End Sub

    ''' <summary>Adds a plan grid row to kcjhb for a class: 序号 is the row number, 已排课时 starts at 0.</summary>
    Public Sub AddPlanRow(ByVal rs As ADODB.Recordset, ByVal bj As String, ByVal row As DataGridViewRow)
        rs.AddNew()
        rs.Update("序号", row.Index + 1)
        rs.Update("班级", bj)
        rs.Update("开设课程", Trim(row.Cells(0).Value & ""))
        rs.Update("任课教师", row.Cells(1).Value & "")
        rs.Update("周课时", CInt(row.Cells(2).Value))
        rs.Update("已排课时", 0)
        rs.Update("场地限制", row.Cells(3).Value & "")
    End Sub

    ''' <summary>
    ''' Fills a grid whose columns are named as the table's from the rows of a query. The cells hold
    ''' text: the grid parses an edit to the type of the cell's value, and drops text that is not a number.
    ''' </summary>
    Public Sub TbToRows(ByVal dgv As DataGridView, ByVal tb As DataTable)
        dgv.Rows.Clear()
        For Each r As DataRow In tb.Rows
            dgv.Rows.Add(r.ItemArray.Select(Function(v) v & "").ToArray())
        Next
    End Sub

    ''' <summary>
    ''' Checks a class course plan grid: hours must be a whole number and a filled row must name
    ''' its course. Shows a message and returns False otherwise.
    ''' </summary>
    Public Function plan_ok(ByVal dgv As DataGridView) As Boolean
        For Each row As DataGridViewRow In dgv.Rows
            If Not row.IsNewRow Then
                Dim ks As String = Trim(row.Cells(2).Value & "")
                If Trim(row.Cells(0).Value & "") = "" And (ks <> "" Or Trim(row.Cells(1).Value & "") <> "") Then
                    MsgBox("第" & row.Index + 1 & "行没有填写开设课程！", MsgBoxStyle.Critical, "不能保存")
                    Return False
                End If
                If Trim(row.Cells(0).Value & "") <> "" And Not System.Text.RegularExpressions.Regex.IsMatch(ks, "^\d+$") Then
                    MsgBox("第" & row.Index + 1 & "行的周课时必须是整数！", MsgBoxStyle.Critical, "不能保存")
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    ''' <summary>Teachers of jsxmb and 公共, the choices of a plan grid's 任课教师 column.</summary>
    Public Sub teacher_items(ByVal col As DataGridViewComboBoxColumn)
        col.Items.Clear()
        col.Items.Add("公共")
        Dim tb As DataTable = rs_table("select 教师姓名 from jsxmb order by 教师姓名")
        For Each r As DataRow In tb.Rows
            If Not col.Items.Contains(r(0) & "") Then col.Items.Add(r(0) & "")
        Next
    End Sub

    Public Function rs_table(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim rs As ADODB.Recordset = rs_param(sql, values)
        rs_table = RsToTable(rs)
        rs.ActiveConnection.Close()
    End Function

    ''' <summary>
    ''' A recordset's rows as a DataTable of unchanged rows, as a data adapter fills it. Each column
    ''' takes the type of its first non-null value, so a BIT column is Boolean and shows as check
    ''' boxes in a grid.
    ''' </summary>
    Public Function RsToTable(ByVal rs As ADODB.Recordset) As DataTable
        Dim tb As New DataTable
        For i As Integer = 0 To rs.Fields.Count - 1
            Dim t As Type = GetType(String)
            If rs.RecordCount > 0 Then rs.MoveFirst()
            Do While Not rs.EOF
                If Not IsDBNull(rs.Fields(i).Value) Then
                    t = rs.Fields(i).Value.GetType()
                    Exit Do
                End If
                rs.MoveNext()
            Loop
            tb.Columns.Add(rs.Fields(i).Name, t)
        Next
        If rs.RecordCount > 0 Then rs.MoveFirst()
        Do While Not rs.EOF
            Dim row As DataRow = tb.NewRow()
            For i As Integer = 0 To rs.Fields.Count - 1
                row(i) = rs.Fields(i).Value
            Next
            tb.Rows.Add(row)
            rs.MoveNext()
        Loop
        tb.AcceptChanges()
        Return tb
    End Function

    ''' <summary>
    ''' Reloads the class and teacher lists of the timetable screen, keeps the chosen ones where
    ''' they remain, and shows their weeks again.
    ''' </summary>
    Public Sub refresh_main(Optional ByVal bj As String = Nothing)
        Dim t1 As String = If(bj, Frm_main.ComboBox1.Text), t2 As String = Frm_main.ComboBox2.Text
        CB_add(Frm_main.ComboBox1, rs_table("select 班级名称 from kczb order by 班级名称"), False)
        CB_add(Frm_main.ComboBox2, rs_table("select 姓名 from kczbxm where 姓名<>'公共' order by 姓名"), False)
        Frm_main.ComboBox1.SelectedIndex = Frm_main.ComboBox1.Items.IndexOf(t1)
        Frm_main.ComboBox2.SelectedIndex = Frm_main.ComboBox2.Items.IndexOf(t2)
    End Sub
End Module
