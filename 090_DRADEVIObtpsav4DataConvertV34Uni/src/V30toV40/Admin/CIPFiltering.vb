' Gives this assembly's V30toV40.Admin namespace the V3.0-to-V4.0 CIPFiltering conversions, with
' no logic of its own. Every outcome, including the handling of Nothing, comes from
' DataConvertV40.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace V30toV40.Admin
    ''' <summary>
    ''' Forwards each member to this class in DataConvertV40.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Returns what DataConvertV40 returns, with dest handed on ByRef.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' There is no destination argument; the V4.0 CFilteringAddressRange produced by
        ''' DataConvertV40 is only returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace
