' Copies IP filtering settings from the v3.2 admin objects into the v6.13 ones. ConvertItem sets
' the Admission and Rejection enable flags and hands each address range to ConvertList.
' ConvertList builds a new v6.13 range object from the source's index, start address and end
' address.
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.AdminSetting.Network.Parameter

Namespace V32toV613.Admin

    Public Class CIPFiltering

        '''<summary>IPFilteringクラスをv4.0DataObjectに移送します。</summary>
        '''<param name="source">V3.0IP Filteringクラス設定</param>
        '''<returns>v4.0のIPFilteringデータ構造へ移送したデータを返します。</returns>
        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering

            Dim _CIPFiltering As v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            Dim _CIntCounter As Integer = 0
            '移送先が未設定の場合はメモリ確保
            If dest Is Nothing Then
                dest = New v4.DataObjectV613.Device.AdminSetting.Network.CIPFiltering
            End If
            _CIPFiltering = dest

            With _CIPFiltering
                'Admission設定
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    '許可データ設定
                    For _CIntCounter = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended to the destination's existing list in source order,
                        ' and the list is not cleared first. A destination that already holds
                        ' ranges therefore ends up with both its old entries and the new ones.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(_CIntCounter)))
                    Next
                End With

                'Rejection設定
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    '拒否データ設定
                    For _CIntCounter = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' Rejected ranges follow the same append-only pattern, so an empty source
                        ' list leaves the destination list unchanged.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(_CIntCounter)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        ''' Each call returns a fresh object, so the destination never shares range instances with
        ''' the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim _CFilteringAddressRange As New v4.DataObjectV613.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With _CFilteringAddressRange
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With

            Return _CFilteringAddressRange

        End Function

    End Class
End Namespace
