' Converts v5.5 IP filtering settings into the v3.1 form. ConvertItem copies the enable switch of
' the admission (pattern A) and rejection (pattern B) settings. It then passes each address range
' through ConvertList, which copies its index and its start and end addresses into a new v3.1
' range object.
Imports DRADEVIO.bt.psa.v3

Namespace V55toV31.Admin
#Region "CIPFiltering"
    Public Class CIPFiltering
        Public Shared Function ConvertItem( _
                                ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DataObjectV31.Device.AdminSetting.Network.CIPFiltering

            '' ネットワーク情報
            Dim intCount As Integer = 0

            '' v3.1の設定が未生成の場合生成する
            If dest Is Nothing Then
                ' Creating dest when it is Nothing also updates the caller's variable, because
                ' dest is ByRef.
                dest = New DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                ''フィルタリング情報登録
                ''パターンA許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced, so calling this twice on the same dest
                    ' leaves duplicate ranges; an empty source list adds nothing.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        '' 暗黙に変換
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With
                ''パターンB拒否設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        '' 暗黙に変換
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With

            End With
            Return dest
        End Function
        Public Shared Function ConvertList( _
                                ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                ) As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange


            With destList
                '' IPフィルタリング範囲情報
                '' 0～8 index
                '' 開始IPアドレス範囲
                '' 終了IPアドレス範囲
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress


            End With

            Return destList

        End Function
    End Class
#End Region
End Namespace
