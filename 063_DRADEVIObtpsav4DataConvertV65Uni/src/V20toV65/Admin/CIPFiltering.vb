' Converts v2 IP filtering settings to the V65 model in two ways. CIPFiltering chains the
' V20toV23, V23toV30 and V30toV65 converters, both for the whole object and for single address
' ranges. CIPv6Filtering instead copies by hand: it maps the v2 admission and rejection sections
' onto the IPv6 admission and rejection sections of the V65 object, building each range with its
' own ConvertList.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa

Namespace V20toV65.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem( _
				ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
				ByRef dest As v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering _
			) As v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering
            Return V30toV65.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' ListClass
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return V30toV65.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
    Public Class CIPv6Filtering
        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering _
            ) As v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0

            ' dest is ByRef, so a newly created object also replaces the caller's Nothing
            ' variable.
            If dest Is Nothing Then
                dest = New v4.DataObjectV65.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'Admission.
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended without clearing the list first: converting into a dest
                    ' that already holds 2 ranges from a source with 3 leaves 5. An empty source
                    ' list gives 0 To -1, so the loop does not run.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        ' The unqualified ConvertList resolves to CIPv6Filtering.ConvertList, not
                        ' the chained one in CIPFiltering.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                'Rejection.
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' ListClass
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new range is created on every call, so the returned object is never an existing
            ' destination entry.
            dest = New v4.DataObjectV65.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest
        End Function

    End Class

End Namespace
