' Exposes the V23 to V30 conversion of the IP filtering setting and of its filtering address range
' under this assembly's V23toV30.Admin namespace. Each method passes its arguments unchanged to
' the same-named class in the DataConvertV30 library, so every result comes from that library. Any
' replacement of dest also comes from that library.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V23toV30.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' CIPFilteringオブジェクト変換処理
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' dest is ByRef and is handed on as such, so if the library replaces the object, the
        ' caller's variable gets the new reference as well as the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' CFilteringAddressRange型のオブジェクトを変換する
    ''' </summary>
    ''' <param name="source">CFilteringAddressRange</param>
    ''' <returns>CFilteringAddressRange型</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' The range has no destination argument, so the converted V30 range is available only
        ' through the return value.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
    End Function

End Class
End Namespace
