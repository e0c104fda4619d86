Namespace My.Resources

    ''' <summary>
    ''' Each property below looks up one embedded resource by its exact name string and casts the
    ''' result to the type that property returns.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        ''' <summary>
        ''' Cached manager; it stays Nothing until the first read of ResourceManager and is then
        ''' reused by every accessor.
        ''' </summary>
        Private resourceMan As Global.System.Resources.ResourceManager

        ''' <summary>
        ''' Culture passed to every lookup in this module; while it is Nothing, the ResourceManager
        ''' falls back to the current UI culture.
        ''' </summary>
        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                ' The manager is created only on the first call. The base name
                ' "TunnelManager.Resources" must match the embedded resources of this assembly, or
                ' every later GetObject call fails with MissingManifestResourceException.
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TunnelManager.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                ' The new culture applies to all later lookups through any property of this
                ' module, not just one.
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                ' GetObject returns Nothing when no resource has this name, so the cast also
                ' yields Nothing. A resource stored under this name with a different type makes
                ' the cast throw InvalidCastException.
                Dim obj As Object = ResourceManager.GetObject("add", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property client() As Byte()
            Get
                ' Unlike the image accessors, this one returns the resource as a raw Byte array,
                ' exactly as the resource manager supplies it.
                Dim obj As Object = ResourceManager.GetObject("client", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property clients() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clients", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("delete", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gateway() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gateway", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon() As System.Drawing.Icon
            Get
                ' The only accessor here that returns an Icon rather than a Bitmap or a byte
                ' array.
                Dim obj As Object = ResourceManager.GetObject("icon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property local() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("local", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property remote() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("remote", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property showpwd() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showpwd", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SSH() As System.Drawing.Bitmap
            Get
                ' Lookups are case-sensitive by default, so the upper-case key must match the
                ' resource name exactly.
                Dim obj As Object = ResourceManager.GetObject("SSH", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
