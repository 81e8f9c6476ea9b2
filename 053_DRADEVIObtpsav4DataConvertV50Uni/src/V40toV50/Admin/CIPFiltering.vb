' Converts V40 IP filtering settings into V50 ones. ConvertItem copies the enable switch of the
' admission and rejection settings and feeds each V40 address range through ConvertList, which
' builds a new V50 range from its index, start address and end address.
Option Strict On
Option Explicit On 

Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V40toV50.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem( _
            ByVal source As V40.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As V50.Device.AdminSetting.Network.CIPFiltering) As V50.Device.AdminSetting.Network.CIPFiltering

            Dim intTempId As Integer = 0

            If dest Is Nothing Then
                dest = New V50.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                ' ローカルIP アドレス フィルタリング用 パラメータ設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    '登録外拒否 アドレス（IPv4）
                    For intTempId = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended in source order to the list dest already has.
                        ' Nothing is cleared first, so converting into a dest that already holds
                        ' ranges adds to them, and an empty source list adds none.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intTempId)))
                    Next
                End With

                ' ローカルIP アドレス フィルタリング用 パラメータ設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    '登録拒否 アドレス（IPv4）
                    For intTempId = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intTempId)))
                    Next
                End With

            End With
            Return dest

        End Function

        Public Shared Function ConvertList( _
            ByVal source As V40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new range object is built on each call, so the V50 list holds its own range
            ' objects, separate from the V40 ones.
            Dim filteringAddressRange As New V50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            With filteringAddressRange
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return filteringAddressRange
        End Function
    End Class
End Namespace
