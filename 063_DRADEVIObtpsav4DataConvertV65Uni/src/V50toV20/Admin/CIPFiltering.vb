' Converts V50 IP filtering settings down to the V20 format by chaining three single-step
' converters: V50 to V30, V30 to V23, then V23 to V20. ConvertItem feeds each stage's result into
' the next and hands the caller's dest, as given, only to the last stage; ConvertList does the
' same for the address-range data.
Namespace V50toV20.Admin
Public Class CIPFiltering

    ''' <param name="source">コピー元情報</param>
    ''' <param name="dest">コピー先情報</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim _V30 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
        ' The intermediate targets start as Nothing, and each later stage reads only the previous
        ' stage's return value.
        Dim _V30_V20 As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, _V30)

        Dim _V23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
        Dim _V23_V20 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(_V30_V20, _V23)

        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(_V23_V20, dest)
    End Function

    ''' <param name="sourceList">コピー元情報</param>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The nested calls run from the inside out: V50 to V30 first, then V30 to V23, with the
        ' V20 step on the next line.
        Dim _V23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            = UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList))

        Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(_V23)
    End Function

End Class
End Namespace
