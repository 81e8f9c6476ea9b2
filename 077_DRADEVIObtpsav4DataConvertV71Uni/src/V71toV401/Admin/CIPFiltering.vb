' Copies the IP filtering lists for admission and rejection from the V71 network settings into the
' V401 ones. ConvertItem fills a caller-supplied or newly created V401 object. For each side it
' copies the enable switch and passes every address range through ConvertList. ConvertList builds
' a new V401 range with the same index, start address and end address.
Namespace V71toV401.Admin

    ''' <summary>
    ''' IPフィルタリング
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Network情報のコピー 管理/サービスモードコピー用
        ''' </summary>
        ''' <param name="source">コピー元</param>
        ''' <param name="dest">コピー先</param>
        ''' <remarks>Scheduleは行わない</remarks>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) _
        As DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' Because dest is ByRef, a new object created here is also handed back to the caller's
            ' variable, not only returned.
            If dest Is Nothing Then dest = New DataObjectV401.Device.AdminSetting.Network.CIPFiltering()

            With dest
                '○Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    '==============================
                    'AddressRangeListに関しては別途処理が必要
                    '==============================
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not replaced: if dest already holds two entries and
                        ' the source has three, the result holds five. An empty source list adds
                        ' nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                '○Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    '==============================
                    'AddressRangeListに関しては別途処理が必要
                    '==============================
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The same append rule as the admission list applies; the two lists are
                        ' converted independently of each other.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' 受付限定フィルター・受付拒否フィルター情報のDB情報をコピー
        ''' </summary>
        ''' <returns>受付限定フィルター・受付拒否フィルター情報のDBの項目</returns>
        Public Shared Function ConvertList( _
        ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                ' Index is copied as is rather than renumbered, so the V71 index values, gaps
                ' included, carry over unchanged.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
