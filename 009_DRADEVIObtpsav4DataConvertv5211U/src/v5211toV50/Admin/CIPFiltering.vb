' Copies IP filtering settings from the v5211 admin data into the v50 form. ConvertItem fills the
' destination it is given, or creates one when it is Nothing; because dest is ByRef, the caller's
' variable then holds the new object. It copies the enable flags for admission and rejection and
' appends each address range after converting it with ConvertList.
Namespace v5211toV50.Admin
Public Class CIPFiltering
    Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, _
                              ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) _
                               As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        Dim i As Integer = 0
        ' Check null value
        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest

            .Admission.IsEnable = source.Admission.IsEnable
            ' Ranges are appended rather than replaced, so a destination that already holds 2
            ' ranges ends with 5 when the source has 3. An empty source list runs the loop zero
            ' times, because Count - 1 is -1.
            For i = 0 To source.Admission.AddressRangeList.Count - 1
                .Admission.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
            Next

            .Rejection.IsEnable = source.Rejection.IsEnable
            For i = 0 To source.Rejection.AddressRangeList.Count - 1
                .Rejection.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
            Next
        End With
        Return dest
    End Function

    ''' <summary>
    ''' Builds a new v50 range that carries the index, start address and end address of one source
    ''' range.
    ''' </summary>
    Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                 As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim newElement As New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With newElement
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return newElement
    End Function

End Class
End Namespace
