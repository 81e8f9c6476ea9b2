' Converts IP filtering settings from V521 to V53 for both the admission part and the rejection
' part. ConvertItem sets each part's enable flag and appends each source address range, which
' ConvertList turns into a new V53 range with the same index, start address and end address.
Namespace V521toV53.Admin
Public Class CIPFiltering

    '--------------------------------------------------------
    '　機能：コードデータ変換処理
    '　引数：変換元データ
    '　戻値：変換されたデータ
    '--------------------------------------------------------
    Public Shared Function ConvertItem(ByVal source As DataObjectV521.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        '-------------------------------
        '変換先データ（管理者設定）宣言
        '-------------------------------
        Dim destItem As DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        Dim intIndex As Integer = 0

        '変換先データ（対象ファンクション設定）に設定
        If dest Is Nothing Then
            ' dest is ByRef, so when it was Nothing the caller's variable ends up pointing at this
            ' newly created object.
            dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
        End If
        destItem = dest

        'アドミッション
        With destItem.Admission
            .IsEnable = source.Admission.IsEnable
            ' Converted ranges are added after any already present in dest and keep source order;
            ' a source list with no ranges adds nothing.
            For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
            Next
        End With

        'リジェクション
        With destItem.Rejection
            .IsEnable = source.Rejection.IsEnable
            For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
            Next
        End With

        Return dest
    End Function

    ''' <summary>
    ''' A new range object is created on every call, so later changes to the result do not reach the
    ''' source range.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        '変換先のリストを生成
        Dim result As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With result

            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result
    End Function

End Class
End Namespace
