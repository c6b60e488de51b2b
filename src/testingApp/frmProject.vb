' Child form that owns a wait window and lets WorkClass report progress into it through the public
' UpdateWaitWindow overloads. Button1 runs Work, which sets up and shows the window, runs
' WorkClass.DoSomeWork, then hides the window.
Imports MicroFour.StrataFrame.Messaging
Namespace TestingApp
Public Class frmProject
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm
    Private WithEvents loWaitWindow As New WaitWindow
    Public Sub UpdateWaitWindow(ByVal lcMessage As String)
        loWaitWindow.Message = lcMessage
    End Sub
    Public Sub UpdateWaitWindow(ByVal lcMessage As String, ByVal lcTitle As String)
        loWaitWindow.Message = lcMessage
        loWaitWindow.Title = lcTitle
    End Sub
    Private Sub Work()
        loWaitWindow.Title = "Testing"
        loWaitWindow.Message = "Testing..."
        loWaitWindow.WaitWindowLocation = MicroFour.StrataFrame.Messaging.MessagingCardinalPosition.TopCenter
        loWaitWindow.ShowWaitWindow()
        ' Runs on the calling thread, so the window stays up for the whole loop. WorkClass finds
        ' this form by the name frmProject in Application.OpenForms.
        WorkClass.DoSomeWork()
        loWaitWindow.HideWaitWindow()
    End Sub

    ''' <summary>
    ''' These are defaults only; Work overwrites the title and message on every run.
    ''' </summary>
    Private Sub frmProject_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loWaitWindow.WaitWindowLocation = MicroFour.StrataFrame.Messaging.MessagingCardinalPosition.TopCenter
        loWaitWindow.AutoSizeForm = False
        loWaitWindow.Title = "Wait Window"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Work()
    End Sub
End Class
End Namespace
