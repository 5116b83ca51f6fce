Namespace My.Resources

    ''' <summary>
    ''' The project's resources (Resources.resx), embedded as JALNOREL.Resources.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("JALNOREL.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Jalnorel_Persian_Gulf_splash_6002() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Jalnorel_Persian_Gulf_splash_6002"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
