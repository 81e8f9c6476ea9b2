' Converts IP filtering settings from V53 to V52. ConvertItem copies the enable flag of the
' admission and rejection rules and builds each of their address ranges through ConvertList.
Namespace V53toV52.Admin

Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DataObjectV52.Device.AdminSetting.Network.CIPFiltering) _
                                            As DataObjectV52.Device.AdminSetting.Network.CIPFiltering

        Dim intLoop As Integer = 0

        ' When given Nothing a new settings object is created; otherwise the caller's object is
        ' filled and returned.
        If dest Is Nothing Then dest = New DataObjectV52.Device.AdminSetting.Network.CIPFiltering

        With dest

            ' アドミッション
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' アドミッション:アドレス範囲・リスト
                For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended and the list is never cleared first, so ranges already
                    ' in dest's list stay ahead of the converted ones. An empty source list adds
                    ' nothing.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                Next
            End With

            ' リジェクション
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                'リジェクション：アドレス範囲・リスト
                For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' The rejection list follows the same append rule and keeps source order.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                Next
            End With

        End With
        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call returns a new range object with the index and both end addresses unchanged, so
        ' dest shares no range objects with the source.
        Dim destList As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList

    End Function

End Class
End Namespace
