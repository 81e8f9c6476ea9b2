' Converts the IPv6 part of a V60 IP filtering object into a V20 IP filtering object. ConvertItem
' does not use the V60toV30 and V30toV23 converters. It builds a V23 object by hand from the
' source's IPv6Admission and IPv6Rejection and hands that to the V23toV20 CIPFiltering converter.
' ConvertList copies one address range at a time for it.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V60toV20.Admin
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : CIPFilteringデータオブジェクトの変換クラス
    '
    '## 備考      :
    '++++++++++++++++++++++++++++++++++++++
    Public Class CIPv6Filtering

        '******************************************
        '機能      : V60→V20の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' The intermediate object is of the V23 type; the final V23toV20 step turns it into
            ' the V20 form.
            Dim _v20 As New bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            With _v20
                ' The source's IPv6Admission fills the plain Admission section, so the IPv6
                ' admission rules go where the V23 object keeps its admission rules.
                With .Admission
                    .IsEnable = source.IPv6Admission.IsEnable
                    ' Ranges are appended in source order. For example, two source ranges run the
                    ' loop with i = 0 and i = 1. An empty source list gives an upper bound of -1,
                    ' so nothing is added.
                    For i = 0 To source.IPv6Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Admission.AddressRangeList(i)))
                    Next
                End With

                ' The same mapping applies to the rejection rules, reusing i as the loop counter.
                With .Rejection
                    .IsEnable = source.IPv6Rejection.IsEnable
                    For i = 0 To source.IPv6Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.IPv6Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            ' The caller's dest goes only to this final step, together with the hand-built V23
            ' object; its result is returned unchanged.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(_v20, dest)

        End Function

        '******************************************
        '機能      : IPアドレス範囲リストのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Index, StartAddress and EndAddress are copied field by field into a new V23 range.
            ' The address values are taken as they are, with no format check.
            Dim _v20 As New bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With _v20
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return _v20

        End Function

    End Class
End Namespace
