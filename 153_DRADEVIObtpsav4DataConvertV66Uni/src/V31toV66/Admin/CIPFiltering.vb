' Converts IP filtering settings from the V31 admin model to the V66 one. ConvertItem copies the
' enable flags of the admission and rejection lists and passes every address range through
' ConvertList, which builds a new V66 range from the source index and start and end addresses.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter
Namespace V31toV66.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering

        Dim i As Integer = 0

        'create
        If IsNothing(dest) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
        End If

        ' Ranges are appended to whatever dest's lists already hold and nothing is cleared first;
        ' an empty source list adds nothing. dest's Admission and Rejection objects must already
        ' exist.
        With dest

            'Admission
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For i = 0 To source.Admission.AddressRangeList.Count - 1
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
    ''' Convert one filtering address range
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns>CFilteringAddressRange</returns>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        ' Each call returns a new object, so destination ranges never share an instance.
        Dim Dest As New CFilteringAddressRange
        With Dest
            .Index = source.Index
            .StartAddress = source.StartAddress
            .EndAddress = source.EndAddress
        End With
        Return Dest
    End Function

End Class
End Namespace
