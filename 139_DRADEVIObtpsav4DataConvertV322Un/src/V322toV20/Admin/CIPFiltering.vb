' Converts IP filtering settings and their filtering address range from V322 to V20 by chaining
' the V322toV40, V40toV23 and V23toV20 converters.
Namespace V322toV20.Admin

    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering, _
                                                                 ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                                                                 As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' Only the last stage receives the caller's dest. The first two get Nothing, so their
            ' outputs are new intermediate objects that exist just for this call.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range takes the same three-stage path, and no stage is given a
            ' destination object.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V322toV40.Admin.CIPFiltering.ConvertList(sourceList)))
        End Function

    End Class

End Namespace
