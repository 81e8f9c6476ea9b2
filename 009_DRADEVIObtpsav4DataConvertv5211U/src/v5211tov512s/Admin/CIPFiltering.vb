' Converts IP filtering settings from V5211 to V512s objects. It copies the enable switch of the
' admission and rejection rules and turns each of their address ranges into a new V512s range
' through ConvertList.
Namespace v5211tov512s.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is ByRef, so an object created here reaches the caller. Ranges are appended to
        ''' dest's existing AddressRangeList rather than replacing it, so a dest that already holds
        ''' ranges keeps them ahead of the converted ones.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV5211.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering) As DataObjectV512s.Device.AdminSetting.Network.CIPFiltering
            Dim i As Integer = 0

            If dest Is Nothing Then
                dest = New DataObjectV512s.Device.AdminSetting.Network.CIPFiltering()
            End If

            With dest

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' With an empty source range list the loop does not run and nothing is added.
                    For i = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(i)))
                    Next
                End With

                'Rejection
                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For i = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(i)))
                    Next
                End With

            End With

            Return dest
        End Function

        ''' <summary>
        ''' Copies the index, start address and end address of one range into a new object and
        ''' returns it.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV5211.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'Declare Result
            Dim result As New DataObjectV512s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
            'Create new CFilteringAddressRange
            With result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With
            Return result
        End Function
    End Class
End Namespace
