''' <summary>打印 of the timetable screen: a preview and a print to the default printer (the PDF printer here).</summary>
<TestFixture>
Public Class PrintTests
    <SetUp>
    Public Sub Reset()
        Dim path As String = Make("print")
        Dim db As New Class1 With {.path_kb = path}
        db.MdbMyUpdata("insert into kcjhb(序号,班级,开设课程,任课教师,周课时,已排课时) values(4,'班01','体育','教师1',2,0)")
        ChooseClass("班01")
        Place("星期一/上午1", "体育")
    End Sub

    ''' <summary>
    ''' Prints from Frm_print and returns the line of 星期一 in the text of the PDF the printer made
    ''' (its Chinese glyphs come back as text; not every digit or Latin letter does).
    ''' </summary>
    Private Function Print(ByVal button As Button) As String
        Dim folders = {IO.Path.Combine(Environment.GetEnvironmentVariable("HOME"), "PDF"), "/var/spool/cups-pdf/ANONYMOUS"}
        Dim pdfs = Function() folders.Where(AddressOf IO.Directory.Exists).SelectMany(Function(d) IO.Directory.GetFiles(d, "*.pdf")).ToList()
        Dim before = pdfs()
        Dim title As String = ""
        UI.When(Of 排课系统.Frm_print)(Sub(f)
                                         title = f.Label1.Text
                                         f.Button1.PerformClick()
                                         f.Button2.PerformClick()
                                     End Sub)
        button.PerformClick()
        Assert.That(Messages, Has.None.StartsWith("STEP FAILED"))
        Assert.That(title, [Does].StartWith("测试第一中学课程表"))
        Dim made As String = Nothing
        Assert.That(UI.WaitFor(Function()
                                   made = pdfs().Except(before).FirstOrDefault()
                                   Return made IsNot Nothing AndAlso New IO.FileInfo(made).Length > 0
                               End Function, 60), "a PDF")
        Threading.Thread.Sleep(1000)
        Dim p = Process.Start(New ProcessStartInfo("pdftotext", "-layout """ & made & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = System.Text.Encoding.UTF8})
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text.Split(ControlChars.Lf).First(Function(l) l.StartsWith("星期一"))
    End Function

    <Test>
    Public Sub Class_week_prints_with_its_lessons()
        Dim text As String = Print(Forms.Frm_main.Button4)
        Assert.That(text, [Does].Contain("体育").And.Not.Contain("班"))
    End Sub

    <Test>
    Public Sub Teacher_week_prints_with_its_lessons()
        Forms.Frm_main.ComboBox2.SelectedIndex = Forms.Frm_main.ComboBox2.Items.IndexOf("教师1")
        Dim text As String = Print(Forms.Frm_main.Button5)
        Assert.That(text, [Does].Match("班.*体育"))
    End Sub
End Class
