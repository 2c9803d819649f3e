Namespace My.Resources

    ''' <summary>
    ''' The images kept in My/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("PT1801_Info.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property logo20() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("logo20"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
