' Declares the Editor form's ObjectList list box; WithEvents lets Editor methods handle its events
' through Handles clauses.
Option Strict Off
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class Editor
    Inherits System.Windows.Forms.Form
    Public WithEvents ObjectList As System.Windows.Forms.ListBox
End Class
