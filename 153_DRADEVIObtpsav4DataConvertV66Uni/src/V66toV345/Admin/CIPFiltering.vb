' Converts V66 IP address filtering settings, which consist of an admission list and a rejection
' list of address ranges, into their V345 form. ConvertItem copies each list's enable switch and
' appends every range converted by ConvertList. ConvertList builds a new V345 range from the
' source range's index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter

Namespace V66toV345.Admin

    ''' -------------------------------------------------------------------------------------------------
    ''' <summary>
    '''     IP アドレス フィルタリング設定をV345へ変換します
    ''' </summary>
    ''' -------------------------------------------------------------------------------------------------
    Public Class CIPFiltering
        ''' -------------------------------------------------------------------------------------------------
        ''' <summary>
        '''     IP アドレス フィルタリング設定をV345へ変換します
        ''' </summary>
        ''' <param name="source">V345へ変換する IP アドレス フィルタリング設定</param>
        ''' <returns>V345の IP アドレス フィルタリング設定オブジェクト</returns>
        ''' -------------------------------------------------------------------------------------------------
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering,
                                           ByRef dest As DataObjectV345.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0
            'V345用のオブジェクトインスタンスを作成します
            If dest Is Nothing Then dest = New DataObjectV345.Device.AdminSetting.Network.CIPFiltering

            ' When dest is passed in, its Admission and Rejection objects must already exist.
            ' Their range lists are appended to rather than cleared, so existing ranges stay ahead
            ' of the copied ones, and calling twice with the same dest lists each range twice.
            With dest
                'プロパティを転送
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list gives a loop of 0 To -1, so the body never runs. Ranges
                    ' are appended in source order.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest

        End Function
        Public Shared Function ConvertList(sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim aNewList As New DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With aNewList
                ' Index is copied as is rather than renumbered, so any gaps or repeats in the
                ' source indexes carry over.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return aNewList
        End Function

    End Class
End Namespace
