' MDI main form whose menu and toolbar handlers open child forms, switch connection strings, close
' the app and show an about box. ShowChildForm is the common path for child windows. It either
' creates a new instance every time, or reuses an open child of the same type. It then parents the
' new form to this window and shows it.
Imports MicroFour.StrataFrame.UI
Imports MicroFour.StrataFrame.Data
Namespace TestingApp
Public Class frmMain
    Inherits MicroFour.StrataFrame.UI.Windows.Forms.StandardForm

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ' SetConnections runs only when ShowAvailableConnectionStrings returns True.
        If ConnectionManager.ShowAvailableConnectionStrings = True Then
            ConnectionManager.SetConnections()
        End If
    End Sub
    Private Sub ShowChildForm(ByVal FormType As Type, ByVal AllowMultiple As Boolean)
        Dim lbExisting As Boolean = False
        Dim loNewForm As System.Windows.Forms.Form = Nothing

        If AllowMultiple Then
            loNewForm = CType(Activator.CreateInstance(FormType), System.Windows.Forms.Form)
        Else
            For Each loCurrentChild As System.Windows.Forms.Form In Me.MdiChildren
                ' Types must match exactly, so a subclass of FormType counts as a different form.
                ' The first match is activated and no new form is created.
                If loCurrentChild.GetType Is FormType Then
                    lbExisting = True
                    loCurrentChild.Activate()
                    Exit For
                End If
            Next
            If Not lbExisting Then loNewForm = CType(Activator.CreateInstance(FormType), System.Windows.Forms.Form)
        End If

        ' loNewForm is still Nothing when an existing child was activated, so that child is not
        ' parented or shown a second time.
        If Not loNewForm Is Nothing Then
            loNewForm.MdiParent = Me
            loNewForm.Show()
        End If
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Passing False reuses an open frmProject instead of opening a second one.
        ShowChildForm(GetType(frmProject), False)
    End Sub
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        Me.Close()
    End Sub
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        MessageBox.Show(My.Application.Info.Title & " " & My.Application.Info.Version.ToString(), "About")
    End Sub
End Class
End Namespace
