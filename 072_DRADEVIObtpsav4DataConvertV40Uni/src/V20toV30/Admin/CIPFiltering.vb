Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV30.Admin

Namespace V20toV30.Admin
    ''' <summary>
    ''' IPフィルタリング設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
        As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim sourceTemp As v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
            Dim destTempOther As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim destTemp As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim destTempOtherA As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The first stage gets a target that is Nothing, so it produces its own 2.3 object;
            ' the caller's dest only reaches the second stage.
            destTemp = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(sourceTemp, destTempOtherA)
            destTempOther = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(destTemp, dest)
            Return destTempOther
        End Function

        Public Shared Function ConvertList( _
            ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim tempInstance As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim returnInstance As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' There is no destination argument here; the 3.0 address range is whatever the second
            ' stage returns for the 2.3 one.
            tempInstance = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            returnInstance = v4.DataConvertV40.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(tempInstance)
            Return returnInstance
        End Function
    End Class
End Namespace
