' Converts the IP address filtering settings from V66 to V30: the admission and rejection lists,
' each with an enable flag and address ranges. ConvertItem copies the flags and sends every range
' through ConvertList, which builds a new V30 range from the index and the start and end
' addresses.
Imports CCommonV30 = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV30.Common.CCommon

Namespace V66toV30.Admin
Public Class CIPFiltering

    'IPアドレスフィルタリングクラスを変換します。
    Public Shared Function ConvertItem(ByVal source As v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        Dim Idx As Integer
        'nothingならインスタンスを生成する
        If dest Is Nothing Then dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        With dest
            '受信許可アドレス
            With .Admission
                .IsEnable = source.Admission.IsEnable

                'アドレス範囲
                For Idx = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(Idx)))
                Next
            End With

            '受信拒否アドレス
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                'アドレス範囲
                For Idx = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(Idx)))
                Next
            End With
        End With

        Return dest

    End Function

    'IPアドレスフィルタリングアドレス範囲クラスを変換する
    Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        '変換先を作成
        ConvertList = New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With ConvertList
            ' Index is copied as it is, not renumbered by list position.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

    End Function

End Class
End Namespace
