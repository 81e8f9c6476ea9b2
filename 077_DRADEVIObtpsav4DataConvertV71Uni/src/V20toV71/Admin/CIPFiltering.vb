' Converts v2 IP filtering settings to V71. CIPFiltering chains the V20toV23, V23toV30 and
' V30toV71 converters. CIPv6Filtering instead maps the v2 admission and rejection settings
' directly into the IPv6 admission and rejection parts of a V71 object, copying each address range
' field by field.
Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity

Namespace V20toV71.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
            Return V30toV71.Admin.CIPFiltering.ConvertItem(V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function


        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V30toV71.Admin.CIPFiltering.ConvertList(V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class

    Public Class CIPv6Filtering

        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' Because dest is ByRef, a newly created object reaches the caller's variable as well
            ' as the return value.
            If dest Is Nothing Then dest = New v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering
            With dest

                ' IPv6Admission
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: entries already in dest stay, and calling
                    ' this twice with the same dest lists every range twice. An empty source list
                    ' gives Count - 1 = -1, so the loop does not run.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' This uses this class's own ConvertList, not the staged one in
                        ' CIPFiltering, so a v2 range goes straight into the V71 type.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                ' IPv6Rejection
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With
            Return dest
        End Function


        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index, StartAddress and EndAddress are copied unchanged; no address format
            ' conversion happens here.
            Return New v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With _
            {
                 .Index = source.Index _
                , .StartAddress = source.StartAddress _
                , .EndAddress = source.EndAddress _
            }

        End Function

    End Class
End Namespace
