Namespace My.Resources

    '程序的图像资源（图像为空白占位图）
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("khpzcxt.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property newfile() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("newfile", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lsave() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lsave", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property B() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("B", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property I() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("I", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property uline() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("uline", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property texcolor() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("texcolor", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _21() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_21", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_001() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_001", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_002() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_002", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_006() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_006", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_008() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_008", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_010() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_010", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_012() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_012", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_032() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_032", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_062() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_062", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_110() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_110", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon2_111() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon2_111", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property moveto11() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("moveto11", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hepai() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hepai", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shupai() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shupai", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hepaizxt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hepaizxt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shupaizxt() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shupaizxt", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property biaoti() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("biaoti", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zhao() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zhao", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property kzw() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("kzw", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("copy", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property past() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("past", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property del() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("del", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zdbhltor() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zdbhltor", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zdbhrotl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zdbhrotl", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
