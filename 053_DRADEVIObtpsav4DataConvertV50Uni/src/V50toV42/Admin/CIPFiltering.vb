' Converts V50 IP filtering settings to V42, covering the admission and rejection parts. Each part
' has an enable flag and a list of address ranges. ConvertList converts one range at a time, and
' ConvertItem appends each converted range to the matching list.
Namespace V50toV42.Admin
Public Class CIPFiltering

#Region "ConvertItem"
    ''' <summary>
    ''' Creates dest when it is Nothing. Ranges are appended to dest's existing lists, so entries
    ''' already in a passed-in dest stay ahead of the converted ones.
    ''' </summary>
    Public Overloads Shared Function ConvertItem( _
           ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
           ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering) _
           As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering

        Dim intIndex As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intIndex)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable

                For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intIndex)))
                Next
            End With
        End With

        Return dest
    End Function

    ''' <summary>
    ''' Despite its name, converts a single address range, copying its index and start and end
    ''' addresses into a new V42 object.
    ''' </summary>
    Public Shared Function ConvertList( _
         ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
         As DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim list As New DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With list
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return list
    End Function
#End Region

End Class
End Namespace
