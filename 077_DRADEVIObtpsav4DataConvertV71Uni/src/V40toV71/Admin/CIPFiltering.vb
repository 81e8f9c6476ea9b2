' Copies IP filtering settings from the V40 data object to the V71 one, handling the admission and
' rejection lists the same way: each V40 address range is turned into a new V71 range by
' ConvertList and appended to the destination list.
Namespace V40toV71.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' 項目の移動
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As DataObjectV71.Device.AdminSetting.Network.CIPFiltering) As DataObjectV71.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        ' Ranges are appended to the destination's existing lists rather than replacing them, so
        ' converting into an already filled dest keeps its old ranges and can repeat them.
        If dest Is Nothing Then dest = New DataObjectV71.Device.AdminSetting.Network.CIPFiltering
        With dest
            '許可フィルタリング
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            '拒否フィルタリング
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With
        Return dest
    End Function

    ''' <summary>IPアドレス項目を移動する</summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call creates a separate V71 range copying Index, StartAddress and EndAddress, so
        ' the destination list never shares range objects with the source.
        Dim CFilteringAddressRange As New DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With CFilteringAddressRange
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
            Return CFilteringAddressRange
        End With

    End Function
End Class
End Namespace
