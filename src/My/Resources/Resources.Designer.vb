Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SPrint05.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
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
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _000486_3d_glossy_blue_orb_icon_media_a_media291_volume1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_000486_3d_glossy_blue_orb_icon_media_a_media291_volume1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _163() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_163", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_18", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _93() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_93", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aaa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aaa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Action_configure_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Action_configure_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property add_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("add_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property add_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property add_3211() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("add_3211", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property add_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("add_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Alert_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Alert_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property app_ksmiletris_smiley_icon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("app_ksmiletris_smiley_icon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property App_ksmiletris_smiley_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("App_ksmiletris_smiley_icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Applications() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Applications", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property applications_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("applications_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property applications_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("applications_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property applications_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("applications_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Apps_accessories_calculator_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Apps_accessories_calculator_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_back_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property arrow_back_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_back_3211() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_3211", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property arrow_back_3212() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_3212", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_back_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property arrow_back_3221() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_back_3221", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_down_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_down_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_down_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_down_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_down_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_down_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_forward_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property arrow_forward_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_forward_3211() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_3211", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property arrow_forward_3212() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_3212", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_forward_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_forward_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_up_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_up_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_up_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_up_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property arrow_up_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("arrow_up_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property beos_message() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("beos_message", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property blank_catalog() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("blank_catalog", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calculator1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calculator1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cat9_5s() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cat9_5s", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property cat9_5s1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cat9_5s1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property CGI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CGI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Check_20mark_20copy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Check_20mark_20copy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property computer_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("computer_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property computer_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("computer_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property computer_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("computer_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property copy_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("copy_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property copy_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("copy_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property copy_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("copy_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property cut_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cut_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property cut_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cut_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property cut_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cut_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property delete_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property delete_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property delete_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("delete_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Devices_printer_icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Devices_printer_icon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property disc_media_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("disc_media_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property disc_media_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("disc_media_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property disc_media_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("disc_media_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property documents_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("documents_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property documents_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("documents_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property documents_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("documents_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property email() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("email", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property emotes_face_smile_big_icon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("emotes_face_smile_big_icon", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Emotes_face_smile_big_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Emotes_face_smile_big_icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Envelope() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Envelope", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property folder_closed_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_closed_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property folder_closed_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_closed_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property folder_closed_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_closed_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property folder_mail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_mail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property folder_open_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_open_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property folder_open_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_open_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property folder_open_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_open_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property home_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("home_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property home_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("home_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property home_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("home_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property info() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("info", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LabPrintATitle1拷貝() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LabPrintATitle1拷貝", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LabPrintATitle拷貝() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LabPrintATitle拷貝", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property mail() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mail", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property mail_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("mail_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property mail_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("mail_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property mail_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("mail_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property p1__1拷貝() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("p1__1拷貝", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property paste_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("paste_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property paste_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("paste_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property paste_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("paste_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pic_Exit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_Exit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pic_Ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_Ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property pic_Print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pic_Print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property platemaker拷貝() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("platemaker拷貝", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property platemaker拷貝2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("platemaker拷貝2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property platemaker拷貝2A() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("platemaker拷貝2A", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("print", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property print_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("print_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property print_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("print_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property print_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("print_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property redo_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property redo_321() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_321", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property redo_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("redo_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property register() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("register", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property save_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("save_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property save_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property save_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("save_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SetupTitlePicture() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SetupTitlePicture", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Trash_20_4_() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Trash_20_4_", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Trash_20_4_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Trash_20_4_1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property trash_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("trash_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property trash_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("trash_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property trash_3211() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("trash_3211", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property trash_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("trash_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Truck() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Truck", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property truck1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("truck1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Trust() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Trust", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TXT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TXT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property undo_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property undo_321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_321", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property undo_3211() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_3211", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property undo_322() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_322", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WPD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WPD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Xbutton10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Xbutton10", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property 不分帳() As String
            Get
                Return ResourceManager.GetString("不分帳", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 不指定科目代號的話查詢全部科目() As String
            Get
                Return ResourceManager.GetString("不指定科目代號的話查詢全部科目", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  使用者取消
        '''</summary>
        Friend ReadOnly Property 使用者取消() As String
            Get
                Return ResourceManager.GetString("使用者取消", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  借
        '''</summary>
        Friend ReadOnly Property 借() As String
            Get
                Return ResourceManager.GetString("借", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  借貸
        '''</summary>
        Friend ReadOnly Property 借貸() As String
            Get
                Return ResourceManager.GetString("借貸", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  借貸不平衡誤差: 
        '''</summary>
        Friend ReadOnly Property 借貸不平衡誤差() As String
            Get
                Return ResourceManager.GetString("借貸不平衡誤差", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  借貸平衡
        '''</summary>
        Friend ReadOnly Property 借貸平衡() As String
            Get
                Return ResourceManager.GetString("借貸平衡", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  備註
        '''</summary>
        Friend ReadOnly Property 備註() As String
            Get
                Return ResourceManager.GetString("備註", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  傳票日期
        '''</summary>
        Friend ReadOnly Property 傳票日期() As String
            Get
                Return ResourceManager.GetString("傳票日期", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  傳票日期未輸入
        '''</summary>
        Friend ReadOnly Property 傳票日期未輸入() As String
            Get
                Return ResourceManager.GetString("傳票日期未輸入", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  傳票日期格式錯誤
        '''</summary>
        Friend ReadOnly Property 傳票日期格式錯誤() As String
            Get
                Return ResourceManager.GetString("傳票日期格式錯誤", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  傳票編號
        '''</summary>
        Friend ReadOnly Property 傳票編號() As String
            Get
                Return ResourceManager.GetString("傳票編號", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  內外帳
        '''</summary>
        Friend ReadOnly Property 內外帳() As String
            Get
                Return ResourceManager.GetString("內外帳", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  內外帳欄位必須是:內帳 or 外帳
        '''</summary>
        Friend ReadOnly Property 內外帳欄位必須是() As String
            Get
                Return ResourceManager.GetString("內外帳欄位必須是", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  內帳
        '''</summary>
        Friend ReadOnly Property 內帳() As String
            Get
                Return ResourceManager.GetString("內帳", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  全部公司
        '''</summary>
        Friend ReadOnly Property 全部公司() As String
            Get
                Return ResourceManager.GetString("全部公司", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  公司
        '''</summary>
        Friend ReadOnly Property 公司() As String
            Get
                Return ResourceManager.GetString("公司", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  公司別必須存在也不可空白
        '''</summary>
        Friend ReadOnly Property 公司別必須存在也不可空白() As String
            Get
                Return ResourceManager.GetString("公司別必須存在也不可空白", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  公司資料尚未設立！
        '''</summary>
        Friend ReadOnly Property 公司資料尚未設立() As String
            Get
                Return ResourceManager.GetString("公司資料尚未設立", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  其下有子科目不可使用
        '''</summary>
        Friend ReadOnly Property 其下有子科目不可使用() As String
            Get
                Return ResourceManager.GetString("其下有子科目不可使用", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  分帳
        '''</summary>
        Friend ReadOnly Property 分帳() As String
            Get
                Return ResourceManager.GetString("分帳", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 分析完畢正在啟動報表() As String
            Get
                Return ResourceManager.GetString("分析完畢正在啟動報表", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  印件編號
        '''</summary>
        Friend ReadOnly Property 印件編號() As String
            Get
                Return ResourceManager.GetString("印件編號", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  名稱
        '''</summary>
        Friend ReadOnly Property 名稱() As String
            Get
                Return ResourceManager.GetString("名稱", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  品名
        '''</summary>
        Friend ReadOnly Property 品名() As String
            Get
                Return ResourceManager.GetString("品名", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  品號
        '''</summary>
        Friend ReadOnly Property 品號() As String
            Get
                Return ResourceManager.GetString("品號", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  單據編號
        '''</summary>
        Friend ReadOnly Property 單據編號() As String
            Get
                Return ResourceManager.GetString("單據編號", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  外帳
        '''</summary>
        Friend ReadOnly Property 外帳() As String
            Get
                Return ResourceManager.GetString("外帳", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  失敗
        '''</summary>
        Friend ReadOnly Property 失敗() As String
            Get
                Return ResourceManager.GetString("失敗", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  存檔取消
        '''</summary>
        Friend ReadOnly Property 存檔取消() As String
            Get
                Return ResourceManager.GetString("存檔取消", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  客戶
        '''</summary>
        Friend ReadOnly Property 客戶() As String
            Get
                Return ResourceManager.GetString("客戶", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  展開
        '''</summary>
        Friend ReadOnly Property 展開() As String
            Get
                Return ResourceManager.GetString("展開", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  已核准之傳票不可修改請洽總監督
        '''</summary>
        Friend ReadOnly Property 已核准之傳票不可修改請洽總監督() As String
            Get
                Return ResourceManager.GetString("已核准之傳票不可修改請洽總監督", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  已發送核准通知
        '''</summary>
        Friend ReadOnly Property 已發送核准通知() As String
            Get
                Return ResourceManager.GetString("已發送核准通知", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  已經使用中
        '''</summary>
        Friend ReadOnly Property 已經使用中() As String
            Get
                Return ResourceManager.GetString("已經使用中", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  已經取消核准
        '''</summary>
        Friend ReadOnly Property 已經取消核准() As String
            Get
                Return ResourceManager.GetString("已經取消核准", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  已經核准
        '''</summary>
        Friend ReadOnly Property 已經核准() As String
            Get
                Return ResourceManager.GetString("已經核准", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  帳款
        '''</summary>
        Friend ReadOnly Property 帳款() As String
            Get
                Return ResourceManager.GetString("帳款", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  廠商
        '''</summary>
        Friend ReadOnly Property 廠商() As String
            Get
                Return ResourceManager.GetString("廠商", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  必須先選公司別！
        '''</summary>
        Friend ReadOnly Property 必須先選公司別() As String
            Get
                Return ResourceManager.GetString("必須先選公司別", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  您確定仍要修改嗎？
        '''</summary>
        Friend ReadOnly Property 您確定仍要修改嗎() As String
            Get
                Return ResourceManager.GetString("您確定仍要修改嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  應付票據
        '''</summary>
        Friend ReadOnly Property 應付票據() As String
            Get
                Return ResourceManager.GetString("應付票據", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  應收票據
        '''</summary>
        Friend ReadOnly Property 應收票據() As String
            Get
                Return ResourceManager.GetString("應收票據", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  所有業務
        '''</summary>
        Friend ReadOnly Property 所有業務() As String
            Get
                Return ResourceManager.GetString("所有業務", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  按F5鍵複製上一行摘要
        '''</summary>
        Friend ReadOnly Property 按F5鍵複製上一行摘要() As String
            Get
                Return ResourceManager.GetString("按F5鍵複製上一行摘要", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  摘要
        '''</summary>
        Friend ReadOnly Property 摘要() As String
            Get
                Return ResourceManager.GetString("摘要", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  支票兌現
        '''</summary>
        Friend ReadOnly Property 支票兌現() As String
            Get
                Return ResourceManager.GetString("支票兌現", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  收合
        '''</summary>
        Friend ReadOnly Property 收合() As String
            Get
                Return ResourceManager.GetString("收合", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  收票傳票
        '''</summary>
        Friend ReadOnly Property 收票傳票() As String
            Get
                Return ResourceManager.GetString("收票傳票", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  日期
        '''</summary>
        Friend ReadOnly Property 日期() As String
            Get
                Return ResourceManager.GetString("日期", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  旭麗國際有限公司
        '''</summary>
        Friend ReadOnly Property 旭麗國際有限公司() As String
            Get
                Return ResourceManager.GetString("旭麗國際有限公司", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  明細第
        '''</summary>
        Friend ReadOnly Property 明細第() As String
            Get
                Return ResourceManager.GetString("明細第", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  明細資料未輸入
        '''</summary>
        Friend ReadOnly Property 明細資料未輸入() As String
            Get
                Return ResourceManager.GetString("明細資料未輸入", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  是否要取消核准
        '''</summary>
        Friend ReadOnly Property 是否要取消核准() As String
            Get
                Return ResourceManager.GetString("是否要取消核准", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  月帳款
        '''</summary>
        Friend ReadOnly Property 月帳款() As String
            Get
                Return ResourceManager.GetString("月帳款", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  期初餘額
        '''</summary>
        Friend ReadOnly Property 期初餘額() As String
            Get
                Return ResourceManager.GetString("期初餘額", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  未交清訂單明細表
        '''</summary>
        Friend ReadOnly Property 未交清訂單明細表() As String
            Get
                Return ResourceManager.GetString("未交清訂單明細表", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  本傳票之年度已經結轉
        '''</summary>
        Friend ReadOnly Property 本傳票之年度已經結轉() As String
            Get
                Return ResourceManager.GetString("本傳票之年度已經結轉", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查無資料
        '''</summary>
        Friend ReadOnly Property 查無資料() As String
            Get
                Return ResourceManager.GetString("查無資料", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢全部客戶
        '''</summary>
        Friend ReadOnly Property 查詢全部客戶() As String
            Get
                Return ResourceManager.GetString("查詢全部客戶", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢全部廠商
        '''</summary>
        Friend ReadOnly Property 查詢全部廠商() As String
            Get
                Return ResourceManager.GetString("查詢全部廠商", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  查詢區間
        '''</summary>
        Friend ReadOnly Property 查詢區間() As String
            Get
                Return ResourceManager.GetString("查詢區間", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  業務
        '''</summary>
        Friend ReadOnly Property 業務() As String
            Get
                Return ResourceManager.GetString("業務", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  物料代號
        '''</summary>
        Friend ReadOnly Property 物料代號() As String
            Get
                Return ResourceManager.GetString("物料代號", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  現金支出
        '''</summary>
        Friend ReadOnly Property 現金支出() As String
            Get
                Return ResourceManager.GetString("現金支出", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  現金收入
        '''</summary>
        Friend ReadOnly Property 現金收入() As String
            Get
                Return ResourceManager.GetString("現金收入", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  產品
        '''</summary>
        Friend ReadOnly Property 產品() As String
            Get
                Return ResourceManager.GetString("產品", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  確定刪除這一行嗎？
        '''</summary>
        Friend ReadOnly Property 確定刪除這一行嗎() As String
            Get
                Return ResourceManager.GetString("確定刪除這一行嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  確定刪除這筆資料嗎?
        '''</summary>
        Friend ReadOnly Property 確定刪除這筆資料嗎() As String
            Get
                Return ResourceManager.GetString("確定刪除這筆資料嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  確定放棄編輯
        '''</summary>
        Friend ReadOnly Property 確定放棄編輯() As String
            Get
                Return ResourceManager.GetString("確定放棄編輯", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  確定要刪除這一列嗎?
        '''</summary>
        Friend ReadOnly Property 確定要刪除這一列嗎() As String
            Get
                Return ResourceManager.GetString("確定要刪除這一列嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  確定要核准此筆傳票嗎
        '''</summary>
        Friend ReadOnly Property 確定要核准此筆傳票嗎() As String
            Get
                Return ResourceManager.GetString("確定要核准此筆傳票嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  科目
        '''</summary>
        Friend ReadOnly Property 科目() As String
            Get
                Return ResourceManager.GetString("科目", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  科目代號
        '''</summary>
        Friend ReadOnly Property 科目代號() As String
            Get
                Return ResourceManager.GetString("科目代號", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  科目名稱
        '''</summary>
        Friend ReadOnly Property 科目名稱() As String
            Get
                Return ResourceManager.GetString("科目名稱", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  編輯模式方可輸入資料
        '''</summary>
        Friend ReadOnly Property 編輯模式方可輸入資料() As String
            Get
                Return ResourceManager.GetString("編輯模式方可輸入資料", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  行科目
        '''</summary>
        Friend ReadOnly Property 行科目() As String
            Get
                Return ResourceManager.GetString("行科目", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  行科目名稱未輸入
        '''</summary>
        Friend ReadOnly Property 行科目名稱未輸入() As String
            Get
                Return ResourceManager.GetString("行科目名稱未輸入", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  行金額為零
        '''</summary>
        Friend ReadOnly Property 行金額為零() As String
            Get
                Return ResourceManager.GetString("行金額為零", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  訂單明細表
        '''</summary>
        Friend ReadOnly Property 訂單明細表() As String
            Get
                Return ResourceManager.GetString("訂單明細表", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  警告
        '''</summary>
        Friend ReadOnly Property 警告() As String
            Get
                Return ResourceManager.GetString("警告", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  貸
        '''</summary>
        Friend ReadOnly Property 貸() As String
            Get
                Return ResourceManager.GetString("貸", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  資料已經變更是否確定放棄
        '''</summary>
        Friend ReadOnly Property 資料已經變更是否確定放棄() As String
            Get
                Return ResourceManager.GetString("資料已經變更是否確定放棄", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  資料未輸入
        '''</summary>
        Friend ReadOnly Property 資料未輸入() As String
            Get
                Return ResourceManager.GetString("資料未輸入", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  資料正在在編輯中
        '''</summary>
        Friend ReadOnly Property 資料正在在編輯中() As String
            Get
                Return ResourceManager.GetString("資料正在在編輯中", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property 轉帳傳票() As String
            Get
                Return ResourceManager.GetString("轉帳傳票", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  這個會計科目底下有子科目修該這個科目可能會造成不正確.
        '''</summary>
        Friend ReadOnly Property 這個會計科目底下有子科目修該這個科目可能會造成不正確() As String
            Get
                Return ResourceManager.GetString("這個會計科目底下有子科目修該這個科目可能會造成不正確", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  這個科目底下有子科目
        '''</summary>
        Friend ReadOnly Property 這個科目底下有子科目() As String
            Get
                Return ResourceManager.GetString("這個科目底下有子科目", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  通常已經核准之傳票不可修改您確定仍然要修改嗎？
        '''</summary>
        Friend ReadOnly Property 通常已經核准之傳票不可修改您確定仍然要修改嗎() As String
            Get
                Return ResourceManager.GetString("通常已經核准之傳票不可修改您確定仍然要修改嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  金額
        '''</summary>
        Friend ReadOnly Property 金額() As String
            Get
                Return ResourceManager.GetString("金額", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  金額為零
        '''</summary>
        Friend ReadOnly Property 金額為零() As String
            Get
                Return ResourceManager.GetString("金額為零", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  開票傳票
        '''</summary>
        Friend ReadOnly Property 開票傳票() As String
            Get
                Return ResourceManager.GetString("開票傳票", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  離開嗎?
        '''</summary>
        Friend ReadOnly Property 離開嗎() As String
            Get
                Return ResourceManager.GetString("離開嗎", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  項次
        '''</summary>
        Friend ReadOnly Property 項次() As String
            Get
                Return ResourceManager.GetString("項次", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  預交日期
        '''</summary>
        Friend ReadOnly Property 預交日期() As String
            Get
                Return ResourceManager.GetString("預交日期", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  類別
        '''</summary>
        Friend ReadOnly Property 類別() As String
            Get
                Return ResourceManager.GetString("類別", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
