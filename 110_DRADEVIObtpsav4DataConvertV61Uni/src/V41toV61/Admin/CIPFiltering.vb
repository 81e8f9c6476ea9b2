' Converts the V41 network IP filtering settings to V61. ConvertItem copies the enable switch and
' the address ranges for both the admission side and the rejection side. It hands each range to
' ConvertList, which builds one V61 range from one V41 range.
Namespace V41toV61.Admin
    Public Class CIPFiltering
        '-------------------------
        'ConvertItem

        '--<説明>----------------
        'ネットワークフィルタリングを変換
        'FilteringAddressRangeの変換を考慮しながらConvertを作成する
        '---------------11/02/10
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering) _
        As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A caller may pass an existing object to fill, and a new one is created only when
            ' none is given; because dest is ByRef, the caller's variable then refers to the new
            ' object as well.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '許可するIPアドレス範囲側
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended rather than replaced, so a dest that already holds
                    ' ranges ends with those followed by the converted ones; an empty source list
                    ' adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                '拒否するIPアドレス範囲側
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With
            Return dest
        End Function
        'Add 11/02/14
        '-------------------------
        'ConvertList

        '--<説明>----------------
        'ConvertItemの子処理
        '---------------11/02/14
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            ' Each call returns a new range object with the same index and the same start and end
            ' addresses as the single source range it is given.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
