' Menu handlers on the main MDI form that rebuild the per-teacher timetable table kczbxm, recount
' the scheduled periods stored in kcjhb, and export the class or teacher timetable to Excel. The
' repair handler first calls greate_jskb, which fills kczbxm from the class table kczb and the
' course plan kcjhb. It then counts each teacher's matching cells and writes the totals back into
' kcjhb. Both export handlers build their column list from the flagged cells of kbjg, copy those
' columns from kczb or kczbxm into a DataTable, and write it to a new Excel sheet with a two-row
' header. All database access uses the Jet file at path_open.
Imports System.Threading
Imports ADODB
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Recounts 已排课时 for every kcjhb row. The rebuild has to run first, because the count compares
    ''' against the class-and-course strings that greate_jskb writes into each teacher row.
    ''' </summary>
    Private Sub 异常中断修复ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 异常中断修复ToolStripMenuItem.Click
        Select Case MsgBox("此功能用于因排课异常中断造成已排课时和实排课时不相符时，执行后会重新生成教师课表和重新统计已排课时，过程可能会花费一些时间，请等待。是否继续？", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Global.Microsoft.VisualBasic.MsgBoxStyle), "警告！")
            Case CType(MsgBoxResult.No, Global.Microsoft.VisualBasic.MsgBoxResult)
                Exit Sub
            Case Else
        End Select
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call greate_jskb()
        Dim db As Class1
        db = New Class1
        db.path_kb = path_open
        Dim rs_js_mc As Recordset
        rs_js_mc = db.db_recordset("select * from kczbxm")
        ToolStripProgressBar1.Maximum = rs_js_mc.RecordCount
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        Do While Not rs_js_mc.EOF
            db = New Class1
            db.path_kb = path_open
            Dim rs_xx_bj As Recordset
            ' Apostrophes in the teacher name are doubled so the name stays a single SQL string
            ' literal.
            rs_xx_bj = db.db_recordset("select * from kcjhb where 任课教师='" & Replace(rs_js_mc.Fields("姓名").Value & "", "'", "''") & "'")

            Do While Not rs_xx_bj.EOF
                Dim ysk As Integer
                ysk = 0
                Dim i As Integer
                ' Index 0 is left out because greate_jskb writes slots only from index 1. If a
                ' teacher row holds 一班语文 in three slots, the kcjhb row with 班级 一班 and 开设课程 语文 gets
                ' 3.
                For i = 1 To rs_js_mc.Fields.Count - 1
                    If rs_js_mc.Fields(i).Value = rs_xx_bj.Fields("班级").Value & rs_xx_bj.Fields("开设课程").Value Then
                        ysk = ysk + 1
                    End If
                Next
                ' UpdateBatch with adAffectAll sends every pending change in the recordset, so the
                ' value set here is still written after MoveNext.
                rs_xx_bj.Update("已排课时", ysk)
                rs_xx_bj.MoveNext()
                rs_xx_bj.UpdateBatch(AffectEnum.adAffectAll)
            Loop
            ' AbsolutePosition counts from 1, so the bar reaches Maximum (RecordCount) on the last
            ' teacher.
            ToolStripProgressBar1.Value = rs_js_mc.AbsolutePosition
            rs_js_mc.MoveNext()
        Loop
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Select Case MsgBox("修复完成。", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.OkCancel, Global.Microsoft.VisualBasic.MsgBoxStyle), "完成")
            Case CType(MsgBoxResult.Ok, Global.Microsoft.VisualBasic.MsgBoxResult)
            Case Else
        End Select

    End Sub
    ''' <summary>
    ''' Rebuilds kczbxm with one row per teacher. For each slot column F in kczb, it writes the
    ''' class and course into column F of the teacher who teaches that course in that class, so both
    ''' tables must keep slot columns in the same positions.
    ''' </summary>
    Private Sub greate_jskb()
        Dim db As New Class1
        db.path_kb = path_open
        Dim rs_js_mc As Recordset
        ' Teachers named 公共 get no row, which matches the skip in the fill loop below.
        rs_js_mc = db.db_recordset("select distinct 任课教师 from kcjhb where 任课教师<>'公共'")
        db = New Class1
        db.path_kb = path_open
        Dim rs_jshb As Recordset
        rs_jshb = db.db_recordset("select * from kczbxm")
        ' Clears kczbxm before it is refilled by deleting each row and moving on until EOF.
        Do While Not rs_jshb.EOF
            rs_jshb.Delete(AffectEnum.adAffectCurrent)
            rs_jshb.MoveNext()
        Loop
        ' Each new row gets only 姓名; its remaining fields are blanked in the next loop.
        Do While Not rs_js_mc.EOF
            rs_jshb.AddNew()
            rs_jshb.Update("姓名", rs_js_mc.Fields("任课教师"))
            rs_jshb.UpdateBatch(AffectEnum.adAffectAll)
            rs_js_mc.MoveNext()
        Loop


        ' The inserts leave the cursor at EOF, so it goes back to the first row; the count check
        ' skips the move when there are no teachers.
        If rs_jshb.RecordCount > 0 Then rs_jshb.MoveFirst()
        Dim i As Integer
        Do While Not rs_jshb.EOF
            ' Index 0 (姓名) is kept. An empty string marks a free slot, so the repair count never
            ' matches it.
            For i = 1 To rs_jshb.Fields.Count - 1
                rs_jshb.Update(i, "")
                rs_jshb.UpdateBatch(AffectEnum.adAffectAll)
            Next
            rs_jshb.MoveNext()
        Loop

        db = New Class1
        db.path_kb = path_open
        Dim rs_kczb As Recordset
        rs_kczb = db.db_recordset("select * from kczb")
        Dim cnc As ADODB.Connection
        cnc = New ADODB.Connection
        ' A separate connection on the same file serves the per-cell teacher lookups below; each
        ' lookup is a client-side recordset that is closed right after it is read.
        cnc.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        Do While Not rs_kczb.EOF
            Dim F As Integer
            ' Index 0 of kczb is skipped. Every non-empty cell from index 1 is a course name for
            ' the class in 班级名称.
            For F = 1 To rs_kczb.Fields.Count - 1
                Dim rs_bj_kc_js As Recordset
                Dim JS As String
                If rs_kczb.Fields(F).Value.ToString <> "" Then
                    rs_bj_kc_js = New Recordset
                    rs_bj_kc_js.CursorLocation = CursorLocationEnum.adUseClient
                    rs_bj_kc_js.Open("select 任课教师 from kcjhb where 开设课程='" & Replace(rs_kczb.Fields(F).Value.ToString, "'", "''") & "' and 班级='" & Replace(rs_kczb.Fields("班级名称").Value.ToString, "'", "''") & "'", cnc, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockBatchOptimistic)
                    ' Only the first matching kcjhb row is read, so if a course is listed twice
                    ' for one class, the first teacher gets it.
                    JS = rs_bj_kc_js.Fields("任课教师").Value
                    rs_bj_kc_js.Close()
                    ' Shared courses go to no teacher; the jump to bb moves straight on to the
                    ' next column.
                    If JS = "公共" Then GoTo bb
                    ' A linear search from the top of kczbxm finds the teacher's row, and the
                    ' Update below writes into whichever row the search stopped on.
                    rs_jshb.MoveFirst()

                    Do While Not rs_jshb.EOF
                        If rs_jshb.Fields("姓名").Value = JS Then
                            Exit Do
                        End If
                        rs_jshb.MoveNext()
                    Loop
                    ' The value is the class name followed by the course, with no separator; this
                    ' is the form the repair handler compares against 班级 & 开设课程. For example,
                    ' class 一班 with 语文 in column 3 puts 一班语文 into column 3 of that teacher's row.
                    rs_jshb.Update(F, rs_kczb.Fields("班级名称").Value.ToString & rs_kczb.Fields(F).Value.ToString)
                    rs_jshb.UpdateBatch(AffectEnum.adAffectAll)
                End If
bb:
            Next
            rs_kczb.MoveNext()
        Loop
        rs_jshb.Close()
        cnc.Close()
        Threading.Thread.Sleep(5000)
    End Sub
    ''' <summary>
    ''' Exports kczb as a grid of classes by slots into a new workbook. The workbook is not saved
    ''' and is shown to the user at the end.
    ''' </summary>
    Private Sub 导出班级课程总表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出班级课程总表ToolStripMenuItem.Click
        If Not yn_hf(str_xxmc) Then
            Select Case MsgBox("即将导出，过程可能会花费一些时间，请等待，你是未授权用户只能导出前10个班级。是否继续？", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Global.Microsoft.VisualBasic.MsgBoxStyle), "导出")
                Case CType(MsgBoxResult.No, Global.Microsoft.VisualBasic.MsgBoxResult)
                    Exit Sub
                Case Else
            End Select
        Else
            Select Case MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Global.Microsoft.VisualBasic.MsgBoxStyle), "导出")
                Case CType(MsgBoxResult.No, Global.Microsoft.VisualBasic.MsgBoxResult)
                    Exit Sub
                Case Else
            End Select
        End If


        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim db As Class1
        db = New Class1
        db.path_kb = path_open
        Dim rs_jg As Recordset
        ' In kbjg, field 0 of each row is a row label. A cell equal to -1 (Access True) marks that
        ' column as used for that row.
        rs_jg = db.db_recordset("select * from kbjg")


        Dim str_bj As String
        str_bj = ""
        Dim i As Integer

        Do While Not rs_jg.EOF

            For i = 1 To rs_jg.Fields.Count - 1
                ' Each flagged cell adds "label/column name", so label A with column B flagged
                ' gives A/B. These strings must match kczb column names, because the data is later
                ' read from kczb by name.
                If rs_jg.Fields(i).Value = -1 Then
                    str_bj = str_bj & rs_jg.Fields(0).Value & "/" & rs_jg.Fields(i).Name & ","
                End If
            Next

            rs_jg.MoveNext()
        Loop
        ' Removes the trailing comma left by the loop, then splits the rest into column names.
        str_bj = Strings.Left(str_bj, Len(str_bj) - 1)
        Dim strsplit As String()
        strsplit = str_bj.Split(",")
        Dim rs_kb As Recordset
        db = New Class1
        db.path_kb = path_open
        rs_kb = db.db_recordset("select * from kczb")

        Dim dt As DataTable
        dt = New DataTable
        dt.Columns.Add("班级名称")
        Dim k As Integer
        For k = 0 To strsplit.Length - 1
            dt.Columns.Add(strsplit(k))
        Next

        ' Adds one empty DataTable row per kczb record; the rows are filled below in the same
        ' record order.
        Do While Not rs_kb.EOF
            dt.Rows.Add()
            rs_kb.MoveNext()
        Loop


        rs_kb.MoveFirst()

        Dim r As Integer
        Dim c As Integer

        ' Every column, including 班级名称, is read from the current kczb record by name, so each
        ' kbjg-derived name must exist in kczb.
        For r = 0 To dt.Rows.Count - 1
            For c = 0 To dt.Columns.Count - 1
                dt.Rows(r)(c) = rs_kb.Fields(dt.Columns(c).ColumnName).Value
            Next
            rs_kb.MoveNext()
        Next

        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim book As Microsoft.Office.Interop.Excel.Workbook
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Excel is started through late binding and kept hidden, with alerts off, while the sheet
        ' is filled.
        app = CType(CreateObject("excel.application"), Microsoft.Office.Interop.Excel.Application)
        book = app.Workbooks.Add
        sheet = CType(app.Sheets(1), Microsoft.Office.Interop.Excel.Worksheet)
        app.Visible = False
        app.DisplayAlerts = False
        ' Row 1 holds the title and row 2 the column names for now; data starts at row 3.
        sheet.Cells(1, 1) = Frm_main.Label1.Text & Frm_main.TextBox1.Text & "课程总表"
        For i = 0 To dt.Columns.Count - 1
            sheet.Cells(2, i + 1) = dt.Columns(i).ColumnName
        Next

        ToolStripProgressBar1.Maximum = dt.Rows.Count
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        For r = 0 To dt.Rows.Count - 1
            ' Unless yn_hf(str_xxmc) is true, the loop ends before the eleventh row, so only rows
            ' 0 to 9 reach the sheet.
            If r = 10 Then
                If Not yn_hf(str_xxmc) Then
                    Exit For
                End If
            End If
            For c = 0 To dt.Columns.Count - 1
                sheet.Cells(r + 3, c + 1) = dt.Rows(r)(c).ToString
            Next
            ToolStripProgressBar1.Value = r + 1
        Next
        ' Inserting a row moves the names down to row 3 and the data to row 4 onward. Each name
        ' such as A/B is then split, with A going to row 2 and B staying in row 3. Column 1 is not
        ' split, so 班级名称 stays only in A3.
        sheet.Rows(2).Insert()
        For i = 2 To sheet.Columns.Count
            sheet.Cells(2, i) = Split(sheet.Cells(3, i).value, "/").First
            sheet.Cells(3, i) = Split(sheet.Cells(3, i).value, "/").Last
        Next
        ' The range covers both header rows and all data rows; with 5 DataTable rows it ends at
        ' row 8. GetExcelC supplies the column part of the end address from the column count.
        sheet.Range("A2:" & GetExcelC(dt.Columns.Count) & dt.Rows.Count + 3).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        sheet.Range("A2:" & GetExcelC(dt.Columns.Count) & dt.Rows.Count + 3).Font.Size = 10
        ' Text from column B onward is turned vertical so it fits the slot columns, which are only
        ' 2.2 wide.
        sheet.Range("B2:" & GetExcelC(dt.Columns.Count) & dt.Rows.Count + 3).Orientation = Microsoft.Office.Interop.Excel.XlOrientation.xlVertical
        sheet.Columns.ColumnWidth = 2.2
        sheet.Columns(1).ColumnWidth = 10
        ' A merge keeps only its top-left value, so the header goes up from A3 to the empty A2 first.
        sheet.Cells(2, 1) = sheet.Cells(3, 1).value
        sheet.Range("A2:A3").MergeCells = True
        sheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        sheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
        sheet.PageSetup.LeftMargin = 10
        sheet.PageSetup.RightMargin = 10
        sheet.PageSetup.TopMargin = 20
        sheet.PageSetup.BottomMargin = 20
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        ' The first column ends at width 6, which replaces the width of 10 set earlier.
        sheet.Columns(1).ColumnWidth = 6
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' Making Excel visible last hands the finished, unsaved workbook to the user.
        app.Visible = True
    End Sub
    ''' <summary>
    ''' Works like the class export, but reads kczbxm with one row per teacher keyed by 姓名. The
    ''' kczbxm slot columns must carry the same names as the list derived from kbjg.
    ''' </summary>
    Private Sub 导出教师课程一览表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出教师课程一览表ToolStripMenuItem.Click
        If Not yn_hf(str_xxmc) Then
            Select Case MsgBox("即将导出，过程可能会花费一些时间，请等待，你是未授权用户只能导出前10个位教师。是否继续？", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Global.Microsoft.VisualBasic.MsgBoxStyle), "导出")
                Case CType(MsgBoxResult.No, Global.Microsoft.VisualBasic.MsgBoxResult)
                    Exit Sub
                Case Else
            End Select
        Else
            Select Case MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", CType(MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Global.Microsoft.VisualBasic.MsgBoxStyle), "导出")
                Case CType(MsgBoxResult.No, Global.Microsoft.VisualBasic.MsgBoxResult)
                    Exit Sub
                Case Else
            End Select
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Dim db As Class1
        db = New Class1
        db.path_kb = path_open
        Dim rs_jg As Recordset
        rs_jg = db.db_recordset("select * from kbjg")


        Dim str_bj As String
        str_bj = ""
        Dim i As Integer

        Do While Not rs_jg.EOF

            For i = 1 To rs_jg.Fields.Count - 1
                If rs_jg.Fields(i).Value = -1 Then
                    str_bj = str_bj & rs_jg.Fields(0).Value & "/" & rs_jg.Fields(i).Name & ","
                End If
            Next

            rs_jg.MoveNext()
        Loop
        str_bj = Strings.Left(str_bj, Len(str_bj) - 1)
        Dim strsplit As String()
        strsplit = str_bj.Split(",")
        Dim rs_kb As Recordset
        db = New Class1
        db.path_kb = path_open
        rs_kb = db.db_recordset("select * from kczbxm")

        Dim dt As DataTable
        dt = New DataTable
        dt.Columns.Add("姓名")
        Dim k As Integer
        For k = 0 To strsplit.Length - 1
            dt.Columns.Add(strsplit(k))
        Next

        Do While Not rs_kb.EOF
            dt.Rows.Add()
            rs_kb.MoveNext()
        Loop


        rs_kb.MoveFirst()

        Dim r As Integer
        Dim c As Integer

        For r = 0 To dt.Rows.Count - 1
            For c = 0 To dt.Columns.Count - 1
                dt.Rows(r)(c) = rs_kb.Fields(dt.Columns(c).ColumnName).Value
            Next
            rs_kb.MoveNext()
        Next

        Dim app As Microsoft.Office.Interop.Excel.Application
        Dim book As Microsoft.Office.Interop.Excel.Workbook
        Dim sheet As Microsoft.Office.Interop.Excel.Worksheet
        app = CType(CreateObject("excel.application"), Microsoft.Office.Interop.Excel.Application)
        book = app.Workbooks.Add
        sheet = CType(app.Sheets(1), Microsoft.Office.Interop.Excel.Worksheet)
        app.Visible = False
        app.DisplayAlerts = False
        sheet.Cells(1, 1) = Frm_main.Label1.Text & Frm_main.TextBox1.Text & "教师课程一览表"
        For i = 0 To dt.Columns.Count - 1
            sheet.Cells(2, i + 1) = dt.Columns(i).ColumnName
        Next

        ToolStripProgressBar1.Maximum = dt.Rows.Count
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True

        ' The same ten-row limit as the class export applies, here counted in teachers.
        For r = 0 To dt.Rows.Count - 1
            If r = 10 Then
                If Not yn_hf(str_xxmc) Then
                    Exit For
                End If
            End If
            For c = 0 To dt.Columns.Count - 1
                sheet.Cells(r + 3, c + 1) = dt.Rows(r)(c).ToString
            Next
            ToolStripProgressBar1.Value = r + 1
        Next
        ' Uses the same header split as the class export; A3 keeps 姓名, which is then copied up
        ' into the merged A2:A3.
        sheet.Rows(2).Insert()
        For i = 2 To sheet.Columns.Count
            sheet.Cells(2, i) = Split(sheet.Cells(3, i).value, "/").First
            sheet.Cells(3, i) = Split(sheet.Cells(3, i).value, "/").Last
        Next
        sheet.Range("A2:" & GetExcelC(dt.Columns.Count) & dt.Rows.Count + 3).Borders.LineStyle = Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous
        sheet.Range("A2:" & GetExcelC(dt.Columns.Count) & dt.Rows.Count + 3).Font.Size = 10
        sheet.Range("B2:" & GetExcelC(dt.Columns.Count) & dt.Rows.Count + 3).Orientation = Microsoft.Office.Interop.Excel.XlOrientation.xlVertical
        sheet.Columns.ColumnWidth = 2.2
        sheet.Columns(1).ColumnWidth = 10
        sheet.Cells(2, 1) = sheet.Cells(3, 1).value
        sheet.Range("A2:A3").MergeCells = True
        sheet.PageSetup.PaperSize = Microsoft.Office.Interop.Excel.XlPaperSize.xlPaperA4
        sheet.PageSetup.Orientation = Microsoft.Office.Interop.Excel.XlPageOrientation.xlLandscape
        sheet.PageSetup.LeftMargin = 10
        sheet.PageSetup.RightMargin = 10
        sheet.PageSetup.TopMargin = 20
        sheet.PageSetup.BottomMargin = 20
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        sheet.Columns(1).ColumnWidth = 6
        Me.Cursor = System.Windows.Forms.Cursors.Default

        app.Visible = True
    End Sub
End Class
