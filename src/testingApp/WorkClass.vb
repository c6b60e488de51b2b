' Simulates a long job: DoSomeWork runs 101 steps, each sleeping a random time, and sends a
' progress message for every step to the open frmProject's wait window through the shared loForm
' reference.
Namespace TestingApp
  Public Class WorkClass
    Public Shared loForm As frmProject = Application.OpenForms("frmProject")

    Private Shared Sub UpdateProjectWaitWindow(ByVal Message As String)
      ' Looks the form up again by name when the cached one is missing or closed, and skips the
      ' update when no such form is open or its window handle does not exist yet.
      If loForm Is Nothing OrElse loForm.IsDisposed Then loForm = Application.OpenForms("frmProject")
      If loForm IsNot Nothing AndAlso loForm.IsHandleCreated Then
        loForm.UpdateWaitWindow(Message)
      End If
    End Sub
    Private Shared Sub UpdateProjectWaitWindow(ByVal Message As String, ByVal Title As String)
      If loForm Is Nothing OrElse loForm.IsDisposed Then loForm = Application.OpenForms("frmProject")
      If loForm IsNot Nothing AndAlso loForm.IsHandleCreated Then
        loForm.UpdateWaitWindow(Message, Title)
      End If
    End Sub

    Private Shared Sub DoWork(ByVal lnSleepLength As Integer)
      System.Threading.Thread.Sleep(lnSleepLength)
    End Sub
    Public Shared Sub DoSomeWork()
      'loop through this shit and update.
      For lnCount As Integer = 0 To 100
        Dim lnSleepLength As Integer = 0
        'setup a random sleep length
        Dim loRanNumGen As New Random
        ' Next's upper bound is exclusive, so each sleep lasts between 10 and 199 ms.
        lnSleepLength = loRanNumGen.Next(10, 200)
        UpdateProjectWaitWindow("Performing Work # " & lnCount & " : Sleeping for " & lnSleepLength & " ms.")
        DoWork(lnSleepLength)
      Next
    End Sub
  End Class
End Namespace
