' Forwards V23-to-V30 IP filtering conversions to the methods of the same name in the V30 library.
' The whole filtering setting is converted with a caller-supplied destination, and a single
' address-range value is converted without one. Neither method inspects or alters the data itself.
Namespace V23toV30.Admin

Public Class CIPFiltering

    ''' --------------------------------------------------------------<summary>
    ''' CIPFilteringインスタンスを変換して返す。 </summary>
    ''' <param name="source">CIPFilteringデータ(V23)</param>
    ''' <param name="dest">変換したいインスタンス(V30)</param>
    ''' <returns>CIPFilteringデータ(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' The result is whatever the library call returns, passed back unchanged; the caller's
        ' dest is forwarded by reference.
        Dim ret As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        Return ret
    End Function

    ''' --------------------------------------------------------------<summary>
    ''' CFilteringAddressRangeのコレクションをコピーする </summary>
    ''' <param name="source">CFilteringAddressRangeオブジェクトのコレクション(V23)</param>
    ''' <returns>変換済みCFilteringAddressRangeのコレクション(V30)</returns>
    ''' --------------------------------------------------------------
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The type converted is CFilteringAddressRange rather than a collection type, and no
        ' destination object is supplied, so the result comes solely from the library call.
        Dim ret As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        Return ret
    End Function
End Class
End Namespace
