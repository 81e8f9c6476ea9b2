' Converts IP filtering settings and address range lists from v2.0 to v3.0. It chains the V20toV23
' converter into the V23toV30 converter and returns the v3.0 result.
Namespace V20toV30.Admin
    ''' <summary>
    ''' IPフィルタリング設定
    ''' </summary>

    Public Class CIPFiltering
#Region "Property"

#End Region

#Region "Public Method"
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The v2.3 step gets Nothing as its destination. The caller's dest is used only in the
            ' v3.0 step, so its ByRef update comes from there.
            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v23Data, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v23Data As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range list goes through the same two hops with no destination argument, so the
            ' result is whatever the second ConvertList builds.
            v23Data = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            Return DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v23Data)
        End Function

#End Region

    End Class
End Namespace
