Option Strict On
Option Explicit On

Namespace My.Resources

    'The program's images (blank placeholders).
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("FenroVan.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property arrow_rotate_clockwise() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_rotate_clockwise", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_switch() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_switch", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_undo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_undo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property box() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("box", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property building_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("building_add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("disk", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_usa_48() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_usa_48", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property if_Find_132785() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("if_Find_132785", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lorry() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lorry", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property package() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("package", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property page_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("page_add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property plus_16px() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("plus_16px", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property report() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("report", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property user_suit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("user_suit", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
