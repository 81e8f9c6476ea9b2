' Holds a shared helper in the V20toV30 Common namespace that takes a v2 edit flag and yields a
' v3.0 edit flag.
Imports DataCommon = DRADEVIO.bt.psa.BaseFunctions.Common
Imports DeviceV2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV3 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports PluginInterfaceV1 = PluginInterface
Imports PluginInterfaceV2 = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V20toV30.Common
''' <summary>Class CCommon</summary>
Public Class CCommon

    ''' <summary>
    ''' The argument is never read. Returning Nothing from a function typed as an enum gives that
    ''' enum's zero value, so every v2 flag produces the same v3.0 result.
    ''' </summary>
    Public Shared Function GetEditFlag(ByVal objEditFlag As DeviceV2.Common.CEnumDefine.EEditFlag) As DataObjectV3.Device.Common.CEnumDefine.EEditFlag

        Return Nothing

    End Function

End Class
End Namespace
