' Converts the V53 IP address filtering settings, an admission list and a rejection list, into the
' V72 form. ConvertItem copies each list's enable switch and passes every address range through
' ConvertList, which builds a new V72 range from the index and the start and end addresses.
Namespace V53toV72.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' IP アドレスフィルタリングの設定
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            ' Creates dest when it is Nothing and returns it. Ranges are appended to whatever
            ' dest's lists already hold, since nothing is cleared first, and an empty source list
            ' adds none.
            Dim index As Integer = 0

            '-- 引数がNothingの場合、オブジェクトを生成
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
            End If
            ' p is only a shorter name for dest, and both refer to the same object.
            Dim p As DataObjectV72.Device.AdminSetting.Network.CIPFiltering = dest

            '-- 受信許可、拒否の設定が同じため
            With p.Admission
                .IsEnable = source.Admission.IsEnable
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With

            With p.Rejection
                .IsEnable = source.Rejection.IsEnable
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Builds a separate V72 range so that the result shares no range object with the V53
            ' settings. Index, StartAddress and EndAddress are copied as they are.
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
        End Function
    End Class

End Namespace
