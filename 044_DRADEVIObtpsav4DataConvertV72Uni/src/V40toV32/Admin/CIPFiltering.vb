' Converts V4.0 IP filtering settings to their V3.2 counterparts. Both the whole-setting and the
' address-range conversions are forwarded unchanged to
' DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3

Namespace V40toV32.Admin
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPフィルタリング（1項目）
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV32.Device.AdminSetting.Network.CIPFiltering) As DataObjectV32.Device.AdminSetting.Network.CIPFiltering
            ' dest is ByRef and handed on as it is, so anything the delegate assigns to it also
            ' reaches the caller.
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' IPフィルタリング（範囲）
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Takes a single CFilteringAddressRange object and returns the V3.2 type of the same
            ' name, built by the delegate.
            Return DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class

End Namespace
