Public Class AboutBox

    ''' <summary>The main window's title, and the version and copyright of the program's assembly.</summary>
    Private Sub AboutBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "关于 " & MDIParent1.Text
        Label1.Text = MDIParent1.Text
        Label2.Text = "版本 " & My.Application.Info.Version.ToString
        Label3.Text = My.Application.Info.Copyright
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub
End Class
