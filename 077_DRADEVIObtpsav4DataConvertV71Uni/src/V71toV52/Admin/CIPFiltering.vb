' Converts a V71 IP filtering setting into its V52 form. ConvertItem fills the permit (Admission)
' and deny (Rejection) halves separately. For each half it copies the enable flag and passes every
' address range through ConvertList, which copies the index and the start and end addresses.
Namespace V71toV52.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' UnityObjectからV5.21.5への変換インターフェース
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                                 ByRef dest As DataObjectV52.Device.AdminSetting.Network.CIPFiltering) As DataObjectV52.Device.AdminSetting.Network.CIPFiltering

        Dim intCount As Integer = 0

        ' Because dest is ByRef, a Nothing argument is replaced and the caller's variable also
        ' receives the new object.
        If (dest Is Nothing) Then
            dest = New DataObjectV52.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            ' 通信許可アドレスの設定
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' ループ数（フィルタリングに登録された件数-1（配列は０始まり）だけ繰り返す）
                For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended rather than assigned, so any ranges already in a
                    ' supplied dest stay ahead of the converted ones; an empty source list adds
                    ' nothing.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                Next
            End With

            ' 通信拒否アドレスの設定
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                ' ループ数（フィルタリングに登録された件数-1（配列は０始まり）だけ繰り返す）
                For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' 変換元のリストデータからの変換（通信許可・通信拒否によらず同一形式なため両方で使用する）
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換後</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
          As DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' A new range is built on each call, so the V52 result shares no range object with the
        ' source.
        Dim p_Result As New DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With p_Result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return p_Result
    End Function

End Class
End Namespace
