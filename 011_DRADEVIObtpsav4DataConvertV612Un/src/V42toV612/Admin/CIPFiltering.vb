' Converts V42 IP filtering settings into the V612 form. The settings are an admission rule and a
' rejection rule, each with an enable switch and a list of address ranges. ConvertList copies one
' range at a time.
Namespace V42toV612.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' Network.CIPFiltering
    ''' </summary>
    Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        ' When dest is Nothing, a new one is created and handed back through the ByRef parameter
        ' as well as returned. Ranges are appended, so entries already in dest's lists stay ahead
        ' of the converted ones, and the order within each source list is kept.
        Dim i As Integer = 0

        If IsNothing(dest) Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                For i = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                Next
            End With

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
    ''' Network.CIPFiltering.AddressRangeListの変換
    ''' </summary>
    Public Shared Function ConvertList(
        sourceList As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Each call returns a new V612 range with Index, StartAddress and EndAddress copied
        ' unchanged.
        Dim destList As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With destList
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return destList
    End Function
End Class
End Namespace
