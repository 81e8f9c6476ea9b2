' Copies V34 IP filtering settings into a V40 object, covering the admission (permit) and
' rejection (deny) parts. For each part the IsEnable flag is copied, and every address range is
' rebuilt by ConvertList as a new V40 object carrying Index, StartAddress and EndAddress.
Namespace V34toV40.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' A Nothing dest is replaced by a new object, which the caller receives through the ByRef
    ''' parameter. Ranges are added after whatever dest's lists already contain, so repeated calls
    ''' on the same dest duplicate them. An empty source list leaves them unchanged.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
        Dim index As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV40.Device.AdminSetting.Network.CIPFiltering
        With dest
            'IP Filtering
            '許可設定
            With .Admission
                .IsEnable = source.Admission.IsEnable
                '取扱説明書OP-P009 P80   1〜64
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next index
            End With
            '拒否設定
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                '取扱説明書OP-P009 P80   1〜64
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next index
            End With
        End With
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim data As New DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With data
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress

        End With
        Return data
    End Function
End Class
End Namespace
