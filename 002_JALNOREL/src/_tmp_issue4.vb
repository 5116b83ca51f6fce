' TEMPORARY placeholders (issue 4); delete each as its real class is written.
Public Class DragDropPersistingTreeView
    Inherits TreeView
End Class
Public Class Intro
    Inherits Form
    Public Sub IsClosingMode()
    End Sub
    Public Sub IsAboutMode()
    End Sub
End Class
Public Class frmThemes
    Inherits Form
End Class
Public Class mnuLanguages
    Inherits Form
End Class
Public Class MenuColor
    Inherits Form
End Class
Namespace My.Resources
    Friend Class Resources
        Friend Shared ReadOnly Property Jalnorel_Persian_Gulf_splash_6002() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
