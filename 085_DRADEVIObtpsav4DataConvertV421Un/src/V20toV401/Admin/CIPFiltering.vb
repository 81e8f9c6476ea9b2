Imports DRADEVIO.bt.psa.v2

Namespace V20toV401.Admin

    ''' <summary>
    ''' Forwards IP filtering conversions to the DataConvertV401 class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Convert old version to V4.01
        ''' </summary>
        ''' <param name="source">Source object. Possible null</param>
        ''' <param name="dest">Destination object if new item. Possible null</param>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering
            ' dest stays ByRef through the call, so a replacement made by the callee reaches the
            ' caller.
            ConvertItem = DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert Filtering Address Range from old property list to V4.01
        ''' </summary>
        ''' <param name="source">Source object to convert. Possible null.</param>
        ''' <returns>New object of converted. Possible null.</returns>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The source may be Nothing; the forwarded call decides what is returned in that case.
            ConvertList = DataConvertV401.UnityToUnity.V20toV401.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class

End Namespace
