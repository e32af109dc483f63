' Exports class timetables to one Excel worksheet and opens several modal dialogs from the menu.
' The export loads kczb through Class1 using path_open. It drops every class whose lesson text
' matches the 节点 snapshot in kczbbjjd, which it reads over the shared temp_conn. It checks
' yn_hf(str_xxmc) before output and again after ten classes. It then writes each remaining class
' as one block shaped by the kbjg grid.
Imports Microsoft.Office.Interop
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The steps run in this order: filter unchanged classes, then check the licence, then ask for
    ''' confirmation, then build and format the sheet. Only then is Excel shown.
    ''' </summary>
    Private Sub 导出班级课程打印表按节点表ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导出班级课程打印表按节点表ToolStripMenuItem.Click
        temp_conn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & path_open)
        Dim xlapp As Excel.Application
        Dim xlbook As Excel.Workbook
        Dim xlsheet As Excel.Worksheet

        Dim r As Integer
        Dim n As Integer
        Dim y As Integer
        Dim jj As Integer
        Dim z As Integer
        Dim t As Integer
        Dim m As String
        Dim ts As Class1 = New Class1()
        ts.path_kb = path_open
        Dim rs As ADODB.Recordset
        Dim jsxx As ADODB.Recordset
        Dim dt As DataTable = ts.MdbMytab("select * from kczb")
        For i = 0 To dt.Rows.Count - 1
            m = ""
            ' Column 0 is skipped, and each later cell is followed by "|". The result must equal
            ' the stored 节点 text exactly for the class to count as unchanged.
            For n = 1 To dt.Columns.Count - 1
                m = m & dt.Rows(i)(n) & "|"
            Next
            jsxx = New ADODB.Recordset()
            jsxx.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            Dim cmd As New ADODB.Command()
            cmd.ActiveConnection = temp_conn
            cmd.CommandText = "select * from kczbbjjd where 班级名称=? "
            cmd.Parameters.Append(cmd.CreateParameter("班级名称", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, dt.Rows(i).Item("班级名称").ToString()))
            jsxx.Open(cmd, , ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
            If jsxx.RecordCount > 0 Then
                ' Only the first matching kczbbjjd record is compared. A class with no stored
                ' snapshot is always kept.
                If jsxx.Fields("节点").Value = m Then
                    dt.Rows(i).Delete()
                End If
            End If
        Next
        ' This commits the deletions, so the later row counts and indexes cover only changed
        ' classes.
        dt.AcceptChanges()

        temp_conn.Close()
        ' No class differs from its snapshot, so nothing is exported.
        If dt.Rows.Count <= 0 Then
            MsgBox("课表没有更改，没有可导出的教师！", MsgBoxStyle.OkCancel Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "导出")
            Exit Sub
        End If

        If yn_hf(str_xxmc) = False Then
            MsgBox("你是未授权用户不能使用该功能！", MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation Or MsgBoxStyle.DefaultButton1, "不可使用")
            Exit Sub
        End If
        Dim kc As Integer
        kc = MsgBox("即将导出，过程可能会花费一些时间，请等待，是否继续？", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "导出")
        If kc = vbNo Then
            Exit Sub
        End If

        ToolStripProgressBar1.Visible = True
        ToolStripLabel1.Visible = True
        Me.Cursor = Cursors.WaitCursor

        rs = ts.db_recordset("select * from kbjg ")
        ' z is kept as the number of grid rows and is used for every block and format range below.
        z = rs.RecordCount

        xlapp = CType(CreateObject("excel.application"), Microsoft.Office.Interop.Excel.Application)
        xlbook = xlapp.Workbooks.Add()
        xlsheet = xlapp.Sheets(1)

        xlapp.Visible = False
        ToolStripProgressBar1.Maximum = dt.Rows.Count
        ToolStripProgressBar1.Minimum = 0
        '输出信息

        For r = 0 To dt.Rows.Count - 1
            ' After ten classes the licence is checked again. If that check fails, output stops
            ' and later classes are left out.
            If r = 10 Then
                If yn_hf(str_xxmc) = False Then
                    Exit For
                End If
            End If
            ' Each class takes z+4 rows: title, info, header, z grid rows and a print-time row.
            ' For example, with z=8, class r=1 starts at row 13 and its print time sits on row 24.
            xlsheet.Cells(r * (rs.RecordCount + 4) + 1, 1) = str_xxmc & "课程总表"
            xlsheet.Cells(r * (rs.RecordCount + 4) + 2, 1) = "班级：" & dt.Rows(r).Item("班级名称") & "    学期：" & Frm_main.TextBox1.Text & "   执行时间：" & Frm_main.TextBox2.Text

            For y = 0 To rs.Fields.Count - 1
                xlsheet.Cells(r * (rs.RecordCount + 4) + 3, y + 1) = rs.Fields(y).Name
            Next
            rs.MoveFirst()
            While Not rs.EOF
                ' AbsolutePosition is 1-based, so the first grid record lands on the fourth row of
                ' the block.
                xlsheet.Cells(r * (rs.RecordCount + 4) + 3 + rs.AbsolutePosition, 1) = rs.Fields(0).Value
                For jj = 1 To rs.Fields.Count - 1
                    ' -1 is Jet's True and marks a lesson cell. The text comes from the kczb
                    ' column named "<row label>/<field name>".
                    If rs.Fields(jj).Value = -1 Then
                        xlsheet.Cells(r * (rs.RecordCount + 4) + 3 + rs.AbsolutePosition, jj + 1) = dt.Rows(r).Item(rs.Fields(0).Value & "/" & rs.Fields(jj).Name)
                    End If
                Next
                rs.MoveNext()
            End While
            xlsheet.Cells(r * (rs.RecordCount + 4) + 3 + rs.RecordCount + 1, 1) = "打印时间:" & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss")
            ToolStripProgressBar1.Value = r + 1
        Next
        ' A fixed total width and height are shared out so one block's columns and rows keep the
        ' same overall size.
        xlsheet.Columns.ColumnWidth = 113 / rs.Fields.Count
        xlsheet.Rows.RowHeight = 472.5 / (z + 4)
        ' Chr turns the field count into the last column letter. For example, six fields give "F".
        xlsheet.Range("A1:" & Chr(rs.Fields.Count - 1 + Asc("A")) & (dt.Rows.Count * (z + 4))).Borders.LineStyle = Excel.XlLineStyle.xlContinuous
        xlsheet.Range("A1:" & Chr(rs.Fields.Count - 1 + Asc("A")) & (dt.Rows.Count * (z + 4))).Font.Size = 10
        xlsheet.Range("A1:" & Chr(rs.Fields.Count - 1 + Asc("A")) & (dt.Rows.Count * (z + 4))).WrapText = True

        ' t steps through the first row of each block.
        For t = 1 To (z + 4) * dt.Rows.Count Step z + 4
            xlsheet.Range("A" & t & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t).MergeCells = True
            ' The value 3 is Excel's centre alignment. The title row is merged, enlarged and left
            ' without borders.
            xlsheet.Range("A" & t & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t).HorizontalAlignment = 3
            xlsheet.Range("A" & t & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t).Font.Size = 16
            xlsheet.Range("A" & t & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t).Font.Name = "黑体"
            xlsheet.Range("A" & t & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t).Borders.LineStyle = 0

            xlsheet.Range("A" & t + 1 & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t + 1).MergeCells = True
            xlsheet.Range("A" & t + 1 & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t + 1).Font.Size = 12
            xlsheet.Range("A" & t + 1 & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t + 1).Borders.LineStyle = 0

            ' t+z+3 is the block's print-time row.
            xlsheet.Range("A" & t + z + 3 & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t + z + 3).MergeCells = True
            xlsheet.Range("A" & t + z + 3 & ":" & Chr(rs.Fields.Count - 1 + Asc("A")) & t + z + 3).Borders.LineStyle = 0

        Next
        xlsheet.PageSetup.PaperSize = Excel.XlPaperSize.xlPaperA4
        xlsheet.PageSetup.Orientation = Excel.XlPageOrientation.xlLandscape
        ' Page margins are given in points.
        xlsheet.PageSetup.LeftMargin = 20
        xlsheet.PageSetup.RightMargin = 20
        xlsheet.PageSetup.TopMargin = 50
        xlsheet.PageSetup.BottomMargin = 50
        ToolStripProgressBar1.Visible = False
        ToolStripLabel1.Visible = False
        Me.Cursor = Cursors.Default
        ' Excel is shown only after all writing and formatting is done. The workbook is left open
        ' and unsaved for the user.
        xlapp.Visible = True
    End Sub
    Private Sub 导入授权文件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 导入授权文件ToolStripMenuItem.Click
        ' Opens the licence-import form modally.
        Frm_sq.ShowDialog()
    End Sub
    Private Sub ToolStripMenuItem9_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem9.Click
        Frm_kbjgyd.ShowDialog()
    End Sub


    Private Sub 本软件ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 本软件ToolStripMenuItem.Click
        ' Shown modally, so it blocks the main window until closed.
        AboutBox.ShowDialog()
    End Sub
End Class
