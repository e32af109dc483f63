Public Class Frm_buy

    ''' <summary>How a licence is had: it is made for the open timetable's school name.</summary>
    Private Sub Frm_buy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "授权按学校名称制作，请向软件提供方申请授权，并提供学校名称：" & If(str_xxmc = "", "（请先打开课表）", str_xxmc) & "。" & vbCrLf & vbCrLf &
            "学校名称须与课表中的学校名称完全一致。收到授权文件后，用【关于】→【导入授权文件】导入。"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub
End Class
