' Copies V55 IP address filtering settings into the V611 form. The copy covers the enable flag and
' address ranges of both the admission and rejection lists. ConvertItem fills a given or newly
' created destination. It calls ConvertList once per range, and each call builds a separate V611
' range object carrying the index, start and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV611
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.Common

Namespace V55toV611.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' IP アドレスフィルタリング
    ''' </summary>
    ''' <param name="source">変換元CIPFiltering</param>
    ''' <param name="dest">変換後CIPFiltering</param>
    ''' <returns> IP アドレスフィルタリング</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertItem(ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                          ByRef dest As DataObjectV611.Device.AdminSetting.Network.CIPFiltering) As DataObjectV611.Device.AdminSetting.Network.CIPFiltering
        ' When dest is Nothing a new object is created; because dest is ByRef, the caller then
        ' sees it too.
        If IsNothing(dest) = True Then
            dest = New DataObjectV611.Device.AdminSetting.Network.CIPFiltering()
        End If
        With dest
            ' 接続許可
            With .Admission
                .IsEnable = source.Admission.IsEnable

                Dim i As Integer = 0
                ' Ranges are appended without clearing, so ranges already in dest stay ahead of
                ' the copied ones; an empty source list runs 0 To -1 and adds nothing.
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                Next
            End With

            ' 接続拒否
            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                Dim i As Integer = 0
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' IP アドレスフィルタリング-アドレスレンジ
    ''' </summary>
    ''' <param name="sourceList">変換元CFilteringAddressRange</param>
    ''' <returns>変換後CFilteringAddressRange</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvertList(ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' A separate V611 range object is made for every source range, and only Index,
        ' StartAddress and EndAddress are carried over.
        Dim destList As New DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            ' アドレスレンジ
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function

End Class
End Namespace
