Namespace My.Resources
    
    '''<summary>
    '''  ??LXX???\?[X??v???p?e?B?Ȃǂ??s?ȃ??\?[?N???????????????????????????B
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  ??LXX?v???O????????????Ԃ??B
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SealCharacterWatch.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  ?S?Ẵ??\?[?X??????{??t?H?[???}?l?[?W?????g???ǂݍ??ނ??߂ɁA
        '''  ?????Ă??????v???p?e?B?B
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property bmpLogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bmpLogo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property SDLogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SDLogo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property toumei_back() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("toumei_back", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property toumei_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("toumei_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property toumei_scale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("toumei_scale", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  ?@UntitledZ ?Ɍ??????\??????{?g_???X?g???[?????ǂݍ??ށB
        '''</summary>
        Friend ReadOnly Property Untitled1() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Untitled1", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
