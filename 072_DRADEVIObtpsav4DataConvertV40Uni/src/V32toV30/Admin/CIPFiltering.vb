' Copies IP filtering settings from V3.2 to V3.0 objects field by field, with no intermediate
' version. ConvertItem handles the admission and rejection sections the same way: it copies each
' enable flag and builds every address range with ConvertList.
Namespace V32toV30.Admin
#Region "TCPIPデータ(システム情報データ)"
    ''' <summary>
    ''' IPフィルタリングデータ変換クラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

#Region "フィールド"

#End Region

#Region "コンストラクタ"

#End Region

#Region "プロパティ"

#End Region

#Region "メソッド"

        ''' <summary>
        ''' データのセット
        ''' </summary>
        ''' <param name="source">設定データ</param>
        ''' <param name="dest">取得データ</param>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            ' An existing dest is filled in place, not replaced. Ranges are appended, so a dest
            ' that already holds 2 admission ranges ends with 5 after a source with 3.
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '許可IPアドレスパラメータ設定データのコピーを行う
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Runs zero times for an empty range list. Source order is kept as entries are
                    ' appended.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1 Step 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))

                    Next
                End With
                '拒否IPアドレスパラメータ設定データのコピーを行う
                With .Rejection
                    ' Rejection is handled exactly like admission, but into its own list.
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))

                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' IPフィルタリングパラメータ設定-データのセット
        ''' </summary>
        ''' <param name="sourceList">設定データ</param>
        ''' <returns>取得データ</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each call creates a new range object and copies the index and both end addresses, so
            ' source and result never share a range instance.
            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With
            Return destList
        End Function

#End Region

    End Class
#End Region

End Namespace
