' Fills the IPv6 admission and rejection settings of a V6.1.2 IP filtering object directly from a
' V2.0 IP filtering object, without the staged converters. The V2.0 Admission and Rejection enable
' flags and address ranges are copied into IPv6Admission and IPv6Rejection.
Imports Mds = DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network

Namespace V20toV612.Admin
	Public Class CIPv6Filtering

        Public Shared Function ConvertItem( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
            ByRef dest As Mds.CIPFiltering _
            ) As Mds.CIPFiltering
            Dim i As Integer = 0

            ' 出力先が無ければ作成
            If dest Is Nothing Then
                ' dest is ByRef, so a freshly created object also becomes visible to the caller.
                dest = New Mds.CIPFiltering
            End If

            With dest
                ' IPv6Admission
                With .IPv6Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended and the list is not cleared first, so entries already in
                    ' dest stay. An empty source list gives zero iterations.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next i
                End With

                ' IPv6Rejection
                With .IPv6Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next i
                End With

            End With

            Return dest

        End Function

        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As Mds.Parameter.CFilteringAddressRange
            ' A new range is built on each call, copying only Index, StartAddress and EndAddress.
            Dim oDest As New Mds.Parameter.CFilteringAddressRange

            With oDest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return oDest

        End Function

    End Class
End Namespace
