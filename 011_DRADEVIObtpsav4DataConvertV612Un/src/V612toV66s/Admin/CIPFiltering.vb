' Converts V612 IP filtering settings to V66s. ConvertItem copies the enable flag of both the
' admission list and the rejection list. It also converts each address range through ConvertList
' and appends it to the matching V66s list.
Namespace V612toV66s.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(source As DataObjectV612.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV66s.Device.AdminSetting.Network.CIPFiltering) _
                                                                       As DataObjectV66s.Device.AdminSetting.Network.CIPFiltering

            Dim index As Integer = 0

            ' When dest is Nothing, a new object is created and returned through the ByRef
            ' argument; otherwise the caller's object is updated.
            If dest Is Nothing Then

                dest = New DataObjectV66s.Device.AdminSetting.Network.CIPFiltering

            End If

            With dest

                With .Admission
                    .IsEnable = source.Admission.IsEnable
                    ' Ranges are appended in source order to whatever dest's list already holds;
                    ' nothing is cleared first. An empty source list adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))

                    Next

                End With

                With .Rejection
                    .IsEnable = source.Rejection.IsEnable

                    For index = 0 To source.Rejection.AddressRangeList.Count - 1

                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(index)))

                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Converts a single range, copying its Index and both ends unchanged, so each range keeps
        ''' its position value.
        ''' </summary>
        Public Shared Function ConvertList(sourceList As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim result As New DataObjectV66s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With result
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress

            End With

            Return result

        End Function

    End Class
End Namespace
