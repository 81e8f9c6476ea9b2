' Converts V34 IP-filtering settings into V5211 ones. ConvertItem copies the enable flag of the
' admission list and of the rejection list, then feeds each of their address ranges through
' ConvertList. ConvertList builds a new V5211 range from the source range's index, start address
' and end address.
Namespace V34tov5211.Admin
    ''' <summary>
    ''' IP Filtering
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV34.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering) As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer
            ' A Nothing dest is replaced with a new object, and the caller's ByRef variable
            ' receives that object too.
            If dest Is Nothing Then dest = New DataObjectV5211.Device.AdminSetting.Network.CIPFiltering

            With dest
                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        ' Ranges are appended after whatever the dest list already holds, in
                        ' source order, and their Index is copied rather than renumbered; an empty
                        ' source list adds nothing.
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest
        End Function
        Public Shared Function ConvertList(ByVal source As DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim huga As New DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With huga
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return huga
        End Function
    End Class
End Namespace
