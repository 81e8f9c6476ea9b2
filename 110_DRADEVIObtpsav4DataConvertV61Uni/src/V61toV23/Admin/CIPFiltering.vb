' Converts V61 IP-filtering settings to V23 through a V30 intermediate. Each method calls the
' V61→V30 converter of the same name, then feeds its result to the matching V30→V23 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V61toV23.Admin
    Public Class CIPFiltering

#Region "Convert an object to another"

        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim oItemSupper As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            oItemSupper = UnityToUnity.V61toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' The caller's dest is used only in the second step; the V30 intermediate always
            ' starts from Nothing.
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(oItemSupper, dest)
        End Function

        ''' <summary>
        ''' The address-range list has no destination parameter, so the returned V23 list is
        ''' whatever the V30→V23 step builds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim oSpuuerList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            oSpuuerList = UnityToUnity.V61toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(oSpuuerList)
        End Function

#End Region

    End Class
End Namespace
