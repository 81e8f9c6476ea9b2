' Converts V69 IP filtering settings to V20 form. CIPFiltering chains the V69-to-V30, V30-to-V23
' and V23-to-V20 converters, both for a whole setting and for a single address range.
' CIPv6Filtering instead builds a V23 setting by hand from the V69 IPv6 admission and rejection
' data. It then uses only the V23-to-V20 step, so IPv6 filters end up in the same V20 type as the
' general filter.
Imports C_V23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports C_V30 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports T_V20 = DRADEVIO.bt.psa.v2.DataObject
Imports T_V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports T_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports T_V69 = DRADEVIO.bt.psa.v4.DataObjectV69
Imports C_V69 = DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V69toV20.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As T_V69.Device.AdminSetting.Network.CIPFiltering, ByRef dest As T_V20.Device.AdminSetting.Network.CIPFiltering) As T_V20.Device.AdminSetting.Network.CIPFiltering
            Dim C_V23l As T_V23.Device.AdminSetting.Network.CIPFiltering
            Dim C_V30l As T_V30.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate stages get Nothing as their destination. The caller's dest is
            ' passed ByRef only to the last stage, so that stage can set it.
            C_V30l = C_V69.UnityToUnity.V69toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            C_V23l = C_V69.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(C_V30l, Nothing)
            Return C_V23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(C_V23l, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As T_V69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As T_V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v23l As T_V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            v23l = C_V69.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(C_V69.UnityToUnity.V69toV30.Admin.CIPFiltering.ConvertList(sourceList))
            ConvertList = C_V23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23l)
        End Function
    End Class

    Public Class CIPv6Filtering
        ''' <summary>
        ''' Reads only the IPv6Admission and IPv6Rejection parts of source. They are placed in the
        ''' V23 Admission and Rejection slots, which the V23-to-V20 step then maps like any other
        ''' filter.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As T_V69.Device.AdminSetting.Network.CIPFiltering, ByRef dest As T_V20.Device.AdminSetting.Network.CIPFiltering) As T_V20.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            Dim l_Dest As New T_V23.Device.AdminSetting.Network.CIPFiltering()
            With l_Dest
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    ' Ranges are appended in source order. An empty list adds nothing, so only
                    ' IsEnable is carried over. For example, two source ranges with Index 1 and 2
                    ' give two V23 ranges with Index 1 and 2.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    ' The rejection list follows the same rule. It appends to .Rejection, so
                    ' admission and rejection ranges never mix.
                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return C_V23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(l_Dest, dest)
        End Function

        ''' <summary>
        ''' Copies Index, StartAddress and EndAddress one for one into a new V23 range. No other
        ''' member of the source range is read, and the V30 stage is skipped.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As T_V69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As T_V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim l_Dest As New T_V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With l_Dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return l_Dest
        End Function
    End Class
End Namespace
