Public Class Frm_sq

    Private Sub Frm_sq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label2.Text = ""
    End Sub

    ''' <summary>
    ''' Copies the chosen licence file beside the program as permission.bin, then says whether it
    ''' fits the open timetable's school. A file that yn_hf cannot compare is no licence and is not kept.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.Title = "导入授权文件"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        My.Computer.FileSystem.CopyFile(OpenFileDialog1.FileName, Application.StartupPath & "\permission.bin", True)
        Try
            hfyz = yn_hf(str_xxmc)
        Catch ex As Exception
            My.Computer.FileSystem.DeleteFile(Application.StartupPath & "\permission.bin")
            hfyz = False
            Label2.Text = "所选文件不是授权文件，未导入。"
            Exit Sub
        End Try
        If hfyz Then
            Label2.Text = "授权文件已导入，与学校名称（" & str_xxmc & "）相符，可以使用所有功能。"
        Else
            Label2.Text = "授权文件已导入，但与学校名称（" & If(str_xxmc = "", "未打开课表", str_xxmc) & "）不符，部分功能将受到限制。"
        End If
    End Sub
End Class
