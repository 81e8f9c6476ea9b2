' Converts IP filtering settings from the V30 model down to V20 by running this library's
' V30-to-V23 converter and passing its result to the V23 library's V23-to-V20 converter.
Namespace V30toV20.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' The first stage gets Nothing as its destination, so dest only reaches the V23-to-V20
        ''' step.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(intermediate, dest)
        End Function


        ''' <summary>
        ''' Address ranges follow the same V30, V23, V20 route, with no destination object involved.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim intermediate As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(intermediate)
        End Function
    End Class
End Namespace
