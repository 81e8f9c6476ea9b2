' Converts V40 IP filtering settings into the V34 shape. ConvertItem copies the enable flag of the
' admission and rejection sections and passes each address range to ConvertList, which copies one
' range into a new V34 object. Ranges keep their source order within each section.
Imports DRADEVIO.bt.psa.v3

Namespace V40toV34.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                               ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) _
                 As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0

        ' Because dest is ByRef, a Nothing dest is replaced by a new object that the caller's
        ' variable also receives.
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest

            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended, so any ranges already in dest stay ahead of the converted
                ' ones; an empty source list adds nothing.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next
            End With
        End With

        Return dest

    End Function

    ''' <summary>
    ''' Converts a single range by copying Index, StartAddress and EndAddress unchanged into a new
    ''' V34 object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                            As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim rOld As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

        With rOld
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return rOld
    End Function

End Class
End Namespace
