' Converts V62 IP filtering settings and filtering address ranges to V23 in two hops, V62→V30 then
' V30→V23, using the existing converters of both stages. The intermediate V30 object exists only
' for the duration of the call, and no field is mapped in this class.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin

Namespace V62toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV62.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            '　2009.05.28 Add start
            Dim iCIPFilteringV62 As DataObjectV62.Device.AdminSetting.Network.CIPFiltering = source
            ' A new V30 object is built on each call because the target is Nothing. The caller's
            ' dest is handed on to the V30→V23 step, whose result is returned.
            Dim iCIPFilteringV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV62.UnityToUnity.V62toV30.Admin.CIPFiltering.ConvertItem(iCIPFilteringV62, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(iCIPFilteringV30, dest)
            '　2009.05.28 Add end
        End Function
        Public Shared Function ConvertList(ByVal sourceList As CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '　2009.05.28 Add start
            '型変換
            Dim iSourceListV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV62.UnityToUnity.V62toV30.Admin.CIPFiltering.ConvertList(sourceList)
            ' The address range list takes the same two hops, and the V23 list returned is
            ' whatever the V30→V23 converter builds.
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(iSourceListV30)
            '　2009.05.28 Add end
        End Function

    End Class
End Namespace
