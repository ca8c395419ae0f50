Namespace My.Resources

    ''' <summary>
    ''' The images of Resources.resx, looked up by name.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MKV_Optimizer_v3.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property navAdd() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navAdd"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navDelete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navDelete"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property navEdit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("navEdit"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
