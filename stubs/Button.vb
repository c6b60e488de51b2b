' Stand-in for the MicroFour.StrataFrame forms framework: a button that knows the form it sits on.
Namespace MicroFour.StrataFrame.UI.Windows.Forms
    Public Class Button
        Inherits Global.System.Windows.Forms.Button

        Public Property ParentContainer As Global.System.Windows.Forms.ContainerControl
    End Class
End Namespace
