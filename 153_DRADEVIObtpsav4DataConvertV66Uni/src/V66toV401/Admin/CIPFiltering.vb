' Copies V66 IP filtering settings into a V401 object. The admission and rejection parts each get
' their enable flag and their address ranges, and ConvertList builds each new V401 range carrying
' Index, StartAddress and EndAddress. ConvertItem creates the destination when given Nothing and
' returns it either way.
Imports DRADEVIO.bt.psa.v4.DataObjectV401

Imports OLD = DRADEVIO.bt.psa.v4.DataObjectV66
Imports [NEW] = DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV401.Common
Namespace V66toV401.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As OLD.Device.AdminSetting.Network.CIPFiltering, ByRef dest As [NEW].Device.AdminSetting.Network.CIPFiltering) As [NEW].Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New [NEW].Device.AdminSetting.Network.CIPFiltering
            End If
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended to the destination's existing list rather than replacing
                    ' it, so calling ConvertItem on an object that already holds ranges adds to
                    ' them. An empty source list adds nothing.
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

        Public Shared Function ConvertList(ByVal sourceList As OLD.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As [NEW].Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New [NEW].Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return dest
        End Function
    End Class
End Namespace
