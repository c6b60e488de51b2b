Namespace My
    ' The start: MyType WindowsForms supplies Main, which runs this application with frmMain as
    ' its main form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.TestingApp.frmMain
        End Sub
    End Class
End Namespace
