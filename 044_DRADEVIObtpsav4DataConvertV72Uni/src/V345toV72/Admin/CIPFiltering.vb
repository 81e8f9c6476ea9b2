' Converts V345 IP filtering settings to V72. ConvertItem copies the enable switch of the
' admission and rejection sides and passes each of their address ranges through ConvertList, which
' builds one V72 range from its index, start address and end address.
Namespace V345toV72.Admin
''' <summary>
''' IPフィルタ設定 コンバータ
''' </summary>
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

        Dim nIndex As Integer = 0
        
        '準備
        If dest Is Nothing Then
            ' A new instance is created only when dest is Nothing, and because dest is ByRef the
            ' caller's variable receives it too.
            dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
        End If
        
        '実行
        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' Ranges are appended after whatever dest already holds rather than replacing it,
                ' and an empty source list adds nothing.
                For nIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(nIndex)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For nIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(nIndex)))
                Next
            End With
        End With
        
        '終了
        Return dest
    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        dest.Index = sourceList.Index
        dest.StartAddress = sourceList.StartAddress
        dest.EndAddress = sourceList.EndAddress

        Return dest
    End Function


End Class
End Namespace
