Imports TestingApp

''' <summary>
''' Drives the main window and its child windows through simulated clicks on the UI thread, then
''' checks what the user would see, what was chosen or what was stored.
''' </summary>
Public Class FeatureTests
    <Fact>
    Public Sub PerformWorkShowsEachStepInTheWaitWindowThenHidesIt()
        Dim loTexts As New Collections.Concurrent.ConcurrentQueue(Of String)
        Dim loWait As Form = Nothing
        Using loMain As New frmMain
            loMain.Show()
            ' This click opens a frmProject as the main window's only MDI child, so MdiChildren(0)
            ' is that window.
            loMain.ToolStripButton1.PerformClick()
            Dim loProject As frmProject = loMain.MdiChildren(0)
            ' The wait window runs on a thread of its own: watch its message from there.
            Dim loWatch As New Threading.Thread(
                Sub()
                    ' Polls until a window titled "Testing" exists, because it is created on
                    ' another thread some time after Button1 starts the work.
                    Do While loWait Is Nothing
                        Try
                            ' OpenForms can change on the wait window's thread while this thread
                            ' enumerates it, which raises InvalidOperationException; the catch
                            ' simply retries.
                            loWait = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Testing")
                        Catch ex As InvalidOperationException
                        End Try
                    Loop
                    ' The handler is attached through Invoke because the label belongs to the wait
                    ' window's thread. Controls(0) is that label, so each message change is
                    ' queued.
                    loWait.Invoke(New MethodInvoker(Sub() AddHandler loWait.Controls(0).TextChanged, Sub(s, e) loTexts.Enqueue(CType(s, Control).Text)))
                End Sub)
            loWatch.IsBackground = True
            loWatch.Start()
            loProject.Button1.PerformClick()
            ' The watcher ends once its handler is attached, so a timeout here means the wait
            ' window never appeared.
            Assert.True(loWatch.Join(1000))
        End Using
        ' The last queued text must belong to step 100, the final step of the work.
        Assert.StartsWith("Performing Work # 100 : Sleeping for ", loTexts.Last)
        ' Hiding the window closes it, and a closed form is disposed.
        Assert.True(loWait.IsDisposed)
    End Sub

    <Fact>
    Public Sub DatabaseConnectionKeepsTheEntryChosenWithOKOnly()
        Dim loSeen As New List(Of String)
        ' Each step runs on one opening of the dialog: note the entry selected, then act.
        Dim loSteps As New Queue(Of Action(Of Form, ListBox))
        ' With two entries, 1 - SelectedIndex flips the selection, for example from 0 to 1. This
        ' step records the new pick and presses OK.
        loSteps.Enqueue(Sub(d, l)
                            l.SelectedIndex = 1 - l.SelectedIndex
                            loSeen.Add(l.SelectedItem)
                            d.AcceptButton.PerformClick()
                        End Sub)
        ' Flips the selection again but cancels, so this pick must not become the one in use.
        loSteps.Enqueue(Sub(d, l)
                            l.SelectedIndex = 1 - l.SelectedIndex
                            d.CancelButton.PerformClick()
                        End Sub)
        loSteps.Enqueue(Sub(d, l) d.CancelButton.PerformClick())
        ' This WinForms timer ticks on the UI thread, and it keeps firing inside the modal
        ' dialog's own message loop.
        Dim loTimer As New Timer With {.Interval = 100}
        AddHandler loTimer.Tick,
            Sub()
                Dim loDialog As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Modal)
                ' Skips ticks where no dialog is open yet and ticks after all three steps are
                ' used.
                If loDialog Is Nothing OrElse loSteps.Count = 0 Then Return
                Dim loList As ListBox = loDialog.Controls.OfType(Of ListBox).First
                ' Records the entry that is selected when the dialog opens, before the step
                ' changes it.
                loSeen.Add(loList.SelectedItem)
                loSteps.Dequeue()(loDialog, loList)
            End Sub
        Using loMain As New frmMain
            loMain.Show()
            loTimer.Start()
            For lnTry As Integer = 1 To 3
                ' Each click blocks until the dialog is closed, so the three openings run one
                ' after another.
                loMain.ToolStripMenuItem8.PerformClick()
            Next
            loTimer.Stop()
        End Using
        ' Opened on the one in use, picked the other with OK, opened on that, and kept it after Cancel.
        Assert.Equal(4, loSeen.Count)
        ' For example, A at the first opening and B chosen with OK give A and B. The second and
        ' third openings must then both show B.
        Assert.NotEqual(loSeen(0), loSeen(1))
        Assert.Equal(New String() {loSeen(1), loSeen(1)}, loSeen.Skip(2).ToArray())
    End Sub

    <Fact>
    Public Sub DataPropertiesKeepsEachTextInItsOwnFile()
        ' With the file gone, CreatorName is expected to read as an empty string.
        IO.File.Delete("creator.txt")
        Assert.Equal("", testingApp.DataProperties.CreatorName)
        testingApp.DataProperties.CreatorName = "Ann"
        testingApp.DataProperties.CreatinsInfo = "made in 2026"
        ' Each setter writes its own file in the working directory, so reading one file shows
        ' whether the two texts were kept apart.
        Assert.Equal("Ann", IO.File.ReadAllText("creator.txt"))
        Assert.Equal("made in 2026", IO.File.ReadAllText("info.txt"))
        Assert.Equal("made in 2026", testingApp.DataProperties.CreatinsInfo)
    End Sub
End Class
