' Copies V50 IP filtering settings into a V512s object. The settings are an admission rule and a
' rejection rule, each with an enable flag and a list of address ranges. ConvertItem maps each
' range through ConvertList, which copies the index, start address and end address into a new
' range object.
Imports DRADEVIO.bt.psa.v4


Namespace V50toV512s.Admin

Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering

        Dim addressRangeIndex As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV512s.Device.AdminSetting.Network.CIPFiltering

        With dest
            '***** Admission *****
            With .Admission

                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended to dest's existing lists, which are not cleared first, so a
                ' reused dest keeps its earlier ranges ahead of the new ones. An empty source list
                ' makes the loop run zero times and adds nothing.
                For addressRangeIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(addressRangeIndex)))
                Next

            End With

            '***** Rejection *****
            With .Rejection

                .IsEnable = source.Rejection.IsEnable

                For addressRangeIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(addressRangeIndex)))
                Next

            End With

        End With


        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                          ) As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim destList As New DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With


        Return destList

    End Function


End Class
End Namespace
