Imports DRADEVIO.bt.psa.v4.DataObjectV5211

Namespace v5211toV30.Admin

    ''' <summary>
    ''' The "CIPFiltering" class as data conversion.
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' The method is used to convert definition list.
        ''' </summary>
        ''' <param name="source">It is specified the "CIPFiltering" objet as conversion source.</param>
        ''' <param name="dest">It is specified the "CIPFiltering" objet as conversion result.</param>
        ''' <returns>The CIPFiltering" objet.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' When dest is Nothing, a new object is created and handed back through the ByRef
            ' parameter as well as the return value. Otherwise the caller's object is filled in
            ' place.
            Dim index As Integer = 0
            If dest Is Nothing Then
                dest = New v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    '******Admission******
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, never replaced, so converting twice into the same dest
                    ' duplicates every range. An empty source list adds nothing. Admission must
                    ' not be Nothing on either side.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                '******Rejection******
                With .Rejection
                    ' Rejection is copied independently of Admission, so one can be enabled while
                    ' the other is not.
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' The method is used to convert definition list.
        ''' </summary>
        ''' <param name="sourceList">It is specified list of "v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange" objet as conversion source.</param>
        ''' <returns>The list of "v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange" objet.</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim destList As New v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                ' Index is copied as it stands rather than renumbered, so range numbering follows
                ' the source, not the order of the destination list.
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function

    End Class

End Namespace
