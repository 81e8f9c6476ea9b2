' Converts V32 IP filtering settings to the V31 types. ConvertItem copies the enable flags of the
' admission and rejection rules and rebuilds each address range through ConvertList, which copies
' Index, StartAddress and EndAddress into a new V31 range.
Imports V31Network = DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports V32Network = DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network

Namespace V32toV31.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' Creates dest only when Nothing is passed. Otherwise the ranges are appended, in source
        ''' order, after whatever entries dest's lists already hold, so an empty source list leaves
        ''' the matching dest list unchanged.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V32Network.CIPFiltering, ByRef dest As V31Network.CIPFiltering) As V31Network.CIPFiltering
            Dim index As Integer = 0

            If dest Is Nothing Then
                dest = New V31Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With ' Admission
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With ' Rejection
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Takes a single range, not a list, and returns a new V31 range on each call.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As V32Network.Parameter.CFilteringAddressRange) As V31Network.Parameter.CFilteringAddressRange
            Dim destList As New V31Network.Parameter.CFilteringAddressRange()

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
