' Copies V63 IP filtering settings, made of an admission list and a rejection list of address
' ranges, into a V64 object. ConvertItem sets each list's enable flag and appends one V64 range
' per source range through ConvertList, which copies the index, start address and end address.
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter

Namespace V63toV64.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV63.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV64.Device.AdminSetting.Network.CIPFiltering) As DataObjectV64.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0
            ' Because dest is ByRef, a newly created object is also handed back through the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV64.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                '承認リストの設定を行う
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the existing list, so a reused dest that already
                    ' holds ranges ends up with both the old and the new entries. An empty source
                    ' list adds nothing, because the loop runs from 0 to -1.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With
                '拒否リストの設定を行う
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With


            Return dest

        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange

            Dim destList As New CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With


            Return destList
        End Function
    End Class
End Namespace
