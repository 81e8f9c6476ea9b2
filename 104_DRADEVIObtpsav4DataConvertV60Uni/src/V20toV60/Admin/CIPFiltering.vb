' Converts V2.0 IP filtering settings to V6.0 in two ways. CIPFiltering chains the existing
' V2.0-to-V2.3, V2.3-to-V3.0 and V3.0-to-V6.0 converters, for a whole filtering object or a single
' address range. CIPv6Filtering skips that chain. It copies the V2.0 admission and rejection lists
' directly into the IPv6 admission and rejection parts of a V6.0 filtering object, using its own
' ConvertList for each range.
Option Explicit On
Option Strict On

Namespace V20toV60.Admin

    Public Class CIPFiltering

        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertItem(ByVal source As BT.PSA.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering) _
                                                 As BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            Dim v3_data As BT.PSA.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' The intermediate stages get Nothing as their destination; dest is offered only to
            ' the V3.0-to-V6.0 step.
            v3_data = BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                        BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return DataConvertV60.UnityToUnity.V30toV60.Admin.CIPFiltering.ConvertItem(v3_data, dest)
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertList(ByVal source As BT.PSA.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The nested calls run innermost first: V2.0 to V2.3, then to V3.0, then to V6.0. No
            ' destination object is involved at any stage.
            Return DataConvertV60.UnityToUnity.V30toV60.Admin.CIPFiltering.ConvertList( _
                        BT.PSA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                            BT.PSA.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class


    Public Class CIPv6Filtering

        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <param name="dest">Working Destination data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertItem(ByVal source As BT.PSA.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                          ByRef dest As BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering) _
                                       As BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering
            Dim ii As Integer = 0

            ' Creating dest here is visible to the caller because the parameter is ByRef. An
            ' existing dest is filled in place, and members this method does not write keep their
            ' values.
            If dest Is Nothing Then
                dest = New BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                ' IPv6Admission
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: a dest that already has two ranges, given
                    ' a source with three, ends with five. For an empty list, Count() - 1 is -1
                    ' and the loop body never runs. source and its Admission and Rejection must
                    ' not be Nothing.
                    For ii = 0 To source.Admission.AddressRangeList.Count() - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(ii)))
                    Next
                End With

                ' IPv6Rejection
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' Same copy for rejection. The For statement resets ii to 0, so the value left
                    ' by the loop above does not carry into this one.
                    For ii = 0 To source.Rejection.AddressRangeList.Count() - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(ii)))
                    Next
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Convert V2.0(Pre-OEM) To V6.0.
        ''' </summary>
        ''' <param name="source">Source data.</param>
        ''' <returns>Destination data.</returns>
        Public Shared Function ConvertList(ByVal source As BT.PSA.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a new V6.0 range and copies Index, StartAddress and EndAddress across as they
            ' are, with no reformatting or checking of the addresses.
            Dim wk_new As New BT.PSA.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With wk_new
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return wk_new
        End Function
    End Class


End Namespace
