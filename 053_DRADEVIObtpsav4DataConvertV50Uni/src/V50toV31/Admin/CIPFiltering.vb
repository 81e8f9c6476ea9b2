' Converts v5.0 IP filtering settings to v3.1. ConvertItem copies the enable flag of the admission
' and rejection rules and passes each address range through ConvertList, which builds a new v3.1
' range from its index, start address and end address.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV31.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV50
Imports DRADEVIO.bt.psa.v3.DataObjectV31
'V50-->V31変換
Namespace V50toV31.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリング変換
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering) _
                                As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' When dest is supplied, its Admission and Rejection objects and their range lists are
            ' used as they are, so they must already exist.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            End If

            ' Ranges are appended to dest's existing lists in source order and are never cleared
            ' first. Converting into a dest that already holds ranges, or converting twice,
            ' therefore leaves the old entries in front of the new ones.
            With dest

                '機能「許可」
                With .Admission

                    '使用の可否を設定
                    .IsEnable = source.Admission.IsEnable
                    'IPアドレスリスト数ループ
                    For i = 0 To source.Admission.AddressRangeList.Count - 1 'IPフィルタ追加
                        'インデックス、IPアドレス移行を移行
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '機能「却下」
                '使用の可否を設定
                With .Rejection
                    ' Rejection is handled the same way as Admission; an empty source list leaves
                    ' dest's list unchanged.
                    .IsEnable = source.Rejection.IsEnable
                    'IPアドレスリスト数ループ
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1 'IPフィルタ追加

                        'インデックス、IPアドレス移行を移行
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' IPフィルタリング(IPアドレス、インデックス)値の変換
        ''' </summary>
        ''' <param name="sourceList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Every call returns a new object, so the v3.1 lists never share range objects with
            ' the v5.0 source.
            Dim destList As New DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function

    End Class

End Namespace
