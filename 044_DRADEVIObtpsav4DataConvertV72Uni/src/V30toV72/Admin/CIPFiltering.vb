' Converts V30 IP filtering settings to V72. The admission and rejection sections each copy their
' enable flag and rebuild their address-range list one entry at a time through ConvertList.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter

Namespace V30toV72.Admin
    ''' <summary>
    '''IP制限設定を変換するクラスです。
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        '''IP制限設定を変換します。
        ''' </summary>
        Shared Function ConvertItem(ByVal source As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                         ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            ' A missing dest is created and handed back to the caller through ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If


            With dest
                '許可設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to the destination's existing list in source order, so a
                    ' dest that already holds ranges keeps them and grows; an empty source list
                    ' adds nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                '拒否設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        '''施設制限設定の範囲設定リストを変換します。
        ''' </summary>
        Shared Function ConvertList(ByVal source As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' Each range becomes a new V72 object, with its index and its start and end addresses
            ' copied unchanged.
            Return New CFilteringAddressRange With {.Index = source.Index, .StartAddress = source.StartAddress, .EndAddress = source.EndAddress}
        End Function

    End Class
End Namespace
