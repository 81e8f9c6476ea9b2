' Converts a V34 IP address filtering setting into its V50 form. ConvertItem copies the enabled
' flags of the admission and rejection sections and builds each address range through ConvertList,
' which makes a new V50 range object per source range. When no destination is given, a new one is
' created, and the same object is both returned and written back through the ByRef argument.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common

Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace V34toV50.Admin
    ''' <summary>
    ''' 管理者設定 ＩＰアドレスフィルタリングの変換処理
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' ＩＰアドレスフィルタリングを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <param name="dest">変換先【省略可】</param>
        ''' <returns>変換後</returns>
        ''' <remarks>変換先なしの場合は新たに生成します。</remarks>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering, _
                                    Optional ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering = Nothing) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' One counter serves both loops, which is fine because each loop resets it to zero.
            Dim i As Integer = 0

            'nullと相互の比較は認められていない
            If (dest Is Nothing) Then dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            With dest
                '【許可】
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Converted ranges are appended to dest's existing list, which is not cleared,
                    ' so ranges already on a supplied dest stay ahead of the source ranges. An
                    ' empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                '【拒否】
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' ＩＰアドレスフィルタリング 許可・拒否・取得リストを変換する
        ''' </summary>
        ''' <param name="source">変換元</param>
        ''' <returns>変換後</returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Every call creates a new range, so source and destination never share a range
            ' object. Index and both addresses are copied unchanged, with no check that the start
            ' comes before the end.
            Dim ret As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With ret
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return ret
        End Function

    End Class
End Namespace
