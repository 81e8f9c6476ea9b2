' Converts CIPFiltering settings from V521 data objects to V23 ones in two stages: the V521toV30
' converter first produces a V30 object, and the V30toV23 converter then turns it into the V23
' result. The methods hold no state, so they can be called in any order.
Namespace V521toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The V30 target starts as Nothing, so the first stage gets no existing object to
            ' fill, and only the caller's dest reaches the second stage.
            Dim wdestV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim wtmpV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V521toV30.Admin.CIPFiltering.ConvertItem(source, wdestV30)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(wtmpV30, dest))
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim wtmpV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V521toV30.Admin.CIPFiltering.ConvertList(sourceList)

            Return (v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(wtmpV30))
        End Function

    End Class
End Namespace
