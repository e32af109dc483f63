Namespace My
    ''' <summary>
    ''' The start: VB's application framework opens MDIParent1 as the main window.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.排课系统.MDIParent1
        End Sub
    End Class
End Namespace
