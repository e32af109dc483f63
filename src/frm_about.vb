''' <summary>
''' Shows the open timetable's school name and whether the licence fits it.
''' </summary>
Public Class frm_about

    ''' <summary>The open timetable's school name and whether the licence fits it.</summary>
    Private Sub frm_about_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "学校名称：" & If(str_xxmc = "", "（未打开课表）", str_xxmc)
        ' With no timetable open, the name is empty and the licence check is skipped, so the
        ' unlicensed text shows.
        If str_xxmc <> "" AndAlso yn_hf(str_xxmc) Then
            Label2.Text = "已授权，可以使用所有功能。"
        Else
            Label2.Text = "未授权或授权与学校名称不符，部分功能将受到限制。"
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub
End Class
