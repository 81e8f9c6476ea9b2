' Converts V23 IP filtering settings and their filtering address ranges to V30. Each call is
' delegated to the matching V23toV30 Admin.CIPFiltering method in the v3 DataConvertV30 library,
' with arguments passed through unchanged.
Namespace V23toV30.Admin
''' <summary>
''' 構造体を変換するCIPFilteringクラスです。
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' 変換するCIPFilteringクラスです。
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                      As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim v30Ret As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' The caller's dest is passed straight on to the v3 converter.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        Return v30Ret
    End Function

    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                        As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim v30Ret As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' ConvertList takes no destination, so the returned V30 range is the only result.
        v30Ret = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        Return v30Ret
    End Function
End Class
End Namespace
