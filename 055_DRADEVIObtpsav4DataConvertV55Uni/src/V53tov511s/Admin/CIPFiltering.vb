' Converts V53 IP filtering settings into V511s form. ConvertItem copies the enable flag of both
' the admission and the rejection side and rebuilds each of their address ranges through
' ConvertList, appending them to the destination lists.
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace V53tov511s.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
            Dim intCount As Integer = 0


            ' A supplied dest is reused: converted ranges are appended to its existing lists, so
            ' ranges already there stay. A dest holding 2 admission ranges plus 3 source ranges
            ' ends with 5.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' With an empty source list the loop 0 To -1 runs no iteration and the
                    ' destination list is left as it was.
                    For intCount = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCount)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCount)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each call yields a new range object, so destination ranges are never the source's
            ' own objects; the three values pass unchanged.
            Dim list As New DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With list
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return list
        End Function
    End Class
End Namespace
