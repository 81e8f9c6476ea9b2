' Copies IP filtering settings from V421 to V61. The admission and rejection sections each get
' their enable flag and a converted copy of every address range, with ConvertList turning one V421
' range into one V61 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter

Namespace V421toV61.Admin

Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering _
                ) As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering

        Dim ii As Integer = 0

        ' Because dest is ByRef, a newly created object here also replaces the caller's Nothing
        ' variable.
        If dest Is Nothing Then dest = New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.CIPFiltering()

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable
                For ii = 0 To source.Admission.AddressRangeList.Count - 1
                    ' Ranges are appended after any already in dest, so calling this twice on the
                    ' same object lists each range twice.
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(ii)))
                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For ii = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(ii)))
                Next
            End With
        End With

        Return dest

    End Function

    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                As DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        With dest
            ' The index is copied as is, not renumbered to the range's position in the new list.
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With

        Return dest

    End Function

End Class

End Namespace
