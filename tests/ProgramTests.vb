Imports TestingApp

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test parallelization is turned off because the tests share Application.OpenForms and the
''' program's message loop.
''' </summary>
Public Class ProgramTests
    ''' <summary>
    ''' Runs the program's own start; loAction gets its main window once the window is shown.
    ''' </summary>
    Private Shared Sub RunProgram(ByVal loAction As Action(Of frmMain))
        ' An exception thrown in the Tick handler would escape the message loop. It is kept here,
        ' the window is closed so Run returns, and then it is rethrown.
        Dim loFailure As Exception = Nothing
        Dim loTimer As New Timer With {.Interval = 200}
        AddHandler loTimer.Tick,
            Sub()
                ' Stopping the timer first makes the action run only once.
                loTimer.Stop()
                Dim loMain As frmMain = Application.OpenForms("frmMain")
                Try
                    loAction(loMain)
                Catch ex As Exception
                    loFailure = ex
                    loMain.Close()
                End Try
            End Sub
        loTimer.Start()
        ' Run blocks until the main window closes, so every action must close it.
        Call New My.MyApplication().Run(New String() {})
        If loFailure IsNot Nothing Then Throw loFailure
    End Sub

    <Fact>
    Public Sub StartOpensTheMainWindow()
        Dim lcMenus As String = "", llMdi As Boolean, lcButton As String = ""
        RunProgram(Sub(loMain)
                       llMdi = loMain.IsMdiContainer
                       lcMenus = String.Join(",", loMain.MenuStrip1.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text))
                       lcButton = loMain.ToolStripButton1.Text
                       loMain.Close()
                   End Sub)
        Assert.True(llMdi)
        Assert.Equal("&File,&Windows,&Help", lcMenus)
        Assert.Equal("Project Window", lcButton)
    End Sub

    <Fact>
    Public Sub ExitClosesTheMainWindow()
        Dim llClosed As Boolean
        RunProgram(Sub(loMain)
                       ' Closing a shown, non-modal form disposes it, so IsDisposed tells whether
                       ' Exit closed the window.
                       loMain.ToolStripMenuItem9.PerformClick()
                       llClosed = loMain.IsDisposed
                       If Not llClosed Then loMain.Close()
                   End Sub)
        Assert.True(llClosed)
    End Sub

    <Fact>
    Public Sub ProjectWindowOpensOneChildListedInTheWindowsMenu()
        Using loMain As New frmMain
            loMain.Show()
            loMain.ToolStripButton1.PerformClick()
            ' A second click must not open another child window.
            loMain.ToolStripButton1.PerformClick()
            ' Processes pending messages so the Windows menu can list the child before it is
            ' checked.
            Application.DoEvents()
            Assert.Equal(1, loMain.MdiChildren.Length)
            Assert.IsType(Of frmProject)(loMain.MdiChildren(0))
            Assert.Contains(loMain.ToolStripMenuItem4.DropDownItems.Cast(Of ToolStripItem), Function(i) i.Text.EndsWith("frmProject"))
        End Using
    End Sub
End Class
