' Converts the V53 IP filtering setting to V30. It copies the enable flag and each address range
' of both the admission and rejection lists into a destination, which is created when Nothing.
Imports System

Namespace V53toV30.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim iCounter As Integer = 0

        If dest Is Nothing Then
            dest = New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering()
        End If

        With dest
            With .Admission
                .IsEnable = source.Admission.IsEnable

                ' Ranges are appended rather than replaced, so ranges already in a reused dest
                ' stay in front. For example, a source with 3 ranges converted into a dest already
                ' holding 2 leaves 5.
                For iCounter = 0 To source.Admission.AddressRangeList.Count - 1 Step 1

                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(iCounter)))

                Next
            End With

            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For iCounter = 0 To source.Rejection.AddressRangeList.Count - 1 Step 1

                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(iCounter)))

                Next

            End With

        End With

        Return dest
    End Function

    ''' <summary>
    ''' Despite the name, this converts a single range, copying Index, StartAddress and EndAddress
    ''' unchanged into a new V30 object.
    ''' </summary>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Return New DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With { _
            .Index = sourceList.Index, _
            .StartAddress = sourceList.StartAddress, _
            .EndAddress = sourceList.EndAddress}
    End Function
End Class
End Namespace
