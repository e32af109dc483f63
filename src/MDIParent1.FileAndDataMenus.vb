' Handles the main window's menu and toolbar clicks, moving the interface between a no-file state
' and a file-open state. Load and the two close handlers (关闭ToolStripMenuItem and
' ToolStripButton6) leave only the open entries and the Frm_csh entries enabled. The two open
' handlers (打开ToolStripMenuItem and ToolStripButton1) store the chosen .ctb path in path_open,
' show Frm_main as an MDI child and swap which entries are enabled. Both open handlers share
' spath.txt in the startup folder: they read it for the dialog's start folder and overwrite it
' with the chosen file's folder. Most other handlers just size one form and show it, either
' modally or as an MDI child.
Partial Public Class MDIParent1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Closing the MDI parent form also closes any MDI children it holds.
    ''' </summary>
    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Shows Frm_csh as a non-modal MDI child. Size and position are set after Show, so the form
    ''' appears first and is then moved to the parent's top-left corner at 1350 by 800.
    ''' </summary>
    Private Sub 新建课表结构ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Frm_csh.MdiParent = Me
        Frm_csh.Show()
        Frm_csh.Width = 1350
        Frm_csh.Height = 800
        Frm_csh.Left = 0
        Frm_csh.Top = 0

    End Sub
    Private Sub 打开ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打开ToolStripMenuItem.Click
        OFD1.Filter = "课表文件|*.ctb"
        OFD1.Title = "打开课表文件"
        OFD1.FileName = "*.ctb"
        Dim s1 As String
        Dim 选择路径 As String
        选择路径 = System.IO.File.ReadAllText(Application.StartupPath + "\spath.txt")
        ' A stored folder that no longer exists falls back to the program's own folder.
        If My.Computer.FileSystem.DirectoryExists(选择路径) Then
            OFD1.InitialDirectory = 选择路径
        Else
            OFD1.InitialDirectory = Application.StartupPath
        End If
        If OFD1.ShowDialog = Windows.Forms.DialogResult.OK Then

            path_open = OFD1.FileName
            ' Rebuilds the chosen file's folder from the path parts. For C:\Data\term1.ctb the
            ' split gives C:, Data and term1.ctb. The loop skips the last part and builds
            ' \C:\Data, and Right drops the leading backslash to leave C:\Data. Forward slashes
            ' split the same way but come back as backslashes.
            Dim S() As String = path_open.Split("\"c, "/"c)
            s1 = ""
            For i = 0 To S.Length - 2
                s1 = s1 + "\" + S(i)
            Next
            s1 = Microsoft.VisualBasic.Right(s1, Len(s1) - 1)
            ' The saved folder becomes the start folder for the next open dialog, whichever of the
            ' two open handlers shows it.
            System.IO.File.WriteAllText(Application.StartupPath + "\spath.txt", s1)

            OFD1.Dispose()
            ' Frm_main becomes an MDI child of this window. The flags that follow set the
            ' file-open state: 关闭, 发布, ToolStripMenuItem6 and ToolStripButton6 are turned on. Both
            ' open entries and both Frm_csh entries (ToolStripMenuItem2, ToolStripButton3) are
            ' turned off, so a second file cannot be opened until the current one is closed.
            Frm_main.MdiParent = Me
            Frm_main.Show()
            关闭ToolStripMenuItem.Enabled = True
            ToolStripButton6.Enabled = True
            ToolStripMenuItem6.Enabled = True
            发布ToolStripMenuItem.Enabled = True
            ToolStripMenuItem2.Enabled = False
            ToolStripButton3.Enabled = False
            打开ToolStripMenuItem.Enabled = False
            ToolStripButton1.Enabled = False

        End If

    End Sub
    ''' <summary>
    ''' Unlike the 新建课表结构 handler, this shows Frm_csh modally, so the user must close it before
    ''' returning to the main window. In the states set in this class, it is enabled only while no
    ''' file is open.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Frm_csh.Width = 1350
        Frm_csh.Height = 800
        Frm_csh.Left = 0
        Frm_csh.Top = 0
        Frm_csh.ShowDialog()
    End Sub

    ''' <summary>
    ''' The 班级课程设置, 排课教师录入 and 班级课程录入 handlers each fix a modal form at 800 by 600 before showing
    ''' it. Their entries start disabled at load and are disabled again on close.
    ''' </summary>
    Private Sub 班级课程设置ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 班级课程设置ToolStripMenuItem.Click
        Frm_bj.Width = 800
        Frm_bj.Height = 600
        Frm_bj.ShowDialog()
    End Sub

    Private Sub 排课教师录入ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 排课教师录入ToolStripMenuItem.Click
        Frm_js.Width = 800
        Frm_js.Height = 600
        Frm_js.ShowDialog()
    End Sub

    Private Sub 班级课程录入ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 班级课程录入ToolStripMenuItem.Click
        Frm_bjkc.Width = 800
        Frm_bjkc.Height = 600
        Frm_bjkc.ShowDialog()
    End Sub

    Private Sub 生成课表ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 生成课表ToolStripMenuItem.Click
        Frm_Greate.ShowDialog()
    End Sub

    ''' <summary>
    ''' Frm_pkjs opens as a non-modal MDI child inside this window, the same as with
    ''' ToolStripButton4.
    ''' </summary>
    Private Sub 教师主控视图ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 教师主控视图ToolStripMenuItem.Click
        Frm_pkjs.MdiParent = Me
        Frm_pkjs.Show()

    End Sub

    ''' <summary>
    ''' Each of the three 异动/修改 handlers shows one form modally; ToolStripButton5 opens the same
    ''' Frm_bjkcbg as 班级课程异动.
    ''' </summary>
    Private Sub 班级异动ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 班级异动ToolStripMenuItem.Click
        Frm_bjbg.ShowDialog()
    End Sub

    Private Sub 教师姓名修改ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 教师姓名修改ToolStripMenuItem.Click
        Frm_jsbg.ShowDialog()
    End Sub

    Private Sub 班级课程异动ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 班级课程异动ToolStripMenuItem.Click
        Frm_bjkcbg.ShowDialog()
    End Sub

    Private Sub 关闭ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭ToolStripMenuItem.Click
        ' Frm_main's child controls are removed before the form is closed and disposed. The flags
        ' then restore the no-file state set at load: every data, export and publish entry is
        ' disabled, and the open and Frm_csh entries are enabled again.
        Frm_main.Controls.Clear()

        Frm_main.Close()
        Frm_main.Dispose()

        ToolStripMenuItem4.Enabled = False
        班级课程设置ToolStripMenuItem.Enabled = False
        排课教师录入ToolStripMenuItem.Enabled = False
        班级课程录入ToolStripMenuItem.Enabled = False
        排课数据确认取消ToolStripMenuItem.Enabled = False
        ToolStripMenuItem6.Enabled = False
        生成课表ToolStripMenuItem.Enabled = False
        教师主控视图ToolStripMenuItem.Enabled = False
        班级异动ToolStripMenuItem.Enabled = False
        教师姓名修改ToolStripMenuItem.Enabled = False
        班级课程异动ToolStripMenuItem.Enabled = False
        ToolStripMenuItem9.Enabled = False
        关闭ToolStripMenuItem.Enabled = False
        ToolStripMenuItem2.Enabled = True
        打开ToolStripMenuItem.Enabled = True
        ToolStripMenuItem8.Enabled = False

        ToolStripButton3.Enabled = True
        ToolStripButton1.Enabled = True
        ToolStripButton6.Enabled = False
        ToolStripButton4.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripButton8.Enabled = False
        自动排课ToolStripMenuItem.Enabled = False
        发布ToolStripMenuItem.Enabled = False
        异常中断修复ToolStripMenuItem.Enabled = False
        导出班级课程总表ToolStripMenuItem.Enabled = False
        导出教师课程一览表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem3.Enabled = False
        导出班级课程计划表ToolStripMenuItem.Enabled = False
        导出教师任课情况表ToolStripMenuItem.Enabled = False
        导出教师课程打印表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem7.Enabled = False
        导出班级课程打印表ToolStripMenuItem.Enabled = False
        导出班级课程打印表按节点表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem8.Enabled = False

    End Sub


    Private Sub 另存为ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' End stops the process at once, without raising the FormClosing events that Me.Close would
    ''' raise; ToolStripButton7 does the same.
    ''' </summary>
    Private Sub 退出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出ToolStripMenuItem.Click
        End
    End Sub

    Private Sub MDIParent1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim K() As Byte
        ' Before the menus are set up, today's date is compared with a value held in bytes 108 to
        ' 115 of tomato.ico. The file must exist and hold at least 116 bytes, or the read or the
        ' indexing throws.
        K = My.Computer.FileSystem.ReadAllBytes(Application.StartupPath + "\tomato.ico")
        Dim s1, s2 As String
        s1 = ""
        ' Each byte is appended as its decimal text, so eight bytes holding single digits 0 to 9
        ' give an eight-digit string in the same layout as the yyyyMMdd value built next. A byte
        ' above 9 adds more than one character.
        For i = 108 To 115
            s1 = s1 & K(i)
        Next
        s2 = CDate(Now()).ToString("yyyyMMdd")

        ' This is a string comparison, which orders two eight-digit yyyyMMdd strings the same way
        ' as the dates they spell. A system date earlier than the stored one shows the message,
        ' and End quits the program.
        If s2 < s1 Then
            MsgBox("请使用正确的日期时间")
            End

        End If

        ' Each of the eight digits of today's date is written back as its own byte, so the stored
        ' value moves forward on each start that passes the check.
        s2 = CDate(Now()).ToString("yyyyMMdd")
        K(108) = CByte(Microsoft.VisualBasic.Left(s2, 1))
        K(109) = CByte(Mid(s2, 2, 1))
        K(110) = CByte(Mid(s2, 3, 1))
        K(111) = CByte(Mid(s2, 4, 1))
        K(112) = CByte(Mid(s2, 5, 1))
        K(113) = CByte(Mid(s2, 6, 1))
        K(114) = CByte(Mid(s2, 7, 1))
        K(115) = CByte(Mid(s2, 8, 1))

        ' With append set to False, WriteAllBytes replaces the whole file with the updated array,
        ' keeping every byte outside 108 to 115 as it was read.
        My.Computer.FileSystem.WriteAllBytes(Application.StartupPath + "\tomato.ico", K, False)

        ' The remaining lines set the no-file state: only the open entries and the Frm_csh entries
        ' (ToolStripMenuItem2, ToolStripButton3) stay enabled.
        ToolStripMenuItem4.Enabled = False
        班级课程设置ToolStripMenuItem.Enabled = False
        排课教师录入ToolStripMenuItem.Enabled = False
        班级课程录入ToolStripMenuItem.Enabled = False
        生成课表ToolStripMenuItem.Enabled = False
        教师主控视图ToolStripMenuItem.Enabled = False
        班级异动ToolStripMenuItem.Enabled = False
        教师姓名修改ToolStripMenuItem.Enabled = False
        班级课程异动ToolStripMenuItem.Enabled = False
        关闭ToolStripMenuItem.Enabled = False
        排课数据确认取消ToolStripMenuItem.Enabled = False
        ToolStripMenuItem2.Enabled = True
        ToolStripMenuItem6.Enabled = False
        发布ToolStripMenuItem.Enabled = False
        ToolStripMenuItem8.Enabled = False
        ToolStripMenuItem6.Enabled = False
        异常中断修复ToolStripMenuItem.Enabled = False
        导出班级课程总表ToolStripMenuItem.Enabled = False
        导出教师课程一览表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem3.Enabled = False
        导出班级课程计划表ToolStripMenuItem.Enabled = False
        导出教师任课情况表ToolStripMenuItem.Enabled = False
        导出教师课程打印表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem7.Enabled = False
        导出班级课程打印表ToolStripMenuItem.Enabled = False
        导出班级课程打印表按节点表ToolStripMenuItem.Enabled = False
        打开ToolStripMenuItem.Enabled = True
        ToolStripButton3.Enabled = True
        ToolStripButton1.Enabled = True
        ToolStripButton6.Enabled = False
        ToolStripButton4.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripButton8.Enabled = False
        自动排课ToolStripMenuItem.Enabled = False
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        End
    End Sub

    ''' <summary>
    ''' Does the same close as the 关闭 menu item, except that Frm_main's controls are not cleared
    ''' first.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Frm_main.Close()
        Frm_main.Dispose()

        ToolStripMenuItem4.Enabled = False
        班级课程设置ToolStripMenuItem.Enabled = False
        排课教师录入ToolStripMenuItem.Enabled = False
        班级课程录入ToolStripMenuItem.Enabled = False
        生成课表ToolStripMenuItem.Enabled = False
        教师主控视图ToolStripMenuItem.Enabled = False
        班级异动ToolStripMenuItem.Enabled = False
        教师姓名修改ToolStripMenuItem.Enabled = False
        班级课程异动ToolStripMenuItem.Enabled = False
        ToolStripMenuItem9.Enabled = False
        关闭ToolStripMenuItem.Enabled = False
        ToolStripMenuItem2.Enabled = True
        打开ToolStripMenuItem.Enabled = True
        排课数据确认取消ToolStripMenuItem.Enabled = False

        ToolStripButton3.Enabled = True
        ToolStripButton1.Enabled = True
        ToolStripButton6.Enabled = False
        ToolStripButton4.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripButton8.Enabled = False
        自动排课ToolStripMenuItem.Enabled = False
        ToolStripMenuItem6.Enabled = False
        ToolStripMenuItem6.Enabled = False
        发布ToolStripMenuItem.Enabled = False

        异常中断修复ToolStripMenuItem.Enabled = False
        导出班级课程总表ToolStripMenuItem.Enabled = False
        导出教师课程一览表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem3.Enabled = False
        导出班级课程计划表ToolStripMenuItem.Enabled = False
        导出教师任课情况表ToolStripMenuItem.Enabled = False
        导出教师课程打印表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem7.Enabled = False
        导出班级课程打印表ToolStripMenuItem.Enabled = False
        导出班级课程打印表按节点表ToolStripMenuItem.Enabled = False
        ToolStripMenuItem8.Enabled = False
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Frm_bjkcbg.ShowDialog()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        Frm_pkjs.MdiParent = Me
        Frm_pkjs.Show()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Frm_bjkc.Width = 800
        Frm_bjkc.Height = 600
        Frm_bjkc.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toolbar version of the 打开 handler with the same spath.txt round trip. It differs in the
    ''' fallback folder used when the stored one is missing, and it places Frm_main at the top-left
    ''' at 1350 by 850 after showing it.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        OFD1.Filter = "课表文件|*.ctb"
        OFD1.Title = "打开课表文件"
        OFD1.FileName = "*.ctb"
        Dim s1 As String
        Dim 选择路径 As String
        选择路径 = System.IO.File.ReadAllText(Application.StartupPath + "\spath.txt")
        If My.Computer.FileSystem.DirectoryExists(选择路径) Then
            OFD1.InitialDirectory = 选择路径
        Else
            OFD1.InitialDirectory = "C:\Users\Administrator\Documents"
        End If
        If OFD1.ShowDialog = Windows.Forms.DialogResult.OK Then

            path_open = OFD1.FileName
            Dim S() As String = path_open.Split("\"c, "/"c)
            s1 = ""
            For i = 0 To S.Length - 2
                s1 = s1 + "\" + S(i)
            Next
            s1 = Microsoft.VisualBasic.Right(s1, Len(s1) - 1)
            System.IO.File.WriteAllText(Application.StartupPath + "\spath.txt", s1)

            OFD1.Dispose()
            Frm_main.MdiParent = Me
            Frm_main.Show()
            Frm_main.Width = 1350
            Frm_main.Height = 850
            Frm_main.Left = 0
            Frm_main.Top = 0
            关闭ToolStripMenuItem.Enabled = True
            ' The same menus and toolbar buttons as the menu version.
            ToolStripButton6.Enabled = True
            ToolStripMenuItem6.Enabled = True
            发布ToolStripMenuItem.Enabled = True
            ToolStripMenuItem2.Enabled = False
            ToolStripButton3.Enabled = False
            打开ToolStripMenuItem.Enabled = False
            ToolStripButton1.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' Same as ToolStripMenuItem2: shows Frm_csh modally at the top-left at 1350 by 800.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Frm_csh.Width = 1350
        Frm_csh.Height = 800
        Frm_csh.Left = 0
        Frm_csh.Top = 0
        Frm_csh.ShowDialog()
    End Sub

    ''' <summary>
    ''' Frm_pkqx opens modally. Its menu entry is disabled at load and on close, and no handler in
    ''' this class enables it.
    ''' </summary>
    Private Sub 排课数据确认取消ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 排课数据确认取消ToolStripMenuItem.Click
        Frm_pkqx.ShowDialog()
    End Sub


End Class
