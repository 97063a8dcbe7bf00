Namespace My
    ' The start: frmMain (its default instance) is the main form; closing it ends the program.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EvviLor.frmMain
        End Sub
    End Class
End Namespace
