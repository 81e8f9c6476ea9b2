' Maps a V53 IP filtering setting onto the V31 model. ConvertItem copies the admission and
' rejection enable flags and appends one range per source range to each list. ConvertList creates
' each range object, copying its index, start address and end address.
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53

Namespace V53toV31.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' ’PˆÊ‚ÌƒRƒ“ƒo[ƒg
    ''' </summary>
    ''' <param name="source">“ü—Íƒf[ƒ^</param>
    ''' <param name="dest">o—Íƒf[ƒ^</param>
    ''' <returns>o—Íƒf[ƒ^</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V31.Device.AdminSetting.Network.CIPFiltering) As V31.Device.AdminSetting.Network.CIPFiltering
        Dim cntIndex As Integer = 0

        ' A Nothing dest is replaced by a new object, which reaches the caller both through the
        ' ByRef argument and as the return value.
        If dest Is Nothing Then dest = New V31.Device.AdminSetting.Network.CIPFiltering

        With dest
            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                'AddressRangeList
                For cntIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(cntIndex)))
                Next
            End With

            'Rejection
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                'AddressRangeList
                For cntIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(cntIndex)))
                Next
            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' CFilteringAddressRange‚ÆIPAddressFilteringCollection‚ÌƒŠƒXƒg’PˆÊ•ÏŠ·ˆ—
    ''' </summary>
    ''' <param name="sourceList">“ü—Íƒf[ƒ^</param>
    ''' <returns>o—Íƒf[ƒ^</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' Each call returns its own new range object, so changing a converted range does not touch
        ' the source range it came from.
        Dim destList As New V31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function

End Class
End Namespace
