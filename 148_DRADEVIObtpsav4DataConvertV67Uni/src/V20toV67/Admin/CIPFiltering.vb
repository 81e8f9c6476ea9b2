' Converts V2 IP filtering settings to V67. CIPFiltering runs items and address ranges through the
' V20toV23, V23toV30 and V30toV67 converters. CIPv6Filtering copies instead: its ConvertItem fills
' the V67 IPv6Admission and IPv6Rejection from the V2 Admission and Rejection, and converts each
' address range with its own ConvertList.
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V20toV67.Admin
    'COPY4.9、変更無し
    Public Class CIPFiltering

#Region "ConvertItem"

        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV67.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV67.Device.AdminSetting.Network.CIPFiltering

            Dim converted As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim dobj As DataObjectV67.Device.AdminSetting.Network.CIPFiltering
            ' Both intermediate steps receive Nothing as dest; only the V30toV67 step gets the
            ' caller's dest.
            converted = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                        DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            dobj = DataConvertV67.UnityToUnity.V30toV67.Admin.CIPFiltering.ConvertItem(converted, dest)
            Return dobj

        End Function
#End Region

#Region "ConvertList"
        Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                           As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A single address range is converted here through all three stages, with no
            ' destination parameter at any step.
            Return DataConvertV67.UnityToUnity.V30toV67.Admin.CIPFiltering.ConvertList( _
                                    DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                    DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function

#End Region

    End Class
    'COPY4.9、変更無し
    Public Class CIPv6Filtering

#Region "ConvertItem"

        ''' <summary>
        ''' Takes the same V2 CIPFiltering type as CIPFiltering.ConvertItem but fills only the IPv6
        ''' parts of the V67 object, copying directly without the version chain.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV67.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV67.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer
            ' dest is ByRef, so an object created here when dest is Nothing is also seen by the
            ' caller.
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended without clearing the list first, so entries already in
                    ' dest stay: a dest holding 1 admission range plus a source with 2 ends with
                    ' 3.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' The unqualified ConvertList resolves to CIPv6Filtering.ConvertList, the
                        ' direct field copy, not the chained CIPFiltering one.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Rejection ranges are handled the same way as admission ranges and are
                    ' likewise appended after any existing ones.
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function
#End Region

#Region "ConvertList"
        Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                           As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range object is created on every call; Index, StartAddress and EndAddress are
            ' assigned directly from the V2 range.
            Dim dest As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest
        End Function

#End Region

    End Class
End Namespace
