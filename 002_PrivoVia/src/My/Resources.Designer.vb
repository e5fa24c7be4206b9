Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly typed resource class for the program's icons, images and texts (My/Resources.resx).
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PrivoVia.Resources", GetType(Resources).Assembly)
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
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Blue_Cog() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Blue_Cog", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Green_Cog() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Green_Cog", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Yellow_Cog() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Yellow_Cog", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property lighton() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lighton", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lightoff() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lightoff", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property inbox() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("inbox", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property inboxempty() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("inboxempty", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property check() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("check", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property forbidden() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("forbidden", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property export() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("export", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoomto() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoomto", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property openreport() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("openreport", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property msg() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("msg", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property geo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("geo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("refresh", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property play16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("play16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stop16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property form_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("form_green", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property form_red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("form_red", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stabbr() As String
            Get
                Return ResourceManager.GetString("stabbr", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property GCS_WGS_1984_prj() As String
            Get
                Return ResourceManager.GetString("GCS_WGS_1984_prj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet_prj() As String
            Get
                Return ResourceManager.GetString("NAD_1983_StatePlane_Kentucky_FIPS_1600_Feet_prj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAD_1983_StatePlane_Kentucky_North_FIPS_1601_Feet_prj() As String
            Get
                Return ResourceManager.GetString("NAD_1983_StatePlane_Kentucky_North_FIPS_1601_Feet_prj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAD_1983_StatePlane_Kentucky_South_FIPS_1602_Feet_prj() As String
            Get
                Return ResourceManager.GetString("NAD_1983_StatePlane_Kentucky_South_FIPS_1602_Feet_prj", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NAD_1983_StatePlane_Tennessee_FIPS_4100_Feet_prj() As String
            Get
                Return ResourceManager.GetString("NAD_1983_StatePlane_Tennessee_FIPS_4100_Feet_prj", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
