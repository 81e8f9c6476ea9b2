' Converts V70 IP filtering settings into the V74 model, copying the admission and rejection
' address lists range by range through ConvertList.
Imports System
Imports DRADEVIO.bt.psa.v4.DataObjectV70
Imports DRADEVIO.bt.psa.v4.DataObjectV74

Namespace V70toV74.Admin
    ''' <summary>The class to convert to CIPFiltering for v70 source</summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV70.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV74.Device.AdminSetting.Network.CIPFiltering) As DataObjectV74.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            ' dest is ByRef, so passing Nothing creates a new object that is also handed back to
            ' the caller. An existing object is updated in place, and its address lists are
            ' appended to, not cleared, so ranges already present stay ahead of the copied ones.
            ' For example, a dest with 2 ranges and a source with 3 ends up with 5.
            If dest Is Nothing Then dest = New DataObjectV74.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    For index = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                    Next
                End With
            End With
            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV70.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V74 object with Index, StartAddress and EndAddress copied
            ' as they are; Index is not renumbered.
            Return New DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange With {.Index = sourceList.Index, .StartAddress = sourceList.StartAddress, .EndAddress = sourceList.EndAddress}
        End Function

    End Class
End Namespace
