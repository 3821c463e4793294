Imports System.Drawing.Imaging
Partial Public Class Editor
    Inherits System.Windows.Forms.Form

End Class
