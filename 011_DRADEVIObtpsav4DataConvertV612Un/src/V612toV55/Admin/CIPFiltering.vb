' Converts V612 IP filtering settings to V55. ConvertItem copies the enable flag and address
' ranges of both the admission and rejection parts, passing each range through ConvertList. When
' dest is Nothing, a new object is created and also returned through the ByRef parameter.
Namespace V612toV55.Admin
    Public Class CIPFiltering
        Public Shared Shadows Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            Dim intStart As Integer = 0
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to dest's existing lists, which are not
                    ' cleared first, so a dest that already holds ranges ends up with old and new
                    ' ones together; an empty source list adds nothing.
                    For intStart = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intStart)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intStart = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intStart)))
                    Next

                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Returns a new V55 range with Index, StartAddress and EndAddress copied unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV55.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return destList
        End Function

    End Class

End Namespace
