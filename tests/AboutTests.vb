''' <summary>关于: 授权信息, 购买授权, 导入授权文件 and 本软件.</summary>
<TestFixture>
Public Class AboutTests
    ''' <summary>
    ''' Runs before every test, so no form or timetable opened by an earlier test is still around
    ''' when a menu is clicked.
    ''' </summary>
    <SetUp>
    Public Sub Reset()
        CloseAll()
    End Sub

    ''' <summary>
    ''' Registers a handler for the next form of type T, then clicks the menu. The handler runs the
    ''' optional action first, then reads the text and closes the form. If no such form appears, the
    ''' result stays Nothing. A step message starting with "STEP FAILED" fails the test.
    ''' </summary>
    Private Function Shown(Of T As Form)(ByVal menu As ToolStripMenuItem, ByVal read As Func(Of T, String), Optional ByVal act As Action(Of T) = Nothing) As String
        Dim text As String = Nothing
        UI.When(Of T)(Sub(f)
                          If act IsNot Nothing Then act(f)
                          text = read(f)
                          f.Close()
                      End Sub)
        menu.PerformClick()
        Assert.That(Messages, Has.None.StartsWith("STEP FAILED"))
        Return text
    End Function

    <Test>
    Public Sub Licence_info_names_the_open_school_and_says_it_is_unlicensed()
        ' Label1 and Label2 are joined with "|", so one StartsWith checks the school line and the
        ' licence state together.
        Dim read = Function(f As 排课系统.frm_about) f.Label1.Text & "|" & f.Label2.Text
        排课系统.Module1.str_xxmc = ""
        Assert.That(Shown(Forms.MDIParent1.版权信息ToolStripMenuItem, read), [Does].StartWith("学校名称：（未打开课表）|未授权"))
        Make("about", confirm:=False)
        Assert.That(Shown(Forms.MDIParent1.版权信息ToolStripMenuItem, read), [Does].StartWith("学校名称：测试第一中学|未授权"))
    End Sub

    <Test>
    Public Sub Buying_says_for_which_school_and_how_the_file_is_brought_in()
        Make("buy", confirm:=False)
        Dim text As String = Shown(Forms.MDIParent1.购买授权ToolStripMenuItem, Function(f As 排课系统.Frm_buy) f.Label1.Text)
        Assert.That(text, [Does].Contain("测试第一中学").And.Contain("导入授权文件"))
    End Sub

    <Test>
    Public Sub A_file_that_is_not_the_schools_licence_leaves_the_program_unlicensed()
        Make("sq", confirm:=False)
        Dim picture As String = IO.Path.Combine(Dir, "picture.png")
        Using b As New Bitmap(200, 200)
            Graphics.FromImage(b).Clear(Color.SkyBlue)
            b.Save(picture, Imaging.ImageFormat.Png)
        End Using
        ' The chosen file is copied byte for byte to permission.bin even though it is not the
        ' licence, as the first assertion shows. The Finally deletes it so that later tests start
        ' without one.
        Dim permission As String = IO.Path.Combine(Application.StartupPath, "permission.bin")
        Try
            Dim text As String = Shown(Forms.MDIParent1.导入授权文件ToolStripMenuItem, Function(f As 排课系统.Frm_sq) f.Label2.Text,
                                       Sub(f)
                                           UI.FileAnswer(f.OpenFileDialog1, picture)
                                           f.Button1.PerformClick()
                                       End Sub)
            Assert.That(IO.File.ReadAllBytes(permission), [Is].EqualTo(IO.File.ReadAllBytes(picture)))
            Assert.That(text, [Does].Contain("不符"))
            ' Refusal leaves both the flag hfyz and the check yn_hf for the school's own name
            ' False.
            Assert.That(排课系统.Module1.hfyz, [Is].False)
            Assert.That(排课系统.Module1.yn_hf("测试第一中学"), [Is].False)
        Finally
            IO.File.Delete(permission)
        End Try
    End Sub

    <Test>
    Public Sub A_picture_larger_than_the_seal_is_not_kept_and_timetables_still_open()
        Dim path As String = Make("sq-large", confirm:=False)
        Dim picture As String = IO.Path.Combine(Dir, "large.png")
        Using b As New Bitmap(400, 300)
            Graphics.FromImage(b).Clear(Color.White) ' as the seal's ground, so yn_hf compares past the seal's edge
            b.Save(picture, Imaging.ImageFormat.Png)
        End Using
        Dim text As String = Shown(Forms.MDIParent1.导入授权文件ToolStripMenuItem, Function(f As 排课系统.Frm_sq) f.Label2.Text,
                                   Sub(f)
                                       UI.FileAnswer(f.OpenFileDialog1, picture)
                                       f.Button1.PerformClick()
                                   End Sub)
        Assert.That(text, [Does].Contain("不是授权文件"))
        ' Unlike the picture in the test before, this one is not kept as permission.bin.
        Assert.That(IO.File.Exists(IO.Path.Combine(Application.StartupPath, "permission.bin")), [Is].False)
        ' Closing and reopening the same timetable shows that the refused picture does not stop it
        ' from opening. The unlicensed message is shown again.
        CloseAll()
        Open(path)
        Assert.That(Said("学校名称与授权不符或未获取授权"))
        Assert.That(排课系统.Module1.hfyz, [Is].False)
    End Sub

    <Test>
    Public Sub About_box_shows_the_title_version_and_copyright()
        Dim text As String = Shown(Forms.MDIParent1.本软件ToolStripMenuItem, Function(f As 排课系统.AboutBox) f.Label1.Text & "|" & f.Label2.Text & "|" & f.Label3.Text)
        Assert.That(text, [Is].EqualTo(Forms.MDIParent1.Text & "|版本 1.0.0.0|Copyright ©  2026"))
    End Sub
End Class
