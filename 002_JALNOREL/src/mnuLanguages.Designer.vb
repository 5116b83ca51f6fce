<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mnuLanguages
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstLanguages = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lstLanguages
        '
        Me.lstLanguages.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstLanguages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstLanguages.Name = "lstLanguages"
        Me.lstLanguages.TabIndex = 0
        '
        'mnuLanguages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(200, 120)
        Me.Controls.Add(Me.lstLanguages)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "mnuLanguages"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Language"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstLanguages As System.Windows.Forms.ListBox
End Class
