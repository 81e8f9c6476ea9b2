' Converts IP filtering settings from V30 to V20 by passing them through the V30toV23 converter
' and then the V23toV20 one, returning the second result as is.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network

Namespace V30toV20.Admin

    ''' <summary>
    ''' Holds only Shared methods and no fields, so its conversions need no instance.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFiltering変換
        ''' </summary>
        ''' <param name="source">変換元のCIPFiltering</param>
        ''' <param name="dest">変換したCIPFiltering。変換しない場合はnull</param>
        ''' <returns>変換後のCIPFiltering</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim result As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The first hop gets Nothing as its destination, so the caller's dest is offered only
            ' to the V23toV20 stage. No exception is caught between the hops.
            Dim tmp As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tmp, dest)
            Return result
        End Function


        ''' <summary>
        ''' CFilteringAddressRangeリストの変換
        ''' </summary>
        ''' <param name="sourceList">変換元のCFilteringAddressRangeリスト</param>
        ''' <returns>変換したCFilteringAddressRange。変換しない場合はnull</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim result As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Address range data takes the same two-hop path but has no destination parameter. The
            ' V20 object therefore comes only from the second hop's return value.
            Dim tmp As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
            result = v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tmp)
            Return result
        End Function

    End Class

End Namespace
