Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("pblock.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  厳密に型指定されたこのリソース クラスを使用して、すべての検索リソースに対し、
        '''  現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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

        Friend ReadOnly Property block_start() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_start", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_nop() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_nop", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_label() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_label", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_jump() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_jump", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_switchcheck() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_switchcheck", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_beep() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_beep", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_tempvisible() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_tempvisible", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_tempcheck() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_tempcheck", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_templog() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_templog", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_watchvisible() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_watchvisible", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_watchcheck() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_watchcheck", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_dotvisible() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_dotvisible", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_textvisible() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_textvisible", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_timersleep() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_timersleep", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property block_select() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("block_select", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_norm() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_norm", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_yes() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_yes", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_no() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_no", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_none() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_none", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
