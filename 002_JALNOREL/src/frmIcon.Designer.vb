<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIcon))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.picThemeEdit1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picTheme1 = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picThemeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTheme1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.picThemeEdit1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.picTheme1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(268, 252)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Icon"
        '
        'picThemeEdit1
        '
        Me.picThemeEdit1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThemeEdit1.Image = CType(resources.GetObject("picThemeEdit1.Image"), System.Drawing.Image)
        Me.picThemeEdit1.Location = New System.Drawing.Point(21, 226)
        Me.picThemeEdit1.Name = "picThemeEdit1"
        Me.picThemeEdit1.Size = New System.Drawing.Size(16, 16)
        Me.picThemeEdit1.TabIndex = 20
        Me.picThemeEdit1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(115, 119)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Icon"
        '
        'picTheme1
        '
        Me.picTheme1.BackColor = System.Drawing.Color.Black
        Me.picTheme1.Location = New System.Drawing.Point(114, 68)
        Me.picTheme1.Name = "picTheme1"
        Me.picTheme1.Size = New System.Drawing.Size(29, 29)
        Me.picTheme1.TabIndex = 0
        Me.picTheme1.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Images(*.png;*.jpg;*.gif;*.bmp)|*.png;*.jpg;*.gif;*.bmp"
        '
        'frmIcon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(290, 269)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmIcon"
        Me.Text = "Icon"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.picThemeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTheme1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents picTheme1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picThemeEdit1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
