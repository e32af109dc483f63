Imports System.Reflection
''' <summary>
''' Plays the user for the program's modal windows: message boxes are answered from Answers
''' (Yes or OK when none is queued) and their texts kept in Messages; When runs a step on a
''' window as soon as it shows. Every step goes through BeginInvoke, so a step that opens a
''' further modal window leaves the timer free to answer it.
''' </summary>
Friend Module UI
    ''' <summary>Message box texts, and the error of any step that failed (its window is closed).</summary>
    Public Messages As New List(Of String)
    Public Answers As New Queue(Of String)
    Private ReadOnly steps As New List(Of KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form)))
    Private ReadOnly handled As New HashSet(Of Form)
    Private timer As Timer

    Public Sub Start()
        Messages.Clear()
        Answers.Clear()
        steps.Clear()
        handled.Clear()
        If timer Is Nothing Then
            timer = New Timer With {.Interval = 150}
            AddHandler timer.Tick, AddressOf Tick
            timer.Start()
        End If
    End Sub

    ''' <summary>Runs act once on the first visible window of type T.</summary>
    Public Sub [When](Of T As Form)(ByVal act As Action(Of T))
        handled.RemoveWhere(Function(f) TypeOf f Is T)
        steps.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T))))
    End Sub

    ''' <summary>Answers a file dialog of the program with a path, as a user would type it.</summary>
    Public Sub FileAnswer(ByVal dialog As FileDialog, ByVal path As String)
        Dim fld = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
        steps.Add(New KeyValuePair(Of Func(Of Form, Boolean), Action(Of Form))(
            Function(f) f Is fld("form"),
            Sub(f)
                CType(fld("fileNameComboBox"), ComboBox).Text = path
                CType(fld("openSaveButton"), Button).PerformClick()
            End Sub))
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse handled.Contains(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                handled.Add(f)
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim want As String = If(Answers.Count > 0, Answers.Dequeue(), "")
                Dim buttons = f.Controls.OfType(Of Button)().ToList()
                Dim b As Button = If(buttons.FirstOrDefault(Function(x) x.Text = want), If(buttons.FirstOrDefault(Function(x) x.Text = "Yes" Or x.Text = "OK"), buttons(0)))
                f.BeginInvoke(New Action(AddressOf b.PerformClick))
                Continue For
            End If
            Dim s = steps.FirstOrDefault(Function(x) x.Key.Invoke(f))
            If s.Key IsNot Nothing Then
                steps.Remove(s)
                handled.Add(f)
                f.BeginInvoke(New Action(Sub()
                                             Try
                                                 s.Value.Invoke(f)
                                             Catch ex As Exception
                                                 Messages.Add("STEP FAILED: " & ex.ToString())
                                                 f.Close()
                                             End Try
                                         End Sub))
            End If
        Next
        handled.RemoveWhere(Function(f) f.IsDisposed OrElse Not f.Visible)
    End Sub

    ''' <summary>Lets the program's windows work until cond holds, for at most the given seconds.</summary>
    Public Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal seconds As Integer = 30) As Boolean
        Dim t As Date = Now.AddSeconds(seconds)
        Do Until cond()
            If Now > t Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>Calls a handler or method of a form that the program keeps private.</summary>
    Public Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    Public Function Said(ByVal part As String) As Boolean
        Return Messages.Any(Function(m) m IsNot Nothing AndAlso m.Contains(part))
    End Function
End Module
