' Converts V67 IP filtering settings to the V23 model by first converting them to V30, then
' converting that result to V23. ConvertItem handles one filtering object and ConvertList handles
' an address-range list, each by the same two-step chain.
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2

Namespace V67toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV67.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim vd As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Nothing is passed so the V30 step builds a new intermediate object. The caller's
            ' dest is used only by the V30-to-V23 step.
            vd = V67toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return V30toV23.Admin.CIPFiltering.ConvertItem(vd, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim vs As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            vs = V67toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return V30toV23.Admin.CIPFiltering.ConvertList(vs)
        End Function

    End Class

End Namespace
