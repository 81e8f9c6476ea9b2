' Turns V62 IP-filtering settings into the V20 model. CIPFiltering handles the IPv4 settings by
' chaining the V62→V30, V30→V23 and V23→V20 converters. CIPv6Filtering builds the V23 filter
' object by hand from the V62 IPv6 admission and rejection data, then reuses the same V23→V20 item
' converter. Because of that reuse, the IPv6 ranges land in the Admission and Rejection parts of a
' V20 CIPFiltering object, the same type the IPv4 path returns.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataConvertV62

Namespace  V62toV20.Admin
Public Class CIPFiltering

#Region "IP Filtering"
    ''' <summary>
    ''' The V30 and V23 intermediates get Nothing as their destination; only the final stage
    ''' receives the caller's dest.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As _
        DataObjectV62.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As _
        DataObject.Device.AdminSetting.Network.CIPFiltering
        Dim filterIPv4Data As DataObjectV62.Device.AdminSetting.Network.CIPFiltering = source
        Dim itte As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DataConvertV62.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem( _
        DataConvertV62.UnityToUnity.V62toV30.Admin.CIPFiltering.ConvertItem(filterIPv4Data, Nothing),Nothing)
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(itte, dest)
    End Function
    ''' <summary>
    ''' Converts one address range through the same three stages, so no per-field range mapping
    ''' happens in this class.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As _
       DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
       DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim ipV4Data As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV62.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList( _
            DataConvertV62.UnityToUnity.V62toV30.Admin.CIPFiltering.ConvertList(sourceList))
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(ipV4Data)
    End Function
#End Region

End Class

Public Class CIPv6Filtering

    ''' <summary>
    ''' Takes the same V62 CIPFiltering type as the IPv4 converter but reads only its IPv6Admission
    ''' and IPv6Rejection parts.
    ''' </summary>
    Public Overloads Shared Function ConvertItem(ByVal source As _
         DataObjectV62.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As _
         DataObject.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0
        Dim filterIPv6 As New DataObjectV23.Device.AdminSetting.Network.CIPFiltering
        With filterIPv6
            With .Admission
                .IsEnable = source.IPv6Admission.IsEnable
                ' With no ranges the upper bound is -1 and the V23 list stays empty; otherwise
                ' ranges are appended in source order, so three V62 ranges become list positions
                ' 0, 1 and 2.
                For index = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(index)))
                Next
            End With
            With .Rejection
                .IsEnable = source.IPv6Rejection.IsEnable
                For index = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(index)))
                Next
            End With

        End With


        ' Only IsEnable and the two range lists were set above, so those are all the V23→V20 stage
        ' receives from source.
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(filterIPv6, dest)
    End Function


    ''' <summary>
    ''' Copies Index, StartAddress and EndAddress as they are and returns the V23 type, so
    ''' ConvertItem can add the result straight to its V23 lists.
    ''' </summary>
    Public Overloads Shared Function ConvertList(ByVal sourceList As _
    DataObjectV62.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As _
    DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim fileterAddressRange As New DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With fileterAddressRange
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return fileterAddressRange
    End Function

End Class


End Namespace
