' Converts V51 IP filtering settings to V53. The admission and rejection parts each keep their
' enable switch, and ConvertList rebuilds every address range as a new V53 range object.
' ConvertItem fills a given dest, or creates one when dest is Nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter

Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V51toV53.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, _
                                                              ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            Dim intIndex As Integer = 0

            ' Because dest is ByRef, a newly created object is also handed back through the
            ' caller's variable.
            If dest Is Nothing Then
                dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the lists already on dest, so when a populated dest
                    ' is passed, its existing ranges stay ahead of the converted ones. An empty
                    ' source list adds nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Converts a single range despite its parameter name. It copies the index, start address
        ''' and end address into a new V53 object, so the result never shares the source instance.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim destList As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With destList
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return destList
        End Function
    End Class
End Namespace
