' Copies V52 IP filtering settings into a V50 object. ConvertItem creates the destination when the
' caller passes Nothing. It then copies the enable flag of both the admission rule and the
' rejection rule, and turns each of their address ranges into a new V50 range through ConvertList.
' Index, start address and end address are copied unchanged, with no range checks.
Imports CTransferByReflection = DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.v52toV50.Common.CTransferByReflection
Namespace v52toV50.Admin
    Public Class CIPFiltering

        Public Overloads Shared Function ConvertItem(ByVal [source] As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Dim lngloop As Integer = 0

            ' dest is ByRef, so a new object created here also reaches the caller's variable.
            If dest Is Nothing Then
                dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest
                With .Admission
                    .IsEnable = [source].Admission.IsEnable
                    ' Ranges are appended to whatever the destination list already holds, in
                    ' source order. For example, two source ranges on a new destination give a
                    ' two-entry list, and an empty source list runs no iterations.
                    For lngloop = 0 To [source].Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList([source].Admission.AddressRangeList(lngloop)))
                    Next lngloop
                End With

                With .Rejection
                    .IsEnable = [source].Rejection.IsEnable
                    For lngloop = 0 To [source].Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList([source].Rejection.AddressRangeList(lngloop)))
                    Next lngloop
                End With
            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            dest = New DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function
    End Class
End Namespace
