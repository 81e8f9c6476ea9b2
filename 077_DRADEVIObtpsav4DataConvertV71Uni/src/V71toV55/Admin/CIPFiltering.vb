' Converts V71 IP filtering settings into V55 ones. ConvertItem copies the enable flag of the
' admission and rejection sides. It also appends each source address range, converted by
' ConvertList, to the matching V55 list.
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter

Namespace V71toV55.Admin
''' <summary>
''' Converts V71 IP filtering settings, meaning the admission and rejection ranges, into the V55
''' model.
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' When dest is Nothing a new object is created, and because dest is ByRef it is handed back to
    ''' the caller's variable as well.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                                        Optional ByRef dest As DataObjectV55.Device.AdminSetting.Network.CIPFiltering = Nothing) As DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0

        If dest Is Nothing Then dest = New DataObjectV55.Device.AdminSetting.Network.CIPFiltering
        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are added to the list that dest already holds rather than replacing
                    ' it. Converting into a dest with 2 admission ranges from a source with 3
                    ' leaves 5.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

            'Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For i = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                Next
            End With
        End With

        Return dest

    End Function
    ''' <summary>
    ''' Despite its name this converts a single range, copying its index and its start and end
    ''' addresses as given.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        Dim result As New CFilteringAddressRange

        With result
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return result
    End Function
End Class
End Namespace
