' The C# parts name these namespaces in using lines and take nothing from them. A namespace is
' in the assembly only while a type is declared in it, so each holds a Friend module.

Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Abstract
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppData
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Configuration
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Constant
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ContainerData
    ''' <summary>
    ''' Named by a C# alias; nothing implements or uses it.
    ''' </summary>
    Public Interface IContainerData
    End Interface
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.ConvertResult
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Define
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Device.Address.Parameter
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceData.Common
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceInfo
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.Common
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.EnumDefine
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.Logger
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.PluginInfo
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.RWDir
    Friend Module NamespaceAnchor
    End Module
End Namespace
Namespace Global.DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.User.UserInformation
    Friend Module NamespaceAnchor
    End Module
End Namespace
