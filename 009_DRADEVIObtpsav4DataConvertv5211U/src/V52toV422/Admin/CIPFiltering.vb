' Copies IP filtering settings, both the admission side and the rejection side, into another
' filtering object. ConvertItem copies each side's enable flag and appends a fresh copy of every
' address range, built by ConvertList, which copies the index and the start and end addresses.
Namespace V52toV422.Admin
    Public Class CIPFiltering
        '2013.02.20 Add No.332のエラー修正
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering _
                 , ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

            Dim nCount As Integer = 0
            ' As in the address converters, a Nothing dest is replaced with a new object, which
            ' the ByRef parameter also hands back to the caller.
            If dest Is Nothing Then
                dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever dest already holds, not substituted for it.
                    ' Example: a dest with one admission range and a source with two ends up with
                    ' three. An empty source list runs the loop zero times (0 To -1).
                    For nCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Admission.AddressRangeList(nCount)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For nCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(CIPFiltering.ConvertList(source.Rejection.AddressRangeList(nCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                                              ) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Each range becomes a new object, so the copies are not shared with the source list.
            Dim destList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                     = New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList

        End Function
    End Class
End Namespace
