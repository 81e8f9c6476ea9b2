' Converts V4.2.2 IP filtering settings, and a filtering address range on its own, down to V2.0.
' It does this by passing them through three converters in turn: V4.2.2 to V3.0, V3.0 to V2.3 and
' V2.3 to V2.0. No field is mapped here; every value comes from those stages.
Namespace V422toV20.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Convert item 
    ''' </summary>
    ''' <param name="Source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        'IPFiltering
        Dim convertIPFiltering As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim convertData1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        Dim convertData2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        ' The first two stages receive Nothing and so produce new intermediate objects. dest is
        ' handed only to the final stage, exactly as the caller gave it, with no Nothing check in
        ' this method.
        convertData2 = V422toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        convertData1 = V30toV23.Admin.CIPFiltering.ConvertItem(convertData2, Nothing)
        convertIPFiltering = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(convertData1, dest)

        Return convertIPFiltering

    End Function
    ''' <summary>
    ''' Convert List
    ''' </summary>
    ''' <param name="sourceList">CFilteringAddressRange</param>
    ''' <returns>CFilteringAddressRange</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        'FilteringAddressRange
        Dim convertFilteringAddressRange As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim convertData1 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim convertData2 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Takes and returns a single CFilteringAddressRange object, converted through the same
        ' three stages without any target argument, so each stage builds its own result.
        convertData2 = V422toV30.Admin.CIPFiltering.ConvertList(sourceList)
        convertData1 = V30toV23.Admin.CIPFiltering.ConvertList(convertData2)
        convertFilteringAddressRange = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(convertData1)

        Return convertFilteringAddressRange

    End Function

End Class
End Namespace
