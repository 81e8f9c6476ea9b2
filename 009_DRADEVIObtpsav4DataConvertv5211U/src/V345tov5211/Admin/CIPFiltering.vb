' Converts V345 IP filtering settings to V5211. The admission side and the rejection side each
' have their enable flag copied, and every address range is converted by ConvertList and appended.
' ConvertItem fills a destination the caller supplies, or creates one when dest is Nothing, and
' returns it.
Imports DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211
Namespace V345tov5211.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' 1=>1の項目を変換する
        ''' </summary>
        ''' <param name="source">変換元となる情報</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As V345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V5211.Device.AdminSetting.Network.CIPFiltering) As V5211.Device.AdminSetting.Network.CIPFiltering
            ' Shared by both range loops. A side with zero ranges runs its loop zero times,
            ' because the bound becomes -1.
            Dim i As Integer = 0

            If dest Is Nothing Then

                dest = New V5211.Device.AdminSetting.Network.CIPFiltering()

            End If

            With dest

                'Start Issue 00005213 2011/01/27
                '項目追加に伴う処理の追加,Acceptable Addressesの処理に変更
                '設定 Status
                .Admission.IsEnable = source.Admission.IsEnable
                'アドレス範囲
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended rather than replaced, so ranges already in a supplied
                    ' dest stay in front of the converted ones. For example, two existing ranges
                    ' plus three source ranges give five.
                    .Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
                'Start Issue 00005213 2011/01/27
                '項目追加に伴う処理の追加,Unacceptable Addressesの処理に変更
                '阻止 Status
                .Rejection.IsEnable = source.Rejection.IsEnable
                '阻止 Address
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' The rejection side follows the same append rule as the admission side, with
                    ' its own source list.
                    .Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
            ' Returns the same object that dest refers to, whether the caller supplied it or it
            ' was created here.
            Return dest
        End Function
        ''' <summary>
        ''' 1=>1の項目を変換する
        ''' </summary>
        ''' <param name="sourceList">変換元となる情報</param>
        ''' <returns>変換先データ。新規にインスタンス</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As V345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '転送インスタンスを作成
            Dim res As New V5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call creates a new range, so the result never shares an object with the source.
            ' Index, StartAddress and EndAddress are copied as they are.
            With res
                'Start Issue 00005213 2011/01/27
                '項目追加に伴う処理の追加,Acceptable Addressesの処理に変更
                '追加

                .Index = sourceList.Index

                '開始アドレス
                .StartAddress = sourceList.StartAddress
                '終了アドレス
                .EndAddress = sourceList.EndAddress
                'End Issue 00005213 2011/01/27
            End With

            Return res
        End Function
    End Class

End Namespace
