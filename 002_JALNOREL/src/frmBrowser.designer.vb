Partial Public Class frmBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBrowser))
        Me.txtSimpleFilePath = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.picBrowse = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.picBrowse, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtSimpleFilePath
        '
        Me.txtSimpleFilePath.Location = New System.Drawing.Point(32, 8)
        Me.txtSimpleFilePath.Name = "txtSimpleFilePath"
        Me.txtSimpleFilePath.ReadOnly = True
        Me.txtSimpleFilePath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSimpleFilePath.Size = New System.Drawing.Size(573, 21)
        Me.txtSimpleFilePath.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(574, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "مسير فايل : "
        '
        'picBrowse
        '
        Me.picBrowse.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picBrowse.Image = CType(resources.GetObject("picBrowse.Image"), System.Drawing.Image)
        Me.picBrowse.Location = New System.Drawing.Point(8, 8)
        Me.picBrowse.Name = "picBrowse"
        Me.picBrowse.Size = New System.Drawing.Size(24, 24)
        Me.picBrowse.TabIndex = 5
        Me.picBrowse.TabStop = False
        '
        'frmBrowser
        '
        Me.Controls.Add(Me.picBrowse)
        Me.Controls.Add(Me.txtSimpleFilePath)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Name = "frmBrowser"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Size = New System.Drawing.Size(680, 38)
        CType(Me.picBrowse, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSimpleFilePath As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents picBrowse As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
