' Converts V41 IP filtering settings to V612. ConvertItem copies the enabled state of the
' admission and rejection sides and runs each of their address ranges through ConvertList, which
' copies index, start and end address into a new V612 range.
Namespace V41toV612.Admin
    Public Class CIPFiltering


        Public Shared Function ConvertItem(ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering _
                                    , ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim intLoopNumber As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to whatever the dest list already holds, in source
                    ' order. A reused dest that already has ranges ends up with both old and new
                    ' ones, and an empty source list adds nothing.
                    For intLoopNumber = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intLoopNumber)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For intLoopNumber = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intLoopNumber)))
                    Next
                End With
            End With

            Return dest
        End Function

        ''' <summary>
        ''' Always returns a new object, and the source Index is kept as it is, not renumbered.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim returnValue As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With returnValue
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return returnValue
        End Function
    End Class
End Namespace
