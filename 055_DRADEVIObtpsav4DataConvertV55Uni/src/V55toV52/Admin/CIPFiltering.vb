' Converts V55 IP filtering settings into V52 form. ConvertItem fills the admission and rejection
' halves the same way: it copies each IsEnable flag and turns every address range into a new V52
' range with ConvertList, which copies the range's index, start address and end address.
Imports xmlSerialization = System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace V55toV52.Admin
#Region "CIPFiltering"
    Public Class CIPFiltering
        ''' <summary>
        ''' When dest is Nothing, a new object is created, and because dest is ByRef the caller's
        ''' variable is set to it; the same object is returned.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            If (dest Is Nothing) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order after any ranges dest already holds.
                    ' Nothing is cleared first, so calling this twice on one dest adds the ranges
                    ' twice.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        ' The rejection ranges follow the same append rule as the admission
                        ' ranges, into their own list.
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(index)))
                    Next
                End With
            End With

            Return dest

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim result As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return result

        End Function

    End Class
#End Region

End Namespace
