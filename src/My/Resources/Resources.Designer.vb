Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("JALMERIX.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _16x16_設定_青() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x16_設定_青", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deter_Alert() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deter_Alert", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deter_OnActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deter_OnActive", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deter_Popup() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deter_Popup", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deter_ScreenSaver() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deter_ScreenSaver", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deter_Sound1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deter_Sound1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property deter_Sound2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("deter_Sound2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DOL_ColorPallet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DOL_ColorPallet", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (アイコン).
        '''</summary>
        Friend ReadOnly Property DOL_見張り() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DOL_見張り", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (アイコン).
        '''</summary>
        Friend ReadOnly Property GVOnline() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GVOnline", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property win_bl_b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("win_bl_b", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property win_fixed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("win_fixed", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property win_fixed_pin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("win_fixed_pin", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property タロット_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("タロット_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property まとめwikiクエストDB_クエスト名() As String
            Get
                Return ResourceManager.GetString("まとめwikiクエストDB_クエスト名", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property まとめwikiクエストDB_発見物() As String
            Get
                Return ResourceManager.GetString("まとめwikiクエストDB_発見物", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property まとめwiki単語検索() As String
            Get
                Return ResourceManager.GetString("まとめwiki単語検索", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 右クリ検索_大航海時代DB_クエスト検索() As String
            Get
                Return ResourceManager.GetString("右クリ検索_大航海時代DB_クエスト検索", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 右クリ検索_大航海時代DB_全て検索() As String
            Get
                Return ResourceManager.GetString("右クリ検索_大航海時代DB_全て検索", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 大冒険_クエスト名検索() As String
            Get
                Return ResourceManager.GetString("大冒険_クエスト名検索", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property 大冒険_発見物名検索() As String
            Get
                Return ResourceManager.GetString("大冒険_発見物名検索", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property 嵐3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("嵐3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WindowSample() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WindowSample", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 海戦ログ() As String
            Get
                Return ResourceManager.GetString("海戦ログ", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
