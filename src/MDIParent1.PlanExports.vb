' Builds Excel worksheets from the timetable database through ADO and Excel interop, one per menu
' click. Each handler asks for confirmation, sets a wait cursor, reads tables through Class1 or
' its own Jet connection, writes cells while driving the strip progress bar, and ends by making
' Excel visible without saving or closing the workbook. The first handler gathers a
' class-by-course DataTable in memory before writing it; the other two write records straight into
' cells. All of them read path_open for the database and str_xxmc plus Frm_main.TextBox1 for the
' title.
Imports Microsoft.Office.Interop.Excel
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

#Region "导出课表"


    '导出到EXCEL（导出任课情况）
    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' When yn_hf returns False the user is warned up front, and the row loop below stops after
        ' ten classes.
        If yn_hf(str_xxmc) = False Then
            If MsgBox("即将导出，过程可能会花费一些时间，请等待，你是未授权用户只能导出前10个班级。是否继续？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "导出") = MsgBoxResult.No Then
                Exit Sub
            End If
        Else
            If MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "导出") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        '获取各班级开设课程
        Dim c As New Class1
        Dim rs As ADODB.Recordset
        c.path_kb = path_open
        rs = c.db_recordset("select * from kbjg")
        Dim kc As String = ""
        ' Each kbjg row is a group name in field 0 followed by Boolean course flags; every True
        ' flag adds "group/course", so a row A with flags X and Y gives "A/X,A/Y,".
        Do While Not rs.EOF
            For i = 1 To rs.Fields.Count - 1
                If rs.Fields(i).Value = True Then
                    kc = kc & rs.Fields(0).Value & "/" & rs.Fields(i).Name & ","
                End If
            Next
            rs.MoveNext()
        Loop
        ' Drops the trailing comma; at least one True flag is needed, since an empty kc would pass
        ' a length of -1 to Left.
        kc = Strings.Left(kc, Len(kc) - 1)
        Dim kcsz() As String = kc.Split(",")
        '将班级和开设课程数据显示到表格中
        c = New Class1
        c.path_kb = path_open
        rs = c.db_recordset("select * from kczb")
        '建立显示表格
        Dim dtb As New System.Data.DataTable
        dtb.Columns.Add("班级名称")
        ' Each "group/course" string becomes a column name, and the same strings are used below as
        ' field names in kczb.
        For i = 0 To kcsz.Length - 1
            dtb.Columns.Add(kcsz(i))
        Next
        ' Only counts kczb records to size the table; the rows stay empty until the next loop
        ' fills them.
        Do While Not rs.EOF
            dtb.Rows.Add()
            rs.MoveNext()
        Loop

        '读取课程数据
        Dim db As New ADODB.Connection
        db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        ' The counting loop left rs at EOF, so it is rewound before rows are filled in the same
        ' record order.
        rs.MoveFirst()
        For j = 0 To dtb.Rows.Count - 1
            If j = 10 Then
                If yn_hf(str_xxmc) = False Then
                    Exit For
                End If
            End If
            For c1 = 0 To dtb.Columns.Count - 1

                ' Column 0 copies the class name; every other column looks up the teacher for that
                ' class and the kczb value under the column's name.
                If c1 >= 1 Then
                    Dim Reader As ADODB.Recordset
                    Dim bj As String = rs.Fields(dtb.Columns(0).ColumnName).Value
                    Dim kc2 As String = rs.Fields(dtb.Columns(c1).ColumnName).Value
                    Reader = New ADODB.Recordset
                    Reader.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    ' Single quotes are doubled so names containing them stay inside the SQL
                    ' string literals.
                    Reader.Open("select * from kcjhb" & " where " & "班级='" & Replace(bj, "'", "''") & "' and 开设课程='" & Replace(kc2, "'", "''") & "'", db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
                    ' With no matching kcjhb record the cell is left empty.
                    If Reader.RecordCount > 0 Then
                        dtb.Rows(j).Item(c1) = Reader.Fields("任课教师").Value
                    End If
                    Reader.Close()
                Else
                    dtb.Rows(j).Item(c1) = rs.Fields(dtb.Columns(c1).ColumnName).Value
                End If
            Next
            rs.MoveNext()
        Next
        db.Close()
        Dim xlsk1 As Microsoft.Office.Interop.Excel.Application
        Dim xlsw1 As Workbooks
        Dim xlst1 As Workbook
        Dim xlsb1 As Worksheet
        xlsk1 = CreateObject("excel.application")
        xlsw1 = xlsk1.Workbooks
        xlst1 = xlsw1.Add
        xlsb1 = xlsk1.Sheets(1)
        xlsk1.Visible = False

        xlsk1.DisplayAlerts = False '关闭软件提示信息
        '设置标题
        xlsb1.Cells(1, 1) = str_xxmc & Frm_main.TextBox1.Text & "课程总表教师分布"

        For j = 0 To dtb.Columns.Count - 1
            xlsb1.Cells(2, j + 1) = dtb.Columns(j).ColumnName
        Next

        ToolStripProgressBar1.Maximum = dtb.Rows.Count
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True

        '行
        For i = 0 To dtb.Rows.Count - 1
            '列
            For j = 0 To dtb.Columns.Count - 1
                ' Data starts at sheet row 3, under the title in row 1 and the column names in row
                ' 2.
                xlsb1.Cells(i + 3, j + 1) = dtb.Rows(i).Item(j).ToString
            Next
            ToolStripProgressBar1.Value = i + 1
        Next
        ' Inserting a row moves the column names to row 3 and the data to rows 4 and below,
        ' leaving row 2 free for group headings.
        xlsb1.Rows(2).Insert()
        ' Splits each "group/course" header into the group in row 2 and the course in row 3; the
        ' loop runs over every column of the sheet, not only the data columns.
        For n = 2 To xlsb1.Columns.Count
            xlsb1.Cells(2, n) = Split(xlsb1.Cells(3, n).value, "/").First
            xlsb1.Cells(3, n) = Split(xlsb1.Cells(3, n).value, "/").Last
        Next
        '画表格线
        xlsb1.Range("A2:" & GetExcelC(dtb.Columns.Count) & (dtb.Rows.Count + 3)).Borders.LineStyle = XlLineStyle.xlContinuous
        xlsb1.Range("A2:" & GetExcelC(dtb.Columns.Count) & (dtb.Rows.Count + 3)).Font.Size = 10

        xlsb1.Range("B2:" & GetExcelC(dtb.Columns.Count) & (dtb.Rows.Count + 3)).Orientation = -4166

        xlsb1.Columns.ColumnWidth = 2.2
        xlsb1.Columns(1).ColumnWidth = 10

        '合并单元格
        Dim lbj As String = xlsb1.Cells(2, 2).value
        Dim qcell As String = "B2"
        Dim hcell As String = ""
        ' Merges each run of equal group names in row 2: if B2 and C2 hold A and D2 holds B,
        ' reaching i = 4 merges B2:C2 and starts the next run at D2. Only columns up to 100 are
        ' checked, so runs past that are left unmerged.
        For i = 2 To 100
            If xlsb1.Cells(2, i).value <> lbj Then
                hcell = GetExcelC(i - 1)
                xlsb1.Range(qcell & ":" & hcell & "2").MergeCells = True
                xlsb1.Range(qcell & ":" & hcell & "2").HorizontalAlignment = 3
                ' The merged group heading gets orientation 0, unlike the course cells under it.
                xlsb1.Range(qcell & ":" & hcell & "2").Orientation = 0
                qcell = GetExcelC(i) & "2"
                lbj = xlsb1.Cells(2, i).value
            End If
        Next
        ' The first column's header was pushed to row 3 by the insert, so it is copied up and
        ' A2:A3 merged to span both header rows.
        xlsb1.Cells(2, 1) = xlsb1.Cells(3, 1).value
        xlsb1.Range("A2:A3").MergeCells = True
        '设置纸张为A4
        xlsb1.PageSetup.PaperSize = XlPaperSize.xlPaperA4
        xlsb1.PageSetup.Orientation = XlPageOrientation.xlLandscape
        xlsb1.PageSetup.LeftMargin = 10
        xlsb1.PageSetup.RightMargin = 10
        xlsb1.PageSetup.TopMargin = 20
        xlsb1.PageSetup.BottomMargin = 20
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        ' This replaces the width of 10 set earlier for the class-name column.
        xlsb1.Columns(1).ColumnWidth = 6
        Me.Cursor = Cursors.Default
        xlsk1.Visible = True
    End Sub
    '导出课程
    Private Sub 导出班级课程计划表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出班级课程计划表ToolStripMenuItem.Click
        If MsgBox("即将导出，过程可能会花费一些时间，请等待。是否继续？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "导出") = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim xlsk1 As Microsoft.Office.Interop.Excel.Application
        Dim xlsw1 As Workbooks
        Dim xlst1 As Workbook
        Dim xlsb1 As Worksheet
        xlsk1 = CreateObject("excel.application")
        xlsw1 = xlsk1.Workbooks
        xlst1 = xlsw1.Add
        xlsb1 = xlsk1.Sheets(1)
        xlsk1.Visible = False
        '设置纸张为A4
        xlsb1.PageSetup.PaperSize = XlPaperSize.xlPaperA4
        xlsb1.PageSetup.Orientation = XlPageOrientation.xlPortrait
        xlsb1.PageSetup.LeftMargin = 50
        xlsb1.PageSetup.RightMargin = 50
        xlsb1.PageSetup.TopMargin = 50
        xlsb1.PageSetup.BottomMargin = 50

        '设置标题
        xlsb1.Cells(1, 1) = str_xxmc & Frm_main.TextBox1.Text & "班级课程计划表"

        '获取数据
        Dim c As New Class1
        Dim rs As ADODB.Recordset
        c.path_kb = path_open
        ' Ordered by class so each class's courses appear together in the sheet.
        rs = c.db_recordset("select 班级,开设课程,任课教师,周课时,已排课时 from kcjhb order by 班级")

        ToolStripProgressBar1.Maximum = rs.RecordCount
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True

        ' Column headers in row 2 come from the five selected field names, in query order.
        For j = 0 To rs.Fields.Count - 1

            xlsb1.Cells(2, j + 1) = rs.Fields(j).Name
        Next
        '数据行
        Do While Not rs.EOF
            '列
            For j = 0 To rs.Fields.Count - 1
                ' AbsolutePosition counts from 1, so the first record lands on row 3, below the
                ' title and headers.
                xlsb1.Cells(rs.AbsolutePosition + 2, j + 1) = rs.Fields(j).Value
            Next
            ToolStripProgressBar1.Value = rs.AbsolutePosition
            rs.MoveNext()
        Loop

        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = Cursors.Default
        xlsk1.Visible = True
    End Sub
    '导出老师任课情况
    Private Sub 导出教师任课情况表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出教师任课情况表ToolStripMenuItem.Click
        If MsgBox("即将导出，过程可能会花费一些时间，请等待。是否继续？", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "导出") = MsgBoxResult.No Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim xlsk1 As Microsoft.Office.Interop.Excel.Application
        Dim xlsw1 As Workbooks
        Dim xlst1 As Workbook
        Dim xlsb1 As Worksheet
        xlsk1 = CreateObject("excel.application")
        xlsw1 = xlsk1.Workbooks
        xlst1 = xlsw1.Add
        xlsb1 = xlsk1.Sheets(1)
        xlsk1.Visible = False
        '设置纸张为A4
        xlsb1.PageSetup.PaperSize = XlPaperSize.xlPaperA4
        xlsb1.PageSetup.Orientation = XlPageOrientation.xlPortrait
        xlsb1.PageSetup.LeftMargin = 50
        xlsb1.PageSetup.RightMargin = 50
        xlsb1.PageSetup.TopMargin = 50
        xlsb1.PageSetup.BottomMargin = 50

        '设置标题
        xlsb1.Cells(1, 1) = str_xxmc & Frm_main.TextBox1.Text & "教师任课情况汇总"
        xlsb1.Cells(2, 1) = "教师姓名"
        xlsb1.Cells(2, 2) = "周课时"
        xlsb1.Cells(2, 3) = "任课情况"
        xlsb1.Columns(1).ColumnWidth = 10
        xlsb1.Columns(1).ColumnWidth = 10
        xlsb1.Columns(3).ColumnWidth = 70
        '设置数据库
        Dim db As New ADODB.Connection
        db.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)

        '获取所有老师信息
        Dim c As New Class1
        Dim rs1 As ADODB.Recordset

        c.path_kb = path_open
        ' Each distinct teacher, including a missing one, gets one sheet row.
        rs1 = c.db_recordset("select distinct 任课教师 from kcjhb")
        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        ToolStripProgressBar1.Minimum = 0
        ToolStripProgressBar1.Maximum = rs1.RecordCount

        '逐个获取老师名字信息
        Do While Not rs1.EOF
            xlsb1.Cells(rs1.AbsolutePosition + 2, 1) = rs1.Fields("任课教师")

            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset
            rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Appending "" turns a Null teacher into an empty string before quotes are doubled for
            ' the SQL literal.
            rs.Open("select * from kcjhb" & " where " & "任课教师='" & Replace(rs1.Fields("任课教师").Value & "", "'", "''") & "'", db, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
            Dim nr As String = ""
            Dim num As Integer = 0
            Do While Not rs.EOF
                ' Each assignment adds class, course and weekly hours run together and ended by a
                ' space, so a teacher's records read as one line.
                nr = nr & rs.Fields("班级").Value & rs.Fields("开设课程").Value & rs.Fields("周课时").Value & " "
                ' The weekly hours are summed alongside, so records with 4 and 2 hours give a
                ' total of 6.
                num = num + rs.Fields("周课时").Value
                rs.MoveNext()
            Loop
            rs.Close()
            xlsb1.Cells(rs1.AbsolutePosition + 2, 2) = num
            xlsb1.Cells(rs1.AbsolutePosition + 2, 3) = nr
            ' Wrapping keeps long assignment lists inside the 70-wide third column.
            xlsb1.Cells(rs1.AbsolutePosition + 2, 3).WrapText = True
            ToolStripProgressBar1.Value = rs1.AbsolutePosition
            rs1.MoveNext()

        Loop
        db.Close()
        ' Also closes the connection Class1 used for the teacher list, besides this handler's own
        ' Jet connection.
        c.db_conn.Close()
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = Cursors.Default
        xlsk1.Visible = True
    End Sub

#End Region
End Class
