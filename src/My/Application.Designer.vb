Namespace My
    ' The start: frmMain is the main window.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CabineTRACK_Tag_Initializer.frmMain
        End Sub
    End Class
End Namespace
