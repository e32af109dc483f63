' Handles main-window commands for the timetable database at path_open: saving a dated copy of the
' file, opening the scheduling and more-options dialogs, snapshotting the current schedule, and
' exporting to Excel the teachers whose schedule differs from that snapshot. The snapshot writes
' one joined string per teacher into kczbxmjd and per class into kczbbjjd, and the export rebuilds
' the same string from kczbxm and compares it, so both must join fields identically. Teachers with
' no snapshot row are always exported. Both database commands open the shared temp_conn and close
' it before returning normally.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        On Error GoTo a1
        sfd1.Filter = "课表文件|*.ctb" & "|All files|*.*"
        Dim str_filename As String
        ' The default name joins two frm_main fields with an unpadded date, so month 3 and day 5
        ' give -3-5 rather than -03-05.
        str_filename = frm_main.Label1.Text & frm_main.TextBox1.Text & Date.Now.Year & "-" & Date.Now.Month & "-" & Date.Now.Day & ".ctb"
        sfd1.FileName = str_filename
        If sfd1.ShowDialog = DialogResult.OK Then
            ' Copies the open database file itself, overwriting any existing target; any failure
            ' jumps to a1.
            My.Computer.FileSystem.CopyFile(path_open, sfd1.FileName, True)
        End If
        Exit Sub
