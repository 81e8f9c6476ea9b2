' Converts V50 IP address filtering settings into a V612 object, handling the admission and
' rejection sides separately. Each side copies its enable flag and then each of its address ranges
' in index order. ConvertList turns each range into a new V612 range with the same index and the
' same start and end addresses.
Imports DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV50

Imports DestIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
Imports SourceIPFiltering = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
Imports DestParameter = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Imports SourceParameter = DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V50toV612.Admin
    ''' <summary>
    '''   管理者設定(IPFILTERING) CIPFiltering クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        '''   IPアドレスフィルタリング設定を dest オブジェクトに変換する
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As SourceIPFiltering, ByRef dest As DestIPFiltering) _
                                                  As DestIPFiltering
            Dim intCnt As Integer = 0

            ' A Nothing dest gets a new object, which is returned both as the result and through
            ' the ByRef argument.
            If (dest Is Nothing) Then
                dest = New DestIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended and the list is never cleared first, so entries already
                    ' in a passed-in dest stay ahead of the copied ones; an empty source list adds
                    ' nothing.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    ' The rejection side follows the same append rule, and it is independent of
                    ' the admission side, so both can be enabled together.
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        '''   リスト項目の変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As SourceParameter.CFilteringAddressRange) As DestParameter.CFilteringAddressRange
            ' Each range gets a fresh object, so the V612 list never holds the V50 range objects
            ' themselves.
            Dim dest As New DestParameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
