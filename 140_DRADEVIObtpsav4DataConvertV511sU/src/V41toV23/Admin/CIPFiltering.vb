' Converts V41 IP filtering settings and their address-range data into the DataObjectV23 network
' admin types. Both methods pass their arguments to UnityToUnity.V41toV23.Admin.CIPFiltering and
' return its result unchanged.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace V41toV23.Admin
    ''' <summary>
    ''' クラス名:CIPFiltering
    ''' 内容:CIPFiltering変換クラス
    ''' 備考:【V68040】
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' The V23 CIPFiltering is qualified in full because, inside this class, the bare name
        ''' would resolve to this wrapper class.
        ''' </summary>
        Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' This method has no dest parameter, so the converted address range can be read only from
        ''' the return value.
        ''' </summary>
        Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V41toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace
