' Fills the IPv6 admission and rejection filters of a V66 IP filtering object directly from a V20
' IP filtering object, without going through the intermediate version converters. ConvertItem
' copies each side's enable flag and turns every V20 address range into a new V66 range through
' ConvertList.
Namespace V20toV66.Admin
Public Class CIPv6Filtering

    ''' <summary>
    ''' IPv6フィルタリングの変換(IPv6用)
    ''' </summary>
    ''' <param name="source">コピー元(2.0)</param>
    ''' <param name="dest">コピー先(6.6)</param>
    ''' <returns>変換後の内容(6.6)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        'コピー先のインスタンスが存在しない場合
        If dest Is Nothing Then
            ' dest is ByRef, so an object created here is what the caller's variable holds
            ' afterwards.
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
#Region "IPv6フィルタリング"
            '-------------------------------
            '  IPv6フィルタリング
            '-------------------------------

#Region "IPv6受け入れ"
            '----------------------------
            '  IPv6受け入れ
            '----------------------------
            With .IPv6Admission
                'フィルタリング設定
                .IsEnable = source.Admission.IsEnable
                'IPアドレス範囲
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended, not replaced: entries already in dest's list stay. For
                    ' example, two V20 admission ranges added to a list that already holds one
                    ' range give three entries.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With
#End Region

#Region "IPv6拒否"
            '----------------------------
            '  IPv6拒否
            '----------------------------
            With .IPv6Rejection
                'フィルタリング設定
                .IsEnable = source.Rejection.IsEnable
                'IPアドレス範囲
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    ' Rejection ranges follow the same append rule and keep their V20 order.
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
#End Region
        End With
#End Region


        ' Only the IPv6 admission and rejection parts are written, so other members of dest keep
        ' their prior values.
        Return dest
    End Function


#Region "変換関数"

#Region "IPv4,6共通"
    ''' <summary>
    ''' IPフィルタリングのIPアドレス範囲コピー(IPv6用)
    ''' </summary>
    ''' <param name="source">コピー元(2.0)</param>
    ''' <returns>コピー先(6.6)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                    ) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' A new object is built on every call, so the V66 lists never share range instances with
        ' the V20 source.
        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            'インデックス
            .Index = source.Index
            '開始IPアドレス
            .StartAddress = source.StartAddress
            '終了IPアドレス
            .EndAddress = source.EndAddress
        End With

        Return dest
    End Function
#End Region

#End Region

End Class
End Namespace
