' Converts IP filtering settings from V53 to V20 through the same three-step chain of converters,
' V53 to V30, V30 to V23 and V23 to V20, with new intermediate objects on each call.
Namespace V53toV20.Admin
Public Class CIPFiltering
#Region "API"
    ''' <summary>
    ''' Only the final step receives the caller's dest; the earlier steps get Nothing and so produce
    ''' new objects.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim midSource As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Dim midDest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(midSource, Nothing)

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(midDest, dest)
    End Function

    ''' <summary>
    ''' Converts a filtering address range rather than a single item, passing the whole range
    ''' through each step in turn and returning the V20 range built by the last step.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim midList As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
                        DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList))

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(midList)
    End Function
#End Region

End Class
End Namespace