a1:
        MsgBox("写文件错误，请检查", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "错误")
    End Sub

    '全自动排课
    Private Sub 自动排课ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自动排课ToolStripMenuItem.Click
        frm_zdpk.ShowDialog()

    End Sub


    '导出调课
    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton8.Click
        Dim rs_t As ADODB.Recordset
        Dim rs_c As ADODB.Recordset
        Dim rs_b As ADODB.Recordset
        Dim rs_bc As ADODB.Recordset
        ' Refuses before touching the database when yn_hf returns False.
        If yn_hf(str_xxmc) = False Then
            MsgBox("你是未授权用户不能使用该功能！", MsgBoxStyle.Exclamation, "不可使用")
            Exit Sub
        End If

        Dim i1 As Integer
        i1 = MsgBox("该功能将记忆当前排课，以后的排课变动以此为对比点，方便你导出课程有变动的教师和班级。是否继续？", MsgBoxStyle.Exclamation Or vbYesNo, "导出")
        If i1 = vbNo Then Exit Sub
        temp_conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        rs_t = New ADODB.Recordset
        rs_c = New ADODB.Recordset
        rs_b = New ADODB.Recordset
        rs_bc = New ADODB.Recordset
        ' Client cursors with batch-optimistic locking keep deletes and additions local until
        ' UpdateBatch sends them.
        rs_t.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs_c.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs_b.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs_bc.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs_t.Open("select * from kczbxm ", temp_conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        rs_c.Open("select * from kczbxmjd ", temp_conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        rs_b.Open("select * from kczb ", temp_conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        rs_bc.Open("select * from kczbbjjd ", temp_conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
        ' Marks every old snapshot row deleted; the deletes only reach the database with the first
        ' UpdateBatch below, so they are not sent if kczbxm is empty.
        Do Until rs_c.EOF = True
            rs_c.Delete(ADODB.AffectEnum.adAffectCurrent)
            rs_c.MoveNext()
        Loop
        Do Until rs_bc.EOF = True
            rs_bc.Delete(ADODB.AffectEnum.adAffectCurrent)
            rs_bc.MoveNext()
        Loop
        ' Each teacher becomes one snapshot row: 姓名 plus 节点, the values of fields 1 to last each
        ' followed by |, so values a and b give a|b|; field 0 is left out.
        Do Until rs_t.EOF = True
            rs_c.AddNew()
            rs_c.Update("姓名", rs_t.Fields("姓名").Value)
            Dim str_temp As String
            str_temp = ""
            For i As Integer = 1 To rs_t.Fields.Count - 1
                str_temp = str_temp & rs_t.Fields(i).Value & "|"
            Next
            rs_c.Update("节点", str_temp)
            ' Commits the new row together with any pending deletes.
            rs_c.UpdateBatch(ADODB.AffectEnum.adAffectAll)
            rs_t.MoveNext()
        Loop
        ' Same snapshot for classes, keyed by 班级名称, from kczb into kczbbjjd.
        Do Until rs_b.EOF = True
            rs_bc.AddNew()
            rs_bc.Update("班级名称", rs_b.Fields("班级名称").Value)
            Dim str_temp As String
            str_temp = ""
            For i As Integer = 1 To rs_b.Fields.Count - 1
                str_temp = str_temp & rs_b.Fields(i).Value & "|"
            Next
            rs_bc.Update("节点", str_temp)
            rs_bc.UpdateBatch(ADODB.AffectEnum.adAffectAll)
            rs_b.MoveNext()
        Loop
        temp_conn.Close()
    End Sub


    ''' <summary>
    ''' Compares each teacher with the snapshot and lays every changed teacher out as a printable
    ''' block on a new Excel sheet.
    ''' </summary>
    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        temp_conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        Dim excelapp As Excel.Application
        Dim cls1 As New Class1
        cls1.path_kb = path_open
        Dim rows_count As Integer
        Dim rs As ADODB.Recordset
        Dim dt As DataTable
        Dim dt_temp As DataTable
        dt_temp = cls1.MdbMytab("select * from kczbxm")
        For i = 0 To dt_temp.Rows.Count - 1
            Dim rs_d As ADODB.Recordset
            Dim str_t As String
            str_t = ""
            ' Must build 节点 exactly as ToolStripButton8_Click does, columns 1 onward each followed
            ' by |, or every teacher looks changed.
            For j = 1 To dt_temp.Columns.Count - 1
                str_t = str_t & dt_temp.Rows(i)(j) & "|"
            Next
            rs_d = New ADODB.Recordset
            rs_d.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Doubling single quotes keeps names containing ' valid inside the SQL literal.
            rs_d.Open("select * from kczbxmjd where 姓名='" & Replace(dt_temp.Rows(i).Item("姓名").ToString(), "'", "''") & "' ", temp_conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
            ' A teacher is dropped only when a snapshot row exists and its 节点 equals the current
            ' string; only the first matching snapshot row is compared.
            If rs_d.RecordCount > 0 Then
                If rs_d.Fields("节点").Value = str_t Then
                    dt_temp.Rows(i).Delete()
                End If
            End If
        Next
        ' Removes the rows marked by Delete above, leaving only changed or unsnapshotted teachers.
        dt_temp.AcceptChanges()
        dt = dt_temp
        temp_conn.Close()
        ' When nothing changed, Excel is never started.
        If dt_temp.Rows.Count <= 0 Then
            MsgBox("课表没有更改，没有可导出的教师！", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "导出")
            Exit Sub
        End If
        If yn_hf(str_xxmc) = False Then
            MsgBox("你是未授权用户不能使用该功能！", MsgBoxStyle.Exclamation, "不可使用")
            Exit Sub
        End If
        Dim i1 As Integer
        i1 = MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", MsgBoxStyle.Exclamation Or vbYesNo, "导出")
        If i1 = vbNo Then Exit Sub
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        Me.Cursor = Cursors.WaitCursor
        ' kbjg drives the layout: each teacher block is its record count N plus 4 rows tall.
        rs = cls1.db_recordset("select * from kbjg ")
        rows_count = rs.RecordCount
        excelapp = CreateObject("excel.application", "")
        Dim wb As Excel._Workbook
        Dim ws As Excel._Worksheet
        wb = excelapp.Workbooks.Add
        ws = excelapp.Sheets(1)
        excelapp.Visible = False
        ToolStripProgressBar1.Maximum = dt_temp.Rows.Count
        ToolStripProgressBar1.Minimum = 0
        For k = 0 To dt_temp.Rows.Count - 1

            ' Authorization is checked again at the eleventh teacher; failing it stops writing
            ' further blocks, though the formatting below still spans all of them.
            If k = 10 Then
                If yn_hf(str_xxmc) = False Then
                    Exit For
                End If
            End If
            '在这里放行辑教师基本信息循环
            ws.Cells(k * (rs.RecordCount + 4) + 1, 1) = str_xxmc & "教师课表"
            ws.Cells(k * (rs.RecordCount + 4) + 2, 1) = "姓名：" & dt_temp.Rows(k).Item("姓名") & "    学期：" & frm_main.TextBox1.Text & "   执行时间：" & frm_main.TextBox2.Text
            For i = 0 To rs.Fields.Count - 1
                ws.Cells(k * (rs.RecordCount + 4) + 3, i + 1) = rs.Fields(i).Name
            Next
            rs.MoveFirst()
            Do Until rs.EOF = True
                ' AbsolutePosition is 1-based, so the first record lands on the row just below the
                ' headers.
                ws.Cells(k * (rs.RecordCount + 4) + 3 + rs.AbsolutePosition, 1) = rs.Fields(0).Value
                For i = 1 To rs.Fields.Count - 1
                    ' Only fields whose value is True get a cell, labelled as the field-0 value, a
                    ' slash and the field name.
                    If rs.Fields(i).Value = True Then
                        ws.Cells(k * (rs.RecordCount + 4) + 3 + rs.AbsolutePosition, i + 1) = rs.Fields(0).Value & "/" & rs.Fields(i).Name
                    End If
                Next
                rs.MoveNext()
            Loop
            ' Footer row sits at block start plus N+3.
            ws.Cells(k * (rs.RecordCount + 4) + 3 + rs.RecordCount + 1, 1) = "打印时间:" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            ToolStripProgressBar1.Value = k + 1
        Next
        '表格外观
        ws.Columns.ColumnWidth = 113 / rs.Fields.Count / 2
        ' Divides 472.5 points evenly across the N+4 rows of a block.
        ws.Rows.RowHeight = 472.5 / (rows_count + 4)
        ' The last column letter is A plus field count minus one, so 6 fields give F; the range
        ' covers every block.
        ws.Range("A1:" & Chr(rs.Fields.Count - 1 + 65) & dt_temp.Rows.Count * (rows_count + 4)).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        ws.Range("A1:" & Chr(rs.Fields.Count - 1 + 65) & dt_temp.Rows.Count * (rows_count + 4)).Font.Size = 10
        ws.Range("A1:" & Chr(rs.Fields.Count - 1 + 65) & dt_temp.Rows.Count * (rows_count + 4)).WrapText = True
        ' Steps by block height so k is each block's title row; title, info and footer rows are
        ' merged across all columns and lose their borders.
        For k = 1 To (rows_count + 4) * dt_temp.Rows.Count Step rows_count + 4
            ws.Range("A" & k & ":" & Chr(rs.Fields.Count - 1 + 65) & k).MergeCells = True
            ws.Range("A" & k & ":" & Chr(rs.Fields.Count - 1 + 65) & k).HorizontalAlignment = 3
            ws.Range("A" & k & ":" & Chr(rs.Fields.Count - 1 + 65) & k).Font.Size = 16
            ws.Range("A" & k & ":" & Chr(rs.Fields.Count - 1 + 65) & k).Font.Name = "黑体"
            ws.Range("A" & k & ":" & Chr(rs.Fields.Count - 1 + 65) & k).Borders.LineStyle = 0
            ws.Range("A" & k + 1 & ":" & Chr(rs.Fields.Count - 1 + 65) & k + 1).MergeCells = True
            ws.Range("A" & k + 1 & ":" & Chr(rs.Fields.Count - 1 + 65) & k + 1).Font.Size = 12
            ws.Range("A" & k + 1 & ":" & Chr(rs.Fields.Count - 1 + 65) & k + 1).Borders.LineStyle = 0
            ws.Range("A" & k + rows_count + 3 & ":" & Chr(rs.Fields.Count - 1 + 65) & k + rows_count + 3).MergeCells = True
            ws.Range("A" & k + rows_count + 3 & ":" & Chr(rs.Fields.Count - 1 + 65) & k + rows_count + 3).Borders.LineStyle = 0
        Next
        ws.Range("A1:" & Chr(rs.Fields.Count - 1 + 65) & dt_temp.Rows.Count * (rows_count + 4)).Copy()
        ' Pastes a full copy one blank column to the right, so with 6 fields A–F is duplicated
        ' starting at H.
        ws.Range(Chr(rs.Fields.Count + 1 + 65) & "1").PasteSpecial(Excel.XlPasteType.xlPasteAll, Excel.XlPasteSpecialOperation.xlPasteSpecialOperationNone)
        ws.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
        ws.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
        ws.PageSetup.LeftMargin = 20
        ws.PageSetup.RightMargin = 20
        ws.PageSetup.TopMargin = 50
        ws.PageSetup.BottomMargin = 50

        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = Cursors.Default
        ' Excel is only shown once formatting ends; the workbook is left unsaved for the user.
        excelapp.Visible = True
    End Sub

    '更多
    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        frm_pkcs.ShowDialog()
    End Sub
End Class
