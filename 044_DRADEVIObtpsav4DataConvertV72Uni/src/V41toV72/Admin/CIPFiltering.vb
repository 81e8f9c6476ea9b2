Option Explicit On
Option Strict On
Imports OBJV41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports OBJV72 = DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network

Namespace V41toV72.Admin

#Region " CIPFilteringDetail "
    ''' <summary>
    ''' CIPFilteringDetail
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' Conversion Definition IPFiltering DV41 To DV72
        ''' </summary>
        ''' <param name="source">Definition Type:V41 IPFiltering Property</param>
        ''' <param name="dest">Definition Type:V72 IPFiltering Object</param>
        ''' <returns>Definition Type:V72 IPFiltering Object</returns>
        ''' <remarks>
        ''' <para>Argument Source Type is DV41.AdminSetting.Network.CIPFiltering</para>
        ''' <para>Argument Result Type is DV72.AdminSetting.Network.CIPFiltering</para>
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As OBJV41.CIPFiltering, ByRef dest As OBJV72.CIPFiltering) As OBJV72.CIPFiltering

            Dim indexRange As Integer = 0

            ' dest is ByRef, so an object built here is returned and also written back to the
            ' caller's variable.
            If (dest Is Nothing) Then
                dest = New OBJV72.CIPFiltering
            End If

            With dest

                '-------------------------------------------------------------------------------
                '2.(090) Admission
                '-------------------------------------------------------------------------------
                With .Admission
                    ' Admission and Rejection are converted independently. An empty source list
                    ' runs no iterations and leaves the dest list as it was.
                    .IsEnable = source.Admission.IsEnable
                    For indexRange = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Appends without clearing, so ranges already in a passed-in dest stay.
                        ' Converting into the same dest twice lists every range twice.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(indexRange)))
                    Next
                End With

                '-------------------------------------------------------------------------------
                '2.(091) Rejection
                '-------------------------------------------------------------------------------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For indexRange = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(indexRange)))
                    Next
                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Conversion Definition FilteringAddressRange DV41 To DV72
        ''' </summary>
        ''' <param name="sourceList">Definition Type:V41 FilteringAddressRange Property</param>
        ''' <returns>Definition Type:V72 FilteringAddressRange Object</returns>
        ''' <remarks>
        ''' <para>Argument Source Type is DV41.AdminSetting.Network.Parameter.CFilteringAddressRange</para>
        ''' <para>Result Type is DV72.AdminSetting.Network.Parameter.CFilteringAddressRange</para>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal sourceList As OBJV41.Parameter.CFilteringAddressRange) As OBJV72.Parameter.CFilteringAddressRange

            ' A new V72 range is made per item, so dest shares no range objects with the source.
            Dim addressRangeList As New OBJV72.Parameter.CFilteringAddressRange

            ' Index is copied as it is and not renumbered, so gaps or repeats in the source carry
            ' over.
            addressRangeList.Index = sourceList.Index
            addressRangeList.StartAddress = sourceList.StartAddress
            addressRangeList.EndAddress = sourceList.EndAddress

            Return addressRangeList

        End Function

    End Class
#End Region

End Namespace
