' Copies a V34 IP filtering configuration into the V55 model. ConvertItem copies the enable
' switches of the admission and rejection sides and hands each address range of both sides to
' ConvertList, which builds a new V55 range from the source Index, StartAddress and EndAddress.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network

Namespace V34toV55.Admin
    ''' <summary>
    ''' IPアドレスによる接続の許可・拒否 (Filtering)をコピーする
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' IPFiltering ノードをコピーする。
        ''' </summary>
        ''' <param name="source">機器設定</param>
        ''' <param name="dest">情報蔵</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            ' A Nothing dest is replaced by a new instance, which the caller also receives through
            ' ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                '接続を許可する
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    '許可するアドレス範囲
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended, not substituted. A reused dest keeps its earlier
                        ' ranges, and the copies follow them in source order; an empty source list
                        ' adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                '接続を拒否する
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    '拒否するアドレス範囲
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection side follows the same rule; for example, a source with 2
                        ' rejection ranges copied into a dest that already holds 1 leaves 3.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' 個別要素AddressRangeをコピー
        ''' </summary>
        ''' <param name="source">機器設定</param>
        ''' <returns>情報蔵</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                                As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call creates a new range object, so the V55 lists never hold the V34 range
            ' instances themselves.
            Dim dest As New DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With dest
                .Index = source.Index                       'INDEX
                .StartAddress = source.StartAddress         '開始IPアドレス
                .EndAddress = source.EndAddress             '終了IPアドレス
            End With
            Return dest

        End Function
    End Class

End Namespace
