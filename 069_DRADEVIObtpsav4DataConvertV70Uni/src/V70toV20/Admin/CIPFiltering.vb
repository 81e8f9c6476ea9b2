' Converts v7.0 IP filtering settings down to the v2.0 model. CIPFiltering hands each call through
' the V70toV30, V30toV23 and V23toV20 converters in turn. It passes Nothing as each intermediate
' destination, so only the last stage sees the caller's dest. CIPv6Filtering takes the same v7.0
' CIPFiltering but reads its IPv6 admission and rejection lists. It builds a v2.3 CIPFiltering
' itself and sends only that through the final V23toV20 stage.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V70toV20.Admin
''' <summary>
''' CIPFiltering
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' Convert IPFiltering
    ''' </summary>
    ''' <param name="source">The v7.0 IPv4Filtering instance</param>
    ''' <param name="dest">The v2.0 IPv4Filtering instance</param>
    ''' <returns>v2.0 IPv4Filtering instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
        ' Each stage's result is the next stage's source, and the caller's dest is given only to
        ' the final V23toV20 call.
        Return V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(DataConvertV70.UnityToUnity.V70toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), _
                dest)
    End Function

    ''' <summary>
    ''' Convert IPv4FilteringAddressRange
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns>source list</returns>
    ''' <remarks></remarks>
    Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The same three-stage chain for a single address range, with no destination argument at
        ' any stage.
        Return V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(DataConvertV70.UnityToUnity.V70toV30.Admin.CIPFiltering.ConvertList(sourceList)))
    End Function

End Class

''' <summary>
''' CIPv6Filtering
''' </summary>
''' <remarks></remarks>
Public Class CIPv6Filtering

    ''' <summary>
    ''' Convert IPv6Filtering
    ''' </summary>
    ''' <param name="source">The v7.0 IPv6Filtering instance</param>
    ''' <param name="dest">The v2.0 IPv6Filtering instance</param>
    ''' <returns>v2.0 IPv6Filtering instance</returns>
    ''' <remarks></remarks>
    Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim intLoopIndex As Integer = 0

        ' The v7.0 IPv6Admission and IPv6Rejection are copied into this v2.3 object's Admission
        ' and Rejection, which is what the final V23toV20 call receives.
        Dim oV230 As New DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        With oV230
            ' Admission
            With .Admission
                .IsEnable = source.IPv6Admission.IsEnable
                ' Ranges are appended in source order. An empty list gives Count - 1 = -1, so the
                ' loop body never runs and only IsEnable is carried over.
                For intLoopIndex = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList.Item(intLoopIndex)))
                Next intLoopIndex
            End With
            ' Rejection
            With .Rejection
                .IsEnable = source.IPv6Rejection.IsEnable
                ' The For statement resets intLoopIndex to 0, so the value left by the admission
                ' loop has no effect.
                For intLoopIndex = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList.Item(intLoopIndex)))
                Next intLoopIndex
            End With
        End With

        ' Only the last stage runs here; the IPv6 path skips the V70toV30 and V30toV23 converters.
        Return V23toV20.Admin.CIPFiltering.ConvertItem(oV230, dest)
    End Function

    ''' <summary>
    ''' Convert IPv6FilteringAddressRange
    ''' </summary>
    ''' <param name="sourceList">source list</param>
    ''' <returns>source list</returns>
    ''' <remarks></remarks>
    Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Copies Index, StartAddress and EndAddress field for field with no checks; a Nothing
        ' sourceList throws NullReferenceException on the first read.
        Dim oV230 As New DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With oV230
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return oV230
    End Function

End Class
End Namespace
