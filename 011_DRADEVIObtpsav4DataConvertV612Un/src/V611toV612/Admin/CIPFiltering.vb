' Copies the IP connection-filtering settings from V611 to V612. ConvertItem copies the enable
' flag of the admission and rejection filters, and ConvertList turns each source address range
' into a new V612 range object.
Namespace V611toV612.Admin
    Public Class CIPFiltering

#Region "パラメーターセット"
        ''' <summary>
        ''' dest is filled in place and also returned. Its Admission and Rejection objects must
        ''' already exist. Ranges are appended to the lists already in dest, not swapped in, so
        ''' calling this twice on the same dest lists each range twice.
        ''' </summary>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.CIPFiltering, _
                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) _
                                As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            '格納先がNULLの場合インスタンスを生成する
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                '接続フィルタリング許可
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source range list runs no iterations and leaves the destination
                    ' list as it was.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '接続フィルタリング拒否
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return (dest)
        End Function
#End Region

#Region "フィルタリング区分変換"
        ''' <summary>
        ''' Despite its parameter name, this converts a single range, not a list. Each call returns
        ''' a new object holding the source's index and its start and end addresses.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
#End Region
    End Class
End Namespace
