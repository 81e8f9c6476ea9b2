' Copies V51 IP filtering settings into the V72 network model. ConvertItem carries the enable flag
' of the admission and rejection sections. It turns each address range into a new V72 range
' through ConvertList.
Imports DRADEVIO.bt.psa.v4.DataObjectV72

Namespace V51toV72.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV51.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Device.AdminSetting.Network.CIPFiltering) As Device.AdminSetting.Network.CIPFiltering
            Dim Index As Integer = 0
            ' Because dest is ByRef, a newly created object is also handed back through the
            ' caller's variable.
            If IsNothing(dest) Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.CIPFiltering()
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended, not replaced, so entries already in a passed-in dest
                    ' stay ahead of the copied ones. A source list with zero entries adds nothing.
                    For Index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(Index)))
                    Next
                End With
                ' Rejection is handled exactly like Admission, using its own flag and range list.
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For Index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(Index)))
                    Next
                End With
            End With
            Return dest
        End Function
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' A new range object is returned each time, and the source Index is copied unchanged
            ' rather than renumbered.
            Return New Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {
                .Index = sourceList.Index,
                .StartAddress = sourceList.StartAddress,
                .EndAddress = sourceList.EndAddress
            }
        End Function
    End Class
End Namespace
