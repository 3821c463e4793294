''' <summary>
''' The form that the editor's help link opens.
''' </summary>
Public Class Preloaded
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Page Wunder"
    End Sub
End Class
