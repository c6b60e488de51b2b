' Stand-in for the MicroFour.StrataFrame wait window: a small window with a title and a message. It
' runs on a thread of its own, so it paints while the caller's UI thread is busy with the work.
Namespace MicroFour.StrataFrame.Messaging
    Public Enum MessagingCardinalPosition
        TopCenter
    End Enum

    Public Class WaitWindow
        Private _Title As String = ""
        Private _Message As String = ""
        Private loForm As Form
        Private loLabel As Label
        Private loThread As Threading.Thread

        Public Property WaitWindowLocation As MessagingCardinalPosition
        ''' <summary>
        ''' True sizes the window to its message; False keeps a fixed size.
        ''' </summary>
        Public Property AutoSizeForm As Boolean = True

        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(ByVal value As String)
                _Title = value
                If loForm IsNot Nothing Then loForm.BeginInvoke(New MethodInvoker(Sub() loForm.Text = value))
            End Set
        End Property

        Public Property Message As String
            Get
                Return _Message
            End Get
            Set(ByVal value As String)
                _Message = value
                If loForm IsNot Nothing Then loForm.BeginInvoke(New MethodInvoker(Sub() loLabel.Text = value))
            End Set
        End Property

        Public Sub ShowWaitWindow()
            If loForm IsNot Nothing Then Return
            Dim loShown As New Threading.ManualResetEvent(False)
            loThread = New Threading.Thread(
                Sub()
                    Dim loWindow As New Form With {.Text = _Title, .FormBorderStyle = FormBorderStyle.FixedToolWindow,
                        .StartPosition = FormStartPosition.Manual, .ShowInTaskbar = False, .TopMost = True,
                        .ClientSize = New Drawing.Size(360, 60), .AutoSize = AutoSizeForm,
                        .AutoSizeMode = AutoSizeMode.GrowAndShrink}
                    loLabel = New Label With {.Text = _Message, .AutoSize = AutoSizeForm, .Padding = New Padding(12),
                        .Dock = If(AutoSizeForm, DockStyle.None, DockStyle.Fill), .TextAlign = Drawing.ContentAlignment.MiddleCenter}
                    loWindow.Controls.Add(loLabel)
                    ' TopCenter: the top centre of the screen.
                    Dim loArea As Drawing.Rectangle = Screen.PrimaryScreen.WorkingArea
                    loWindow.Location = New Drawing.Point(loArea.Left + (loArea.Width - loWindow.Width) \ 2, loArea.Top)
                    AddHandler loWindow.Shown, Sub() loShown.Set()
                    loForm = loWindow
                    Application.Run(loWindow)
                End Sub)
            loThread.IsBackground = True
            loThread.Start()
            loShown.WaitOne()
        End Sub

        Public Sub HideWaitWindow()
            If loForm Is Nothing Then Return
            loForm.Invoke(New MethodInvoker(AddressOf loForm.Close))
            loThread.Join()
            loForm = Nothing
        End Sub
    End Class
End Namespace
