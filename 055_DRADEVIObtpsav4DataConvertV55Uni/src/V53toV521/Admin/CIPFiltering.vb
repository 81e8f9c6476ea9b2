Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity.V53toV521.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network.Parameter

Namespace V53toV521.Admin

    ''' <summary>
    ''' Converts the IP filtering rules. The admission list and the rejection list are handled
    ''' separately, each with its own enable flag.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        '''  Convert of IP Filtering.
        ''' </summary>
        ''' <param name="source">The object of source IP Filtering.</param>
        ''' <param name="dest">The object of dest IP Filtering.</param> 
        ''' <returns>The object of dest IP Filtering.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV521.Device.AdminSetting.Network.CIPFiltering) As DataObjectV521.Device.AdminSetting.Network.CIPFiltering
            Dim address As Integer = 0
            If dest Is Nothing Then
                dest = New DataObjectV521.Device.AdminSetting.Network.CIPFiltering()
            End If

            ' Ranges are appended to dest's existing lists rather than replacing them. A reused
            ' dest must therefore start with empty lists, or it ends up holding both old and new
            ' ranges.
            With dest
                ' Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' When a source list is empty, only its enable flag is copied.
                    For address = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(address)))
                    Next
                End With

                ' Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For address = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(address)))
                    Next
                End With
            End With

            Return dest

        End Function

        ''' <summary>
        '''  Convert of IP Filtering.
        ''' </summary>
        ''' <param name="sourceList">The object of source IP Filtering.</param>
        ''' <returns>The object of dest IP Filtering.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Index and both addresses are copied unchanged, and nothing checks that the start
            ' address is at or below the end address.
            Dim SaveFrom As New DataObjectV521.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With SaveFrom
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return SaveFrom
        End Function

    End Class
End Namespace
