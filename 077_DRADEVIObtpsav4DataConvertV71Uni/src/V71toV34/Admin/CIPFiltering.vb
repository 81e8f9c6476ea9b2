' Copies V71 IP filtering settings into the V34 model. ConvertItem fills the admission and
' rejection halves the same way: it copies each IsEnable flag and converts every address range
' through ConvertList. ConvertList builds a new V34 range from the source's index and its start
' and end addresses.
Namespace V71toV34.Admin
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            ' A passed-in dest is updated in place, and its range lists are added to without being
            ' cleared first. Converting into the same dest twice therefore lists each range twice.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable
                    ' An empty source list makes the loop run zero times, because the range is 0
                    ' To -1.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next index

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next index

                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest

                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest

        End Function


    End Class
End Namespace
