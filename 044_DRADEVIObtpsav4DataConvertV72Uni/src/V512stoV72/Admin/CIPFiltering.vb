' Carries IP filtering settings from the 5.12S admin network object to the 7.2 one. The admission
' and rejection sections each copy their enable switch and append a converted copy of every
' address range, and ConvertList does the per-range copy.
Option Strict On
Option Explicit On

Namespace V512stoV72.Admin
    ''' <summary>IP Filteringを格納するクラス</summary>
    Public Class CIPFiltering

        ''' <summary>項目単位の変換を行うファンクション</summary>
        ''' <param name="source">元データ</param>
        ''' <param name="dest">先データ</param>
        Public Shared Function ConvertItem(source As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            Dim intCt As Integer = 0

            ' A dest passed in is reused, so any ranges already in its lists stay and the source
            ' ranges are appended after them.
            If dest Is Nothing Then
                dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                '許可IPアドレス
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list makes the loop bound -1, so nothing is added; the
                    ' ranges that are added keep their source order.
                    For intCt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCt)))
                    Next
                End With

                '拒否IPアドレス
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCt)))
                    Next
                End With

            End With
            Return dest
        End Function

        ''' <summary>IPアドレスリストの変換を行うファンクション</summary>
        ''' <param name="sourceList">作成元（5.12版）リスト</param>
        Public Shared Function ConvertList(sourceList As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new 7.2 object with its Index and its start and end addresses
            ' copied unchanged.
            Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {
                                .Index = sourceList.Index, _
                                .StartAddress = sourceList.StartAddress, _
                                .EndAddress = sourceList.EndAddress}
        End Function
    End Class

End Namespace
