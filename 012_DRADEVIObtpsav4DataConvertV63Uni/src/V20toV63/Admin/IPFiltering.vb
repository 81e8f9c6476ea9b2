' Converts V2 IP filtering settings to V6.3 in two ways. CIPFiltering chains existing converters
' for V2.0 to V2.3, V2.3 to V3.0 and V3.0 to V6.3, both for the whole filter and for single
' address ranges. CIPv6Filtering instead copies the V2 admission and rejection filters directly
' into the IPv6 admission and rejection parts of a V6.3 object, converting each address range with
' its own ConvertList. Neither class keeps state.
Imports DRADEVIO.bt.psa.v2 '(v4)DataConvertV63->DataConvertV23
Imports DRADEVIO.bt.psa.v3 '(v4)DataConvertV63->DataConvertV30
Imports DRADEVIO.bt.psa.v4
Namespace V20toV63.Admin
    '(V6.3)デバイス
    Public Class CIPFiltering

        '**************************************************
        '機能：コレクションの要素を設定する
        '
        '引数： IN   : source    CIPFiltering(V2)
        '       IN  : dest    CIPFiltering(V6.3)
        '
        '戻り値： IPV4アドレスのフィルタリングクラス(V6.3)
        '
        '機能説明： 
        '
        '備考:
        '**************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            ' Only the V3.0-to-V6.3 stage sees the caller's dest. The first stage takes just the
            ' source, and the middle stage gets Nothing.
            Return DataConvertV63.UnityToUnity.V30toV63.Admin.CIPFiltering.ConvertItem( _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                   DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source), Nothing), dest)

        End Function

        '******************************************************************
        '機能：アドレスレンジを設定する
        '
        '引数： IN   : source    FilteringAddressRange(V2)
        '
        '戻り値：アドレスレンジ(V6.3)
        '
        '機能説明：
        '
        '備考:
        '******************************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A single address range passes through the three stages with no destination, and the
            ' V6.3 range from the last stage is returned.
            Return DataConvertV63.UnityToUnity.V30toV63.Admin.CIPFiltering.ConvertList( _
                    DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                    DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function
    End Class

    '(V6.3)デバイス
    Public Class CIPv6Filtering

        '**************************************************
        '機能：コレクションの要素を設定する
        '
        '引数： IN   : source    CIPFiltering(V2)
        '       IN  : dest    CIPFiltering(V6.3)
        '
        '戻り値： IPV6アドレスのフィルタリングクラス(V6.3)
        '
        '機能説明： 
        '
        '備考:
        '**************************************************
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            Dim Index As Integer = 0
            ' A missing destination is created here. Because dest is ByRef, the caller's variable
            ' then refers to the new object as well.
            If dest Is Nothing Then dest = New v4.DataObjectV63.Device.AdminSetting.Network.CIPFiltering
            With dest

                'IPV6認証フィルタのアドレス範囲
                With .IPv6Admission
                    ' Only IsEnable and the range list are written; all other members of dest are
                    ' left as they were.
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever AddressRangeList already holds, and nothing
                    ' is cleared first. With an empty source list the loop runs from 0 to -1 and
                    ' adds nothing; with three ranges it runs for Index 0, 1 and 2.
                    For Index = 0 To source.Admission.AddressRangeList.Count - 1
                        ' ConvertList here resolves to this class's own method, which copies the
                        ' range directly instead of using the chain in CIPFiltering.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(Index)))
                    Next
                End With

                'IPV6拒否フィルタのアドレス範囲
                With .IPv6Rejection
                    ' The V2 rejection filter maps onto the IPv6 rejection filter in the same way,
                    ' also by appending.
                    .IsEnable = source.Rejection.IsEnable
                    For Index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(Index)))
                    Next
                End With

            End With
            Return dest
        End Function

        '******************************************************************
        '機能：アドレスレンジを設定する
        '
        '引数： IN   : source    FilteringAddressRange(V2)
        '
        '戻り値：アドレスレンジ(V6.3)
        '
        '機能説明：
        '
        '備考:
        '******************************************************************
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range object is built on each call, so the ranges added to dest are separate
            ' objects from the source ranges.
            Dim returnData As New v4.DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With returnData
                ' Index and both end addresses are copied unchanged, and no other field is set.
                ' Source must not be Nothing.
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return returnData
        End Function
    End Class
End Namespace
