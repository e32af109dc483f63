Imports System.Drawing.Printing
''' <summary>
''' Print preview and print of the week chosen on the timetable screen: the class's (str_print_pass
''' = 班级) or the teacher's (教师), as the screen's period buttons or teacher cells show it.
''' </summary>
Public Class Frm_print
    Friend WithEvents PrintDocument1 As New PrintDocument

    Private Sub Frm_print_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = Frm_main.Label1.Text & "（" & str_print_pass & "）"
        PrintPreviewControl1.Document = PrintDocument1
        PrintPreviewControl1.InvalidatePreview()
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim tb As DataTable = rs_table("select * from kbjg")
        Dim name As String = If(str_print_pass = "班级", "班级：" & Frm_main.ComboBox1.Text, "姓名：" & Frm_main.ComboBox2.Text)
        Dim suffix As String = If(str_print_pass = "班级", "", "/教师")
        Dim f_title As New Font("黑体", 16), f_text As New Font("宋体", 9)
        ' Mono places text on a printer page in points but lines in hundredths of an inch, so the
        ' page is laid out in points there; the preview keeps hundredths of an inch for both.
        Dim k As Single = If(PrintDocument1.PrintController.IsPreview, 1.0F, 0.72F)
        If k < 1 Then e.Graphics.PageUnit = GraphicsUnit.Point
        Dim x0 As Single = e.MarginBounds.Left * k, y As Single = e.MarginBounds.Top * k
        e.Graphics.DrawString(Frm_main.Label1.Text, f_title, Brushes.Black, x0, y)
        y += 50 * k
        e.Graphics.DrawString(name & "    学年学期：" & Frm_main.TextBox1.Text & "    执行时间：" & Frm_main.TextBox2.Text, f_text, Brushes.Black, x0, y)
        y += 40 * k
        Dim w As Single = e.MarginBounds.Width * k / tb.Columns.Count, h As Single = 40 * k
        For r As Integer = -1 To tb.Rows.Count - 1
            For c As Integer = 0 To tb.Columns.Count - 1
                Dim text As String = tb.Columns(c).ColumnName
                If r >= 0 Then text = Frm_main.Controls.Item(tb.Rows(r)(0) & "/" & tb.Columns(c).ColumnName & If(c = 0, "", suffix)).Text
                e.Graphics.DrawRectangle(Pens.Black, x0 + c * w, y + (r + 1) * h, w, h)
                e.Graphics.DrawString(text, f_text, Brushes.Black, x0 + c * w + 3, y + (r + 1) * h + 3)
            Next
        Next
        e.Graphics.DrawString("打印时间：" & Date.Now.ToString("yyyy-MM-dd HH:mm:ss"), f_text, Brushes.Black, x0, y + (tb.Rows.Count + 1) * h + 10)
    End Sub

    ''' <summary>Prints to the default printer; the preview leaves its own controller on the document.</summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        PrintDocument1.PrintController = New StandardPrintController
        PrintDocument1.Print()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub
End Class
