<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogos
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLogos))
        Me.grpGroupBoxLogo = New System.Windows.Forms.GroupBox
        Me.chkActivateLogo4 = New System.Windows.Forms.CheckBox
        Me.chkActivateLogo3 = New System.Windows.Forms.CheckBox
        Me.chkActivateLogo2 = New System.Windows.Forms.CheckBox
        Me.chkActivateLogo1 = New System.Windows.Forms.CheckBox
        Me.txtTimeLogo4 = New System.Windows.Forms.TextBox
        Me.lblTime4 = New System.Windows.Forms.Label
        Me.txtTimeLogo3 = New System.Windows.Forms.TextBox
        Me.lblTime3 = New System.Windows.Forms.Label
        Me.txtTimeLogo2 = New System.Windows.Forms.TextBox
        Me.lblTime2 = New System.Windows.Forms.Label
        Me.txtTimeLogo1 = New System.Windows.Forms.TextBox
        Me.lblTime1 = New System.Windows.Forms.Label
        Me.picThemeEdit4 = New System.Windows.Forms.PictureBox
        Me.picThemeEdit3 = New System.Windows.Forms.PictureBox
        Me.picThemeEdit2 = New System.Windows.Forms.PictureBox
        Me.picThemeEdit1 = New System.Windows.Forms.PictureBox
        Me.picTheme4 = New System.Windows.Forms.PictureBox
        Me.picTheme3 = New System.Windows.Forms.PictureBox
        Me.picTheme2 = New System.Windows.Forms.PictureBox
        Me.picTheme1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.grpGroupBoxLogo.SuspendLayout()
        CType(Me.picThemeEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThemeEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThemeEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picThemeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTheme4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTheme3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTheme2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTheme1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpGroupBoxLogo
        '
        Me.grpGroupBoxLogo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpGroupBoxLogo.Controls.Add(Me.chkActivateLogo4)
        Me.grpGroupBoxLogo.Controls.Add(Me.chkActivateLogo3)
        Me.grpGroupBoxLogo.Controls.Add(Me.chkActivateLogo2)
        Me.grpGroupBoxLogo.Controls.Add(Me.chkActivateLogo1)
        Me.grpGroupBoxLogo.Controls.Add(Me.txtTimeLogo4)
        Me.grpGroupBoxLogo.Controls.Add(Me.lblTime4)
        Me.grpGroupBoxLogo.Controls.Add(Me.txtTimeLogo3)
        Me.grpGroupBoxLogo.Controls.Add(Me.lblTime3)
        Me.grpGroupBoxLogo.Controls.Add(Me.txtTimeLogo2)
        Me.grpGroupBoxLogo.Controls.Add(Me.lblTime2)
        Me.grpGroupBoxLogo.Controls.Add(Me.txtTimeLogo1)
        Me.grpGroupBoxLogo.Controls.Add(Me.lblTime1)
        Me.grpGroupBoxLogo.Controls.Add(Me.picThemeEdit4)
        Me.grpGroupBoxLogo.Controls.Add(Me.picThemeEdit3)
        Me.grpGroupBoxLogo.Controls.Add(Me.picThemeEdit2)
        Me.grpGroupBoxLogo.Controls.Add(Me.picThemeEdit1)
        Me.grpGroupBoxLogo.Controls.Add(Me.picTheme4)
        Me.grpGroupBoxLogo.Controls.Add(Me.picTheme3)
        Me.grpGroupBoxLogo.Controls.Add(Me.picTheme2)
        Me.grpGroupBoxLogo.Controls.Add(Me.picTheme1)
        Me.grpGroupBoxLogo.Location = New System.Drawing.Point(8, 5)
        Me.grpGroupBoxLogo.Name = "grpGroupBoxLogo"
        Me.grpGroupBoxLogo.Size = New System.Drawing.Size(665, 640)
        Me.grpGroupBoxLogo.TabIndex = 0
        Me.grpGroupBoxLogo.TabStop = False
        Me.grpGroupBoxLogo.Text = "Logos"
        '
        'chkActivateLogo4
        '
        Me.chkActivateLogo4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkActivateLogo4.AutoSize = True
        Me.chkActivateLogo4.Location = New System.Drawing.Point(392, 574)
        Me.chkActivateLogo4.Name = "chkActivateLogo4"
        Me.chkActivateLogo4.Size = New System.Drawing.Size(102, 17)
        Me.chkActivateLogo4.TabIndex = 38
        Me.chkActivateLogo4.Text = "activate_logo_4"
        Me.chkActivateLogo4.UseVisualStyleBackColor = True
        '
        'chkActivateLogo3
        '
        Me.chkActivateLogo3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkActivateLogo3.AutoSize = True
        Me.chkActivateLogo3.Location = New System.Drawing.Point(94, 575)
        Me.chkActivateLogo3.Name = "chkActivateLogo3"
        Me.chkActivateLogo3.Size = New System.Drawing.Size(102, 17)
        Me.chkActivateLogo3.TabIndex = 37
        Me.chkActivateLogo3.Text = "activate_logo_3"
        Me.chkActivateLogo3.UseVisualStyleBackColor = True
        '
        'chkActivateLogo2
        '
        Me.chkActivateLogo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkActivateLogo2.AutoSize = True
        Me.chkActivateLogo2.Location = New System.Drawing.Point(397, 276)
        Me.chkActivateLogo2.Name = "chkActivateLogo2"
        Me.chkActivateLogo2.Size = New System.Drawing.Size(102, 17)
        Me.chkActivateLogo2.TabIndex = 37
        Me.chkActivateLogo2.Text = "activate_logo_2"
        Me.chkActivateLogo2.UseVisualStyleBackColor = True
        '
        'chkActivateLogo1
        '
        Me.chkActivateLogo1.AutoSize = True
        Me.chkActivateLogo1.Location = New System.Drawing.Point(95, 276)
        Me.chkActivateLogo1.Name = "chkActivateLogo1"
        Me.chkActivateLogo1.Size = New System.Drawing.Size(102, 17)
        Me.chkActivateLogo1.TabIndex = 36
        Me.chkActivateLogo1.Text = "activate_logo_1"
        Me.chkActivateLogo1.UseVisualStyleBackColor = True
        '
        'txtTimeLogo4
        '
        Me.txtTimeLogo4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeLogo4.Location = New System.Drawing.Point(392, 593)
        Me.txtTimeLogo4.Name = "txtTimeLogo4"
        Me.txtTimeLogo4.Size = New System.Drawing.Size(21, 20)
        Me.txtTimeLogo4.TabIndex = 34
        '
        'lblTime4
        '
        Me.lblTime4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime4.AutoSize = True
        Me.lblTime4.Location = New System.Drawing.Point(417, 599)
        Me.lblTime4.Name = "lblTime4"
        Me.lblTime4.Size = New System.Drawing.Size(26, 13)
        Me.lblTime4.TabIndex = 33
        Me.lblTime4.Text = "time"
        '
        'txtTimeLogo3
        '
        Me.txtTimeLogo3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTimeLogo3.Location = New System.Drawing.Point(95, 594)
        Me.txtTimeLogo3.Name = "txtTimeLogo3"
        Me.txtTimeLogo3.Size = New System.Drawing.Size(21, 20)
        Me.txtTimeLogo3.TabIndex = 31
        '
        'lblTime3
        '
        Me.lblTime3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTime3.AutoSize = True
        Me.lblTime3.Location = New System.Drawing.Point(121, 600)
        Me.lblTime3.Name = "lblTime3"
        Me.lblTime3.Size = New System.Drawing.Size(26, 13)
        Me.lblTime3.TabIndex = 30
        Me.lblTime3.Text = "time"
        '
        'txtTimeLogo2
        '
        Me.txtTimeLogo2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeLogo2.Location = New System.Drawing.Point(397, 296)
        Me.txtTimeLogo2.Name = "txtTimeLogo2"
        Me.txtTimeLogo2.Size = New System.Drawing.Size(21, 20)
        Me.txtTimeLogo2.TabIndex = 28
        '
        'lblTime2
        '
        Me.lblTime2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime2.AutoSize = True
        Me.lblTime2.Location = New System.Drawing.Point(422, 301)
        Me.lblTime2.Name = "lblTime2"
        Me.lblTime2.Size = New System.Drawing.Size(26, 13)
        Me.lblTime2.TabIndex = 27
        Me.lblTime2.Text = "time"
        '
        'txtTimeLogo1
        '
        Me.txtTimeLogo1.Location = New System.Drawing.Point(95, 294)
        Me.txtTimeLogo1.Name = "txtTimeLogo1"
        Me.txtTimeLogo1.Size = New System.Drawing.Size(21, 20)
        Me.txtTimeLogo1.TabIndex = 25
        '
        'lblTime1
        '
        Me.lblTime1.AutoSize = True
        Me.lblTime1.Location = New System.Drawing.Point(122, 299)
        Me.lblTime1.Name = "lblTime1"
        Me.lblTime1.Size = New System.Drawing.Size(26, 13)
        Me.lblTime1.TabIndex = 24
        Me.lblTime1.Text = "time"
        '
        'picThemeEdit4
        '
        Me.picThemeEdit4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picThemeEdit4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThemeEdit4.Image = CType(resources.GetObject("picThemeEdit4.Image"), System.Drawing.Image)
        Me.picThemeEdit4.Location = New System.Drawing.Point(372, 573)
        Me.picThemeEdit4.Name = "picThemeEdit4"
        Me.picThemeEdit4.Size = New System.Drawing.Size(16, 16)
        Me.picThemeEdit4.TabIndex = 23
        Me.picThemeEdit4.TabStop = False
        '
        'picThemeEdit3
        '
        Me.picThemeEdit3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picThemeEdit3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThemeEdit3.Image = CType(resources.GetObject("picThemeEdit3.Image"), System.Drawing.Image)
        Me.picThemeEdit3.Location = New System.Drawing.Point(76, 573)
        Me.picThemeEdit3.Name = "picThemeEdit3"
        Me.picThemeEdit3.Size = New System.Drawing.Size(16, 16)
        Me.picThemeEdit3.TabIndex = 22
        Me.picThemeEdit3.TabStop = False
        '
        'picThemeEdit2
        '
        Me.picThemeEdit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picThemeEdit2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThemeEdit2.Image = CType(resources.GetObject("picThemeEdit2.Image"), System.Drawing.Image)
        Me.picThemeEdit2.Location = New System.Drawing.Point(376, 274)
        Me.picThemeEdit2.Name = "picThemeEdit2"
        Me.picThemeEdit2.Size = New System.Drawing.Size(16, 16)
        Me.picThemeEdit2.TabIndex = 21
        Me.picThemeEdit2.TabStop = False
        '
        'picThemeEdit1
        '
        Me.picThemeEdit1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picThemeEdit1.Image = CType(resources.GetObject("picThemeEdit1.Image"), System.Drawing.Image)
        Me.picThemeEdit1.Location = New System.Drawing.Point(76, 274)
        Me.picThemeEdit1.Name = "picThemeEdit1"
        Me.picThemeEdit1.Size = New System.Drawing.Size(16, 16)
        Me.picThemeEdit1.TabIndex = 20
        Me.picThemeEdit1.TabStop = False
        '
        'picTheme4
        '
        Me.picTheme4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTheme4.BackColor = System.Drawing.Color.Transparent
        Me.picTheme4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTheme4.Location = New System.Drawing.Point(372, 332)
        Me.picTheme4.Name = "picTheme4"
        Me.picTheme4.Size = New System.Drawing.Size(200, 241)
        Me.picTheme4.TabIndex = 9
        Me.picTheme4.TabStop = False
        '
        'picTheme3
        '
        Me.picTheme3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picTheme3.BackColor = System.Drawing.Color.Transparent
        Me.picTheme3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTheme3.Location = New System.Drawing.Point(76, 332)
        Me.picTheme3.Name = "picTheme3"
        Me.picTheme3.Size = New System.Drawing.Size(200, 241)
        Me.picTheme3.TabIndex = 6
        Me.picTheme3.TabStop = False
        '
        'picTheme2
        '
        Me.picTheme2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTheme2.BackColor = System.Drawing.Color.Transparent
        Me.picTheme2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTheme2.Location = New System.Drawing.Point(376, 33)
        Me.picTheme2.Name = "picTheme2"
        Me.picTheme2.Size = New System.Drawing.Size(200, 241)
        Me.picTheme2.TabIndex = 3
        Me.picTheme2.TabStop = False
        '
        'picTheme1
        '
        Me.picTheme1.BackColor = System.Drawing.Color.Transparent
        Me.picTheme1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTheme1.Location = New System.Drawing.Point(76, 33)
        Me.picTheme1.Name = "picTheme1"
        Me.picTheme1.Size = New System.Drawing.Size(200, 241)
        Me.picTheme1.TabIndex = 0
        Me.picTheme1.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Images(*.png;*.jpg;*.gif;*.bmp)|*.png;*.jpg;*.gif;*.bmp"
        '
        'frmLogos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.grpGroupBoxLogo)
        Me.Name = "frmLogos"
        Me.Size = New System.Drawing.Size(687, 657)
        Me.grpGroupBoxLogo.ResumeLayout(False)
        Me.grpGroupBoxLogo.PerformLayout()
        CType(Me.picThemeEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThemeEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThemeEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picThemeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTheme4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTheme3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTheme2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTheme1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpGroupBoxLogo As System.Windows.Forms.GroupBox
    Friend WithEvents picTheme1 As System.Windows.Forms.PictureBox
    Friend WithEvents picTheme4 As System.Windows.Forms.PictureBox
    Friend WithEvents picTheme3 As System.Windows.Forms.PictureBox
    Friend WithEvents picTheme2 As System.Windows.Forms.PictureBox
    Friend WithEvents picThemeEdit1 As System.Windows.Forms.PictureBox
    Friend WithEvents picThemeEdit4 As System.Windows.Forms.PictureBox
    Friend WithEvents picThemeEdit3 As System.Windows.Forms.PictureBox
    Friend WithEvents picThemeEdit2 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtTimeLogo1 As System.Windows.Forms.TextBox
    Friend WithEvents lblTime1 As System.Windows.Forms.Label
    Friend WithEvents txtTimeLogo4 As System.Windows.Forms.TextBox
    Friend WithEvents lblTime4 As System.Windows.Forms.Label
    Friend WithEvents txtTimeLogo3 As System.Windows.Forms.TextBox
    Friend WithEvents lblTime3 As System.Windows.Forms.Label
    Friend WithEvents txtTimeLogo2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTime2 As System.Windows.Forms.Label
    Friend WithEvents chkActivateLogo1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateLogo4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateLogo3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkActivateLogo2 As System.Windows.Forms.CheckBox

End Class
