' Converts V61 IP filtering settings to V611. The enable flags of the admission and rejection
' blocks are copied, and each address range is rebuilt through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V61toV611.Common.CCommon

Namespace V61toV611.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Ranges are appended, not replaced: if an existing dest is passed in, the entries already
        ''' in its lists remain ahead of the converted ones. An empty source list runs its loop zero
        ''' times.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim intCnt As Integer = 0
            'パラメータ情報設定
            If dest Is Nothing Then dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            With dest
                '許可アドレス範囲情報
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList.Item(intCnt)))
                    Next
                End With
                '拒否アドレス範囲情報
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList.Item(intCnt)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Creates a new V611 range with Index, StartAddress and EndAddress copied unchanged, so
        ''' the order and validity of the addresses are whatever the source holds.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'パラメータ情報設定
            ConvertList = New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With ConvertList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
        End Function
    End Class
End Namespace
