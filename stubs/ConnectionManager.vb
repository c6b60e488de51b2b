' Stand-in for the MicroFour.StrataFrame connection manager: it lists the connection strings of the
' program's config file and keeps the one in use. No database server is contacted.
Namespace MicroFour.StrataFrame.Data
    Public Class ConnectionManager
        Private Shared lcInUse As String
        Private Shared lcChosen As String

        ''' <summary>
        ''' A modal dialog with the config file's connection strings, the one in use selected; True
        ''' when OK is pressed with an entry selected.
        ''' </summary>
        Public Shared Function ShowAvailableConnectionStrings() As Boolean
            Using loDialog As New Form With {.Text = "Database Connection", .FormBorderStyle = FormBorderStyle.FixedDialog,
                    .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Drawing.Size(320, 200),
                    .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
                Dim loList As New ListBox With {.Bounds = New Drawing.Rectangle(10, 10, 300, 145)}
                For Each loEntry As Configuration.ConnectionStringSettings In Configuration.ConfigurationManager.ConnectionStrings
                    loList.Items.Add(loEntry.Name)
                Next
                If lcInUse Is Nothing AndAlso loList.Items.Count > 0 Then lcInUse = loList.Items(0)
                loList.SelectedItem = lcInUse
                Dim loOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Drawing.Point(154, 165)}
                Dim loCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Drawing.Point(235, 165)}
                loDialog.Controls.AddRange(New Control() {loList, loOK, loCancel})
                loDialog.AcceptButton = loOK
                loDialog.CancelButton = loCancel
                If loDialog.ShowDialog() <> DialogResult.OK OrElse loList.SelectedItem Is Nothing Then Return False
                lcChosen = loList.SelectedItem
                Return True
            End Using
        End Function

        ''' <summary>
        ''' Makes the entry chosen in the dialog the one in use.
        ''' </summary>
        Public Shared Sub SetConnections()
            lcInUse = lcChosen
        End Sub
    End Class
End Namespace
