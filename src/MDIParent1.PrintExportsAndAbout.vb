' Menu handlers on the MDI parent form that export per-teacher and per-class timetables to a new
' Excel workbook and open several modal dialogs. Both exports read one recordset of teachers or
' classes and a second recordset from kbjg, whose rows and columns define the timetable grid. They
' write one fixed-height block per record, then format every block in a second pass. Each grid
' cell is looked up in the first recordset by a field name built from a kbjg row label and a kbjg
' column name. Excel stays hidden while the sheet is built and is shown, unsaved, at the end.
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    Private Sub 导出教师课程打印表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出教师课程打印表ToolStripMenuItem.Click
        ' Any runtime error, such as a missing "label/column" field in rs, skips only the failing
        ' statement, so the export carries on and may leave cells blank.
        On Error Resume Next
        Dim s3 As Integer
        ' When yn_hf(str_xxmc) is False, the prompt warns that only the first 10 teachers are
        ' exported, and the check inside the loop enforces that limit.
        If yn_hf(str_xxmc) = False Then
            s3 = MsgBox("即将导出，过程可能会花费一些时间，请等待，你是未授权用户只能导出前10个位教师。是否继续？", vbQuestion + vbYesNo + vbCritical, "导出")
            If s3 = vbNo Then Exit Sub
        Else
            s3 = MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", vbQuestion + vbYesNo + vbCritical, "导出")
            If s3 = vbNo Then Exit Sub
        End If
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        Dim exlapp As Microsoft.Office.Interop.Excel.Application
        Dim exlbook As Microsoft.Office.Interop.Excel.Workbook
        Dim exlsheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Excel stays invisible until the whole sheet is written and formatted.
        exlapp = CreateObject("excel.application") '创建EXCEL对象 
        exlbook = exlapp.workbooks.add() '新建一个工作表 
        exlsheet = exlapp.sheets(1) '设置当前活动页 
        exlapp.visible = False '显示EXCEL表格，也可以后台运行
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        ' Two separate Class1 instances give two recordsets over the same path_open, so rs1 can be
        ' rewound for every rs row without moving rs.
        Dim path_db As Class1 = New Class1
        Dim path_db1 As Class1 = New Class1
        path_db.path_kb = path_open
        path_db1.path_kb = path_open
        rs = path_db.db_recordset("select * from kczbxm order by 姓名")
        rs1 = path_db1.db_recordset("select * from kbjg ")
        Dim fields As Integer
        ' fields is the row count of kbjg, not its column count. Each kbjg row becomes one
        ' timetable line, so one teacher's block takes fields + 4 rows: title, info, column
        ' header, the grid rows and a print-time row.
        fields = rs1.RecordCount
        ToolStripProgressBar1.Maximum = rs.RecordCount
        ToolStripProgressBar1.Minimum = 0
        Do While rs.EOF = False
            ' AbsolutePosition is 1-based, so reaching 11 means ten records have been written;
            ' only then is yn_hf checked again and the loop left.
            If rs.AbsolutePosition = 11 Then
                If yn_hf(str_xxmc) = False Then
                    Exit Do
                End If
            End If
            ' A block's start row is (position - 1) * (fields + 4) + 1. With fields = 8, the
            ' second teacher starts at row 13, its grid fills rows 16 to 23 and its print time
            ' goes in row 24.
            exlsheet.Cells(((rs.AbsolutePosition - 1) * (fields + 4)) + 1, 1) = str_xxmc & "教师课表"
            exlsheet.Cells(((rs.AbsolutePosition - 1) * (fields + 4)) + 2, 1) = "姓名：" & rs.Fields("姓名").Value & " 学期：" & Frm_main.TextBox1.Text & " 执行时间：" & Frm_main.TextBox2.Text
            ' The header row uses kbjg's column names, one per sheet column starting at A.
            For i = 0 To rs1.Fields.Count - 1
                exlsheet.Cells(((rs.AbsolutePosition - 1) * (fields + 4)) + 3, i + 1) = rs1.Fields.Item(i).Name
            Next
            ' The rewind is required because the inner loop leaves rs1 at EOF after each teacher.
            rs1.MoveFirst()
            Do While rs1.EOF = False
                ' rs1.AbsolutePosition starts at 1, so the first kbjg row lands directly under the
                ' header row, and column A gets that row's first field.
                exlsheet.Cells(((rs.AbsolutePosition - 1) * (fields + 4) + 3) + rs1.AbsolutePosition, 1) = rs1.Fields(0).Value
                For ii = 1 To rs1.Fields.Count - 1
                    ' The cell value is read from the teacher record's field named by the kbjg
                    ' row's first value, a slash and the kbjg column name.
                    exlsheet.Cells(((rs.AbsolutePosition - 1) * (fields + 4) + 3) + rs1.AbsolutePosition, ii + 1) = rs.Fields(rs1.Fields(0).Value & "/" & rs1.Fields(ii).Name).Value
                Next
                rs1.MoveNext()
            Loop
            ' Offset 3 + fields + 1 puts the print time on the last row of the block.
            exlsheet.Cells(((rs.AbsolutePosition - 1) * (fields + 4) + 3) + fields + 1, 1) = "打印时间:" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            rs.MoveNext()
            ' The bar is set after MoveNext, so it counts completed records.
            ToolStripProgressBar1.Value = rs.AbsolutePosition
        Loop
        '先要设置列宽与行高 
        exlsheet.Columns.ColumnWidth = 113 / rs1.Fields.Count / 2
        ' The column width set above is halved because the finished block is later duplicated side
        ' by side. Row height is shared so that each block's fields + 4 rows total 472.5 points;
        ' with fields = 8, each row is 39.375.
        exlsheet.Rows.RowHeight = 472.5 / (fields + 4)
        ' The last column letter is formed by adding Fields.Count - 1 to "A", so 8 kbjg columns
        ' give "H". The range runs down to the last row of the final block for rs.RecordCount
        ' records.
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).Font.Size = 10
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).WrapText = True
        ' i walks the block start rows (1, 13, 25 and so on when fields = 8). In each block the
        ' title, info and print-time rows are merged across all columns and given their own font
        ' and border settings, which override the range-wide ones.
        For i = 1 To (fields + 4) * rs.RecordCount Step fields + 4
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).MergeCells = True
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).HorizontalAlignment = 3
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).Font.Size = 16
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).Font.Name = "黑体"
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).Borders.LineStyle = 0
            exlsheet.Range("A" & i + 1 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + 1).MergeCells = True
            exlsheet.Range("A" & i + 1 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + 1).Font.Size = 12
            exlsheet.Range("A" & i + 1 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + 1).Borders.LineStyle = 0
            exlsheet.Range("A" & i + fields + 3 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + fields + 3).MergeCells = True
            exlsheet.Range("A" & i + fields + 3 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + fields + 3).Borders.LineStyle = 0
        Next
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).Copy()
        exlsheet.Range(Chr(rs1.Fields.Count + 1 + Asc("A")) & "1").PasteSpecial()
        ' A4 landscape, with the margins given in points.
        exlsheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        exlsheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
        exlsheet.PageSetup.LeftMargin = 20
        exlsheet.PageSetup.RightMargin = 20
        exlsheet.PageSetup.TopMargin = 50
        exlsheet.PageSetup.BottomMargin = 50
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Excel is shown only now, with the workbook left unsaved for the user.
        exlapp.visible = True
    End Sub

    ''' <summary>
    ''' Same flow as the teacher export, but over kczb ordered by class name and without the
    ''' side-by-side copy. rs1.RecordCount is used where the teacher export uses fields; both hold
    ''' the same count.
    ''' </summary>
    Private Sub 导出班级课程打印表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出班级课程打印表ToolStripMenuItem.Click
        On Error Resume Next
        Dim s3 As Integer
        If yn_hf(str_xxmc) = False Then
            s3 = MsgBox("即将导出，过程可能会花费一些时间，请等待，你是未授权用户只能导出前10个班级。是否继续？", vbQuestion + vbYesNo + vbCritical, "导出")
            If s3 = vbNo Then Exit Sub
        Else
            s3 = MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", vbQuestion + vbYesNo + vbCritical, "导出")
            If s3 = vbNo Then Exit Sub
        End If
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim exlapp As Microsoft.Office.Interop.Excel.Application
        Dim exlbook As Microsoft.Office.Interop.Excel.Workbook
        Dim exlsheet As Microsoft.Office.Interop.Excel.Worksheet
        exlapp = CreateObject("excel.application") '创建EXCEL对象 
        exlbook = exlapp.workbooks.add() '新建一个工作表 
        exlsheet = exlapp.sheets(1) '设置当前活动页 
        exlapp.visible = False '显示EXCEL表格，也可以后台运行
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset
        Dim path_db As Class1 = New Class1
        Dim path_db1 As Class1 = New Class1
        path_db.path_kb = path_open
        path_db1.path_kb = path_open
        rs = path_db.db_recordset("select * from kczb order by 班级名称")
        rs1 = path_db1.db_recordset("select * from kbjg ")
        Dim fields As Integer
        fields = rs1.RecordCount
        ToolStripProgressBar1.Maximum = rs.RecordCount
        ToolStripProgressBar1.Minimum = 0
        Do While rs.EOF = False
            ' Without yn_hf approval the loop stops after ten classes, matching the warning in the
            ' prompt.
            If rs.AbsolutePosition = 11 Then
                If yn_hf(str_xxmc) = False Then
                    Exit Do
                End If
            End If
            ' The block layout matches the teacher export: fields + 4 rows per class for the
            ' title, info, header, grid and print-time rows.
            exlsheet.Cells(((rs.AbsolutePosition - 1) * (rs1.RecordCount + 4)) + 1, 1) = str_xxmc & "班级课表"
            exlsheet.Cells(((rs.AbsolutePosition - 1) * (rs1.RecordCount + 4)) + 2, 1) = "班级：" & rs.Fields("班级名称").Value & "    学期：" & Frm_main.TextBox1.Text & "   执行时间：" & Frm_main.TextBox2.Text

            For i = 0 To rs1.Fields.Count - 1
                exlsheet.Cells(((rs.AbsolutePosition - 1) * (rs1.RecordCount + 4)) + 3, i + 1) = rs1.Fields.Item(i).Name
            Next
            rs1.MoveFirst()
            Do While rs1.EOF = False
                exlsheet.Cells(((rs.AbsolutePosition - 1) * (rs1.RecordCount + 4)) + 3 + rs1.AbsolutePosition, 1) = rs1.Fields(0).Value
                For ii = 1 To rs1.Fields.Count - 1
                    ' The same "row label/column name" field lookup, here against the class
                    ' record.
                    exlsheet.Cells(((rs.AbsolutePosition - 1) * (rs1.RecordCount + 4)) + 3 + rs1.AbsolutePosition, ii + 1) = rs.Fields(rs1.Fields(0).Value & "/" & rs1.Fields(ii).Name).Value
                Next
                rs1.MoveNext()
            Loop
            exlsheet.Cells(((rs.AbsolutePosition - 1) * (rs1.RecordCount + 4)) + 3 + rs1.RecordCount + 1, 1) = "打印时间:" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            rs.MoveNext()
            ToolStripProgressBar1.Value = rs.AbsolutePosition
        Loop
        ' The full width of 113 is split across the kbjg columns without halving, because no
        ' duplicate copy is pasted in this export.
        exlsheet.Columns.ColumnWidth = 113 / rs1.Fields.Count
        exlsheet.Rows.RowHeight = 472.5 / (fields + 4)
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).Font.Size = 10
        exlsheet.Range("A1:" & Chr(rs1.Fields.Count - 1 + Asc("A")) & rs.RecordCount * (fields + 4)).WrapText = True
        For i = 1 To (fields + 4) * rs.RecordCount Step fields + 4
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).MergeCells = True
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).HorizontalAlignment = 3
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).Font.Size = 16
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).Font.Name = "黑体"
            exlsheet.Range("A" & i & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i).Borders.LineStyle = 0
            exlsheet.Range("A" & i + 1 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + 1).MergeCells = True
            exlsheet.Range("A" & i + 1 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + 1).Font.Size = 12
            exlsheet.Range("A" & i + 1 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + 1).Borders.LineStyle = 0
            exlsheet.Range("A" & i + fields + 3 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + fields + 3).MergeCells = True
            exlsheet.Range("A" & i + fields + 3 & ":" & Chr(rs1.Fields.Count - 1 + Asc("A")) & i + fields + 3).Borders.LineStyle = 0
        Next
        exlsheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        exlsheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
        exlsheet.PageSetup.LeftMargin = 20
        exlsheet.PageSetup.RightMargin = 20
        exlsheet.PageSetup.TopMargin = 50
        exlsheet.PageSetup.BottomMargin = 50
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' Excel becomes visible only after all formatting is done.
        exlapp.visible = True
    End Sub

    ''' <summary>
    ''' ShowDialog opens the dialog modally, blocking this form until the dialog closes.
    ''' </summary>
    Private Sub 版权信息ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 版权信息ToolStripMenuItem.Click
        frm_about.ShowDialog()
    End Sub

    Private Sub 购买授权ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 购买授权ToolStripMenuItem.Click
        Frm_buy.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens Frm_xnxq modally, like the other dialog menu items.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        Frm_xnxq.ShowDialog()
    End Sub

    Private Sub 发布ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 发布ToolStripMenuItem.Click
        frm_send.ShowDialog()
    End Sub


End Class
