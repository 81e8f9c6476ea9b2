' Converts V32 IP filtering settings into V53 form. ConvertItem copies the admission and rejection
' enable flags and appends a ConvertList copy of every address range in each list, keeping source
' order.
Namespace V32toV53.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim intIndex As Integer = 0
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' New ranges go after any entries the destination list already holds, so an
                    ' existing dest keeps its old entries first. An empty source list adds
                    ' nothing.
                    For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
                    Next
                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
                    Next
                End With
            End With
            Return dest
        End Function

        ''' <summary>
        ''' Each call returns a newly created range with Index, StartAddress and EndAddress copied
        ''' unchanged from the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With
            Return dest
        End Function

    End Class
End Namespace
