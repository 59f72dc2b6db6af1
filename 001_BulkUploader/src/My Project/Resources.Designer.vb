Namespace My.Resources

    ''' <summary>The plug-in's own resources, from Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("BulkUploader.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        ''' <summary>The picture of a tab-delimited file beside the tabs.</summary>
        Friend ReadOnly Property TabDelimit() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("TabDelimit"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
