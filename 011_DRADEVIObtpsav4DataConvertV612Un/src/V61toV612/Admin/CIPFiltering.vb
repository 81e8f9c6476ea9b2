' Copies the IPv4 admission and rejection filter settings from the V61 network settings into a
' V612 object. ConvertItem sets each side's enable flag and appends one range per source range.
' Each range is built by ConvertList from its index and its start and end addresses.
Namespace V61toV612.Admin
    Public Class CIPFiltering
#Region "WaitConvert"
        Public Shared Function ConvertItem(ByVal source As DataObjectV61.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer

            ' Because dest is ByRef, a newly created object is also stored in the caller's
            ' variable.
            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                'IPv4 Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any that dest already holds rather than replacing
                    ' them. Converting onto the same dest twice leaves each range in the list
                    ' twice. An empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next i

                End With
                'IPv4 Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next i
                End With
            End With

            Return dest
        End Function


        ''' <summary>
        ''' Builds a new V612 range from a single V61 range, copying its Index, start address and
        ''' end address unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return dest
        End Function
#End Region

    End Class
End Namespace
