Namespace My.Resources

    ''' <summary>
    ''' The images that the forms' designer code reads. Each property returns a new Bitmap, because
    ''' captions are drawn into the image they are given.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TFT26PageSetting.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ARW02DN() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARW02DN"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW02UP() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARW02UP"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW04DN() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARW04DN"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW04UP() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARW04UP"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW08DN() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARW08DN"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARW08UP() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARW08UP"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DRIVEDSC() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DRIVEDSC"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EXPLORER() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EXPLORER"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MISC13() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MISC13"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MISC14() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MISC14"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MISC15() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MISC15"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MSGBOX02() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MSGBOX02"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property REFRESH() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("REFRESH"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DISK12() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DISK12"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Shut_Down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Shut_Down"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property WASTE() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WASTE"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property __TemplateIcon() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("__TemplateIcon"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property automgr2() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("automgr2"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 保存() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("保存"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 打开() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("打开"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property background() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("background"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
