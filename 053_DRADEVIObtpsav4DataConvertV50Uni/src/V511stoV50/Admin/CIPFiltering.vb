' Converts IP filtering settings from V511s to V50. ConvertItem copies the on/off switch of the
' admission block and the rejection block. It passes each of their address ranges through
' ConvertList, which builds a new V50 range from the index, start address and end address.
Namespace V511stoV50.Admin
''' <remarks>GBL : N03J</remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' AdminSettingデータに対して、「IPフィルタリング」のコンバート処理
    ''' </summary>
    ''' <remarks>GBL : N03J</remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

        '定義：ループ添字
        Dim index As Integer = 0

        '********************「IPフィルタリング登録」のデータコピー処理 START**********************

        '「IPフィルタリング」が未生成時に、生成
        If dest Is Nothing Then
            ' A new object is made only when dest is Nothing; because dest is ByRef, the caller's
            ' variable then points at it.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        End If

        ' Both blocks follow the same steps: IsEnable is copied, then each source range is
        ' converted in order and added to the destination list. Ranges are added to whatever that
        ' list already holds, so a dest that already has entries, or a second call with the same
        ' dest, keeps the earlier entries ahead of the new ones.
        With dest

            '***「受信許可アドレス範囲」のデータ処理 START***
            With .Admission
                '「フィルタリン実行区分」の項目
                .IsEnable = source.Admission.IsEnable

                '「受信許可アドレス範囲」の項目

                'LIST数分、ループ
                For index = 0 To source.Admission.AddressRangeList.Count - 1

                    'sourceのList数分、Final/Masterの値をdestへ設定
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))

                Next
            End With
            '***「受信許可アドレス範囲」のデータ処理 END***

            '***「拒否アドレス範囲」のデータ処理　START***
            With .Rejection
                '「フィルタリン実行区分」の項目
                .IsEnable = source.Rejection.IsEnable

                '「拒否アドレス範囲」の項目

                'LIST数分、ループ
                For index = 0 To source.Rejection.AddressRangeList.Count - 1

                    'sourceのList数分、Final/Masterの値をdestへ設定
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))

                Next
            End With
            '***「拒否アドレス範囲」のデータ処理　END***

        End With
        '********************「IPフィルタリング登録」のデータコピー処理 END*************************

        Return dest

    End Function

    ''' <summary>
    ''' 「IPフィルタリング」の内、「受信許可アドレス範囲」と「拒否アドレス範囲」に関するデータコピー処理
    ''' </summary>
    ''' <remarks>GBL : N03J</remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' A new range object is made for every call, so the V50 lists never share range objects
        ' with the source.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        '********************「IPフィルタリング」コピー処理 START**********************

        With dest

            '「#」の項目
            .Index = sourceList.Index
            '「開始IPアドレス」の項目
            .StartAddress = sourceList.StartAddress
            '「終了IPアドレス」の項目
            .EndAddress = sourceList.EndAddress

        End With

        Return dest

        '********************「IPフィルタリング」コピー処理 END***********************
    End Function

End Class

End Namespace
