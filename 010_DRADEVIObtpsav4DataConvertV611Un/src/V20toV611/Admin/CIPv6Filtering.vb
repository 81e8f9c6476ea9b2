' Fills the IPv6 admission and rejection parts of a 6.11 filtering object directly from a 2020
' filtering object, without a chain of intermediate versions. ConvertItem copies each IsEnable
' flag, then walks the source address-range lists. It turns each entry into a new 6.11 range
' through ConvertList, which copies the index and the start and end addresses.
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV611.Admin
    ''' <summary>
    ''' IPv6フィルタリング
    ''' </summary>
    ''' <remarks>V20toV611</remarks>
    Public Class CIPv6Filtering
        ''' <summary>
        ''' IPv6フィルタリング
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <param name="dest">変換後オブジェクト</param>
        ''' <remarks>既存のオブジェクトを使用する場合以外に初期化可能な細かい指定項目がある場合は編集して対応してください</remarks>
        Public Shared Shadows Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
            Dim itemIdx As Integer = 0

            ' A caller may pass Nothing. Because dest is ByRef, the new object also becomes the
            ' caller's variable.
            If IsNothing(dest) Then
                dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                'IPv6アドミッション
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable

                    'リストコピー
                    For itemIdx = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Entries are added to the list dest already holds, and it is not cleared
                        ' first. An empty source list gives Count - 1 = -1, so the loop body never
                        ' runs.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(itemIdx)))

                    Next

                End With


                'IPv6リジェクション
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable

                    'リストコピー
                    For itemIdx = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The same appending copy for the rejection list. itemIdx is reused after
                        ' the admission loop.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(itemIdx)))
                    Next

                End With

            End With
            Return dest
        End Function
        ''' <summary>
        ''' IPフィルタリングリスト⇒IPフィルタリングリスト情報クラス
        ''' </summary>
        ''' <param name="source">変換前オブジェクト</param>
        ''' <returns>変換後オブジェクト(UnityV6用)</returns>
        ''' <remarks>既存のオブジェクトを使用する場合以外に初期化可能な細かい指定項目がある場合は編集して対応してください</remarks>
        Public Shared Shadows Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range is created on every call, so no two list entries share an object.
            Dim dest As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = source.Index

                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress

            End With
            Return dest
        End Function
    End Class
End Namespace
