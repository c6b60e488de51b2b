' Stand-in for the MicroFour.StrataFrame forms framework: the base form of the program's windows.
Namespace MicroFour.StrataFrame.UI.Windows.Forms
    Public Class StandardForm
        Inherits Global.System.Windows.Forms.Form
    End Class
End Namespace
