Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ZenneLio.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = Value
            End Set
        End Property

        Friend ReadOnly Property Simulator() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Simulator", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Raspberry() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Raspberry", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Loader() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Loader", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _2() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_2", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _3() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_3", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _4() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_4", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _5() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_5", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _6() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_6", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _7() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_7", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _8() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_8", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _9() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_9", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _10() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_10", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _11() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_11", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _12() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_12", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _13() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_13", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _14() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_14", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _15() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_15", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _16() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_16", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _17() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_17", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _18() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_18", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _19() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_19", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _20() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_20", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _21() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_21", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _22() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_22", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _23() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_23", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _50() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_50", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _51() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_51", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _52() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_52", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _53() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_53", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _54() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_54", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property _55() As Byte()
            Get
                Return CType(ResourceManager.GetObject("_55", resourceCulture), Byte())
            End Get
        End Property
    End Module
End Namespace
