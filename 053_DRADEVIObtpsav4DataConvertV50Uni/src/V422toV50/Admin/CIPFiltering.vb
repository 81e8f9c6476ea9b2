' Copies a V422 IP-filtering setting into a V50 one. The admission and rejection sections each
' receive their enable flag and their address ranges, and ConvertList rebuilds each range as a new
' V50 object holding index, start and end address.
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50

Namespace V422toV50.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' dest is ByRef. When it is Nothing, a new object is created and handed back to the
        ''' caller. When one is passed in, ranges are appended to its existing lists rather than
        ''' replacing them, so converting twice into the same dest lists each range twice.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V422.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V50.Device.AdminSetting.Network.CIPFiltering) As V50.Device.AdminSetting.Network.CIPFiltering
            Dim intIdx As Integer = 0
            If dest Is Nothing Then
                dest = New V50.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For intIdx = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIdx)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIdx = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIdx)))
                    Next
                End With

            End With

            Return dest


        End Function

        ''' <summary>
        ''' Builds a new V50 range object on every call, so source and destination never share a
        ''' range object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V422.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New V50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class

End Namespace
