' Copies IP filtering settings from the V53 network admin object into the V30 one. ConvertItem
' fills the admission and rejection parts and calls ConvertList once for each address range in
' them.
Imports DRADEVIO.bt.psa.v3

Namespace V53toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
                                           , ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                                           ) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0
            ' dest is ByRef, so a Nothing argument is replaced by a new object that the caller's
            ' variable also receives.
            If dest Is Nothing Then dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order rather than replacing the list, so any
                    ' ranges dest already holds stay ahead of them; an empty source list adds
                    ' nothing.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Despite its name, this converts a single range, copying its index and its start and end
        ''' addresses unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With { _
                                       .Index = sourceList.Index _
                                       , .StartAddress = sourceList.StartAddress _
                                       , .EndAddress = sourceList.EndAddress _
                                       }
        End Function

    End Class
End Namespace
