Namespace V71toV51.Admin
    ''' <summary>
    ''' Copies the V71 IP filtering settings into the V51 shape, keeping the admission and rejection
    ''' lists apart.
    ''' </summary>
    Public Class CIPFiltering

        '==============================================================================
        ''' <summary>
        ''' Convert
        ''' ConverList
        ''' </summary>
        ''' <param name="source">IPFilter Source</param>
        ''' <param name="dest">IPFilter Destination</param>
        ''' <remarks></remarks>
        '==============================================================================
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV51.Device.AdminSetting.Network.CIPFiltering) As DataObjectV51.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            'Create Dest Object
            If dest Is Nothing Then
                dest = New DataObjectV51.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                '---------------- Admission List ----------------
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended after any entries already in dest, and nothing is
                    ' cleared first. A filled dest keeps its old ranges. Source order is kept, and
                    ' an empty source list adds nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                '---------------- Rejection List ----------------
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With


            End With

            Return dest

        End Function

        '==============================================================================
        ''' <summary>
        ''' ConvertList
        ''' </summary>
        ''' <param name="sourceList">IPFilterList Source</param>
        ''' <returns>IPFilterList Dest</returns>
        ''' <remarks></remarks>
        '==============================================================================
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new V51 range is built on every call. Index, start and end address are copied
            ' unchanged, so the V71 index numbering carries over without renumbering.
            Dim destList As New DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class
End Namespace
