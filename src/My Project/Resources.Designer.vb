'------------------------------------------------------------------------------
' Strongly typed access to My Project\Resources.resx (My.Resources).
'------------------------------------------------------------------------------

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ETScript3.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property IntelXML() As String
            Get
                Return ResourceManager.GetString("IntelXML", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property def_template() As String
            Get
                Return ResourceManager.GetString("def_template", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property CutHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CutHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CopyHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PasteHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PasteHS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property undoicon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undoicon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property findicon_png() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("findicon_png", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gotoicon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gotoicon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property brackicon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("brackicon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property commenticon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("commenticon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property uncommenticon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("uncommenticon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property indent2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("indent2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property backtab2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("backtab2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lowercase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lowercase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showcasc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showcasc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showstack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showstack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showside() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showside", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showsquare() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showsquare", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_up() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_up", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_down() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_down", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
