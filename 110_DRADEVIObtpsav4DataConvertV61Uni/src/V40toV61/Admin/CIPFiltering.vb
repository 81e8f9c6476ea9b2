' Copies a V40 IP filtering setting into its V61 counterpart. ConvertItem handles the admission
' and rejection halves in the same way: it copies the enable flag and passes each address range
' through ConvertList. ConvertList builds a new V61 range from the index, start address and end
' address.
Namespace V40toV61.Admin
    Public Class CIPFiltering

#Region "ConvertItem"
        ''' <summary>
        ''' Convert from source to dest
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, _
                                           Optional ByRef dest As DataObjectV61.Device.AdminSetting.Network.CIPFiltering = Nothing) As DataObjectV61.Device.AdminSetting.Network.CIPFiltering

            Dim i As Integer = 0

            ' When no dest is passed, a new one is created. Because dest is ByRef, the caller's
            ' variable also receives it, as well as the return value.
            If dest Is Nothing Then
                dest = New DataObjectV61.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended, not replaced, so a passed-in dest keeps any ranges it
                    ' already held and gets the source ranges after them. An empty source list
                    ' gives Count - 1 = -1, so the loop does not run.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
                    Next
                End With
            End With

            Return dest

        End Function
#End Region

#Region "ConvertList"
        ''' <summary>
        ''' Convert from source list to dest list
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' A new V61 range is built for every call, so the result shares no range object with
            ' the source.
            Dim dest As New DataObjectV61.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = source.Index
                .StartAddress = source.StartAddress
                .EndAddress = source.EndAddress
            End With

            Return dest

        End Function
#End Region

    End Class

End Namespace
