' Copies the V54 network IP-filtering settings into a V611 object: an admission list and a
' rejection list, each with its own enable flag. ConvertItem creates the destination when the
' ByRef argument is Nothing and otherwise fills the existing one. ConvertList rebuilds each
' address range as a new V611 range, copying its index, start address and end address.
Option Strict On

Imports System

Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V54toV611.Common
Imports KmV61 = DRADEVIO.bt.psa.v4.dataObjectV611
Imports KmV54 = DRADEVIO.bt.psa.v4.dataObjectV54

Namespace V54toV611.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' アイテムごとに変換処理
        ''' </summary>
        Public Shared Function ConvertItem( _
                    ByVal source As KmV54.Device.AdminSetting.Network.CIPFiltering _
                    , ByRef dest As KmV61.Device.AdminSetting.Network.CIPFiltering _
                             ) As KmV61.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0
            If dest Is Nothing Then dest = New KmV61.Device.AdminSetting.Network.CIPFiltering

            With dest
                With .Admission
                    '事前準備
                    .IsEnable = source.Admission.IsEnable
                    'アイテムをコピー
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended after any already in dest's list, in source order.
                        ' For example, a dest that already holds one range and receives two source
                        ' ranges ends with three.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
                    Next
                End With

                With .Rejection
                    '事前準備
                    .IsEnable = source.Rejection.IsEnable
                    'アイテムをコピー
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection list is handled the same way as the admission list but
                        ' independently of it; a source list with zero entries adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' アイテムごとに変換処理
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal sourceList As KmV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                    ) As KmV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index is copied rather than renumbered, so each V611 range keeps its V54 index value
            ' even when dest already held ranges.
            Dim destList As New KmV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                'アイテムをコピー
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
