' Converts V20 IP filtering data to V69 in two ways. CIPFiltering chains the existing V20-to-V23,
' V23-to-V30 and V30-to-V69 converters for the filter and its address ranges. CIPv6Filtering
' instead copies the V20 admission and rejection settings directly into the V69 IPv6 admission and
' rejection groups, converting each address range with its own ConvertList.
Namespace V20toV69.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
        End Function

        ''' <summary>
        ''' Converts one address range through the three-stage chain, with no destination argument
        ''' at any stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class

    Public Class CIPv6Filtering

        ''' <summary>
        ''' Ｖ２０の情報をＶ６９の情報に変換する
        ''' </summary>
        ''' <param name="source">変換元（Ｖ２０）</param>
        ''' <param name="dest">変換先（Ｖ６９）</param>
        ''' <returns>変換先（Ｖ６９）</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering

            ' dest is ByRef, so an object created here replaces the caller's Nothing as well as
            ' being returned.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering
            End If

            ' Only the IPv6 groups of dest are written; its other members keep whatever they
            ' already held.
            With dest
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced: entries already in dest stay, so
                    ' converting twice into the same dest duplicates them. The unqualified
                    ' ConvertList resolves to this class's direct copy, not the chained
                    ' CIPFiltering.ConvertList.
                    For i As Integer = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                ' Rejection ranges are handled like admission ranges; source.Admission and
                ' source.Rejection must both be non-null.
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i As Integer = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Ｖ２０の情報をＶ６９の情報に変換する
        ''' </summary>
        ''' <param name="source">変換元（Ｖ２０）</param>
        ''' <returns>変換先（Ｖ６９）</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call returns a new range with Index, StartAddress and EndAddress copied as they
            ' are; the address values and their order are not checked.
            Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
