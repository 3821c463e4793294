<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListThing
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Up = New System.Windows.Forms.PictureBox
        Me.Down = New System.Windows.Forms.PictureBox
        CType(Me.Up, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Down, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(688, 29)
        Me.Panel1.TabIndex = 0
        '
        'Up
        '
        Me.Up.Image = My.Resources.Resources.Up
        Me.Up.Location = New System.Drawing.Point(698, 4)
        Me.Up.Name = "Up"
        Me.Up.Size = New System.Drawing.Size(14, 10)
        Me.Up.TabIndex = 1
        Me.Up.TabStop = False
        '
        'Down
        '
        Me.Down.Image = My.Resources.Resources.Down
        Me.Down.Location = New System.Drawing.Point(696, 15)
        Me.Down.Name = "Down"
        Me.Down.Size = New System.Drawing.Size(14, 10)
        Me.Down.TabIndex = 2
        Me.Down.TabStop = False
        '
        'ListThing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.Controls.Add(Me.Down)
        Me.Controls.Add(Me.Up)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "ListThing"
        Me.Size = New System.Drawing.Size(714, 34)
        CType(Me.Up, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Down, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Up As System.Windows.Forms.PictureBox
    Friend WithEvents Down As System.Windows.Forms.PictureBox

End Class
