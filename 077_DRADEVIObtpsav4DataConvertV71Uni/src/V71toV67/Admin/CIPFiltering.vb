' Converts IP filtering settings from V71 to V67 objects. ConvertItem copies the enable flags of
' the admission and rejection rules and converts each of their address ranges through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.AdminSetting.Network

Namespace V71toV67.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV71.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As DataObjectV67.Device.AdminSetting.Network.CIPFiltering _
                                               ) As DataObjectV67.Device.AdminSetting.Network.CIPFiltering
            Dim intLoop As Integer = 0
            ' A Nothing dest is replaced by a new object, which also reaches the caller through
            ' ByRef.
            If dest Is Nothing Then
                dest = New DataObjectV67.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are added to the list dest already holds, without clearing it. A dest
                    ' that already has ranges keeps them and gains the source ranges after them,
                    ' and an empty source list adds nothing.
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next
                End With
            End With
            Return dest
        End Function
        ''' <summary>
        ''' Takes a single range and returns a new V67 range with the same index and the same start
        ''' and end addresses.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV71.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                           As DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v345Dest As New DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With v345Dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return v345Dest
        End Function
    End Class
End Namespace
