' Converts V53 IP filtering settings into V612 form. ConvertItem copies the enable switch of the
' admission and rejection lists and passes each of their address ranges through ConvertList.
' ConvertList builds a new V612 range from the source range's index and its start and end
' addresses.
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V53toV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace V53toV612.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' Appends to dest's existing range lists instead of clearing them, so ranges already in a
    ''' passed-in dest stay in place, and calling twice with the same dest duplicates them. dest is
    ''' created when it is Nothing, and it is returned.
    ''' </summary>
    Shared Function ConvertItem(ByVal source As V53.Device.AdminSetting.Network.CIPFiltering, _
                                  ByRef dest As V612.Device.AdminSetting.Network.CIPFiltering) As V612.Device.AdminSetting.Network.CIPFiltering

        Dim index As Integer = 0
        If dest Is Nothing Then
            dest = New V612.Device.AdminSetting.Network.CIPFiltering
        End If

        With dest
            '/////////////////////////////////////////////////////////////
            With .Admission
                .IsEnable = source.Admission.IsEnable
                ' An empty source list runs no iterations, because the upper bound is then -1.
                For index = 0 To source.Admission.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                Next
            End With
            '/////////////////////////////////////////////////////////////
            With .Rejection
                .IsEnable = source.Rejection.IsEnable
                For index = 0 To source.Rejection.AddressRangeList.Count - 1
                    .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))
                Next
            End With
        End With

        Return dest
    End Function
    Shared Function ConvertList(ByVal sourceList As V53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim dest As New V612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        With dest
            .Index = sourceList.Index
            .StartAddress = sourceList.StartAddress
            .EndAddress = sourceList.EndAddress
        End With
        Return dest
    End Function
End Class
End Namespace
