' Converts the IPv4 IP-filtering settings from the DataObjectV55 admin model to DataObjectV421.
' ConvertItem copies the enable flags of the admission and rejection rules and converts each of
' their address ranges with ConvertList, which copies one range's index, start address and end
' address into a new object.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter

Namespace V55toV421.Admin
''' <summary>
''' Network CIPFiltering
''' </summary>
''' <remarks></remarks>
Public Class CIPFiltering

    ''' <summary>
    ''' Network CIPFilteringの変換
    ''' </summary>
    ''' <param name="source">変換元データ(V4.3.3.0)</param>
    ''' <param name="dest">変換先データ(V4.2.1.0)</param>
    ''' <returns>変換先データ(V4.2.1.0)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem( _
            ByVal source As DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As DataObjectV421.Device.AdminSetting.Network.CIPFiltering) As DataObjectV421.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer = 0

        ' dest is allocated only when Nothing. Otherwise the ranges are added to the lists dest
        ' already holds, so converting into a populated object keeps its existing ranges as well.
        If dest Is Nothing Then
            dest = New DataObjectV421.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '▼2009.08.03 変更
            '管理 - 装置設定 - ネットワーク(IPv4) - IPフィルタリング
            .Admission.IsEnable = source.Admission.IsEnable
            ' An empty source list runs this loop zero times; ranges are added in source order.
            For intIndex = 0 To (source.Admission.AddressRangeList.Count - 1)
                .Admission.AddressRangeList.Add _
                    (ConvertList(source.Admission.AddressRangeList(intIndex)))
            Next
            .Rejection.IsEnable = source.Rejection.IsEnable
            For intIndex = 0 To (source.Rejection.AddressRangeList.Count - 1)
                .Rejection.AddressRangeList.Add _
                    (ConvertList(source.Rejection.AddressRangeList(intIndex)))
            Next
            '▲2009.08.03 変更
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Network CFilteringAddressRange
    ''' </summary>
    ''' <remarks></remarks>
    Public Shared Function ConvertList( _
            ByVal sourceList As DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
    As DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destList As New DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            '▼2009.08.03 変更
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
            '▲2009.08.03 変更
        End With
        Return destList
    End Function

End Class
End Namespace
