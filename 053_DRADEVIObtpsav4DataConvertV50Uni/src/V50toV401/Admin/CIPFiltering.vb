' Copies V50 IP filtering settings into the V401 form. ConvertItem copies the enable flag of the
' admission and rejection rules and builds each of their address ranges with ConvertList.
Namespace V50toV401.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
                                         , ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering

            Dim intLoop As Integer = 0
            ' When dest is Nothing, a new object is created; since dest is ByRef, it also reaches
            ' the caller's variable.
            If dest Is Nothing Then dest = New DataObjectV401.Device.AdminSetting.Network.CIPFiltering()

            With dest
                '--- Admission ---
                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    '--- AddressRangeList ---
                    For intLoop = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intLoop)))
                    Next
                End With

                '--- Rejection ---
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable
                    '--- AddressRangeList ---
                    For intLoop = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intLoop)))
                    Next
                End With

            End With

            Return dest
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Each range becomes a new V401 object with the same Index, StartAddress and
            ' EndAddress.
            Dim dest As New DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class

End Namespace
