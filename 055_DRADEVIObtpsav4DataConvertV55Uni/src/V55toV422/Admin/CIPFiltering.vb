' Copies IP filtering settings from V55 to V422. ConvertItem fills a new or supplied V422 object
' with the enable flag and address ranges of both the admission and the rejection lists. It uses
' ConvertList to turn each V55 range into a new V422 range.
Namespace V55toV422.Admin
    Public Class CIPFiltering

        '<method summary>
        '指定された詳細情報を新たにコピーし、コピーした情報を返します。
        '<param Name="source">変換元のIPフィルタリング情報</param>
        'Return (CIPFiltering)：変換後のIPフィルタリング情報
        '<method summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV422.Device.AdminSetting.Network.CIPFiltering) As DataObjectV422.Device.AdminSetting.Network.CIPFiltering

            Dim intCnt As Integer = 0

            '変換先情報がない場合は新たに生成する
            If dest Is Nothing Then
                ' A newly created object is passed back through the ByRef dest and is also
                ' returned.
                dest = New DataObjectV422.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                'IPフィルタリング設定情報の生成
                '通信設定の実装：Admissionに設定する情報は、Source.Admissionにそのまま設定する
                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to the destination list without clearing it first, so a
                    ' supplied dest that already holds ranges keeps them ahead of the copied ones.
                    ' An empty source list adds nothing.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        'sourceのコレクションオブジェクトからコレクションに格納する
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    ' The rejection list follows the same rule: ranges are appended in source
                    ' order after any already present.
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        'sourceのコレクションオブジェクトからコレクションに格納する
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
                    Next
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                      As DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Index, start and end are copied unchanged into a new object, with no check that the
            ' start lies below the end.
            Dim ret As New DataObjectV422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With ret
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return ret

        End Function

    End Class
End Namespace
