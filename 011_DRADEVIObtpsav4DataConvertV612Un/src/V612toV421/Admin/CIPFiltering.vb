' Converts V612 IP filtering settings into V421. It copies the enable switch and the address
' ranges of both the admission and the rejection lists, passing each range through ConvertList.
Imports SourceV = DRADEVIO.bt.psa.v4.DataObjectV612
Imports DestV = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V612toV421.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As SourceV.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DestV.Device.AdminSetting.Network.CIPFiltering) As DestV.Device.AdminSetting.Network.CIPFiltering
            Dim index As Integer = 0

            If dest Is Nothing Then
                dest = New DestV.Device.AdminSetting.Network.CIPFiltering
            End If

            With dest

                'Admission
                With .Admission
                    .IsEnable = source.Admission.IsEnable

                    ' Ranges are appended to dest's existing list rather than replacing it. A
                    ' reused dest that already holds ranges keeps them, with the source ranges
                    ' after them, and an empty source list adds nothing.
                    For index = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(index)))
                    Next
                End With

                'Rejection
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
        ''' Builds a new range holding only the Index, StartAddress and EndAddress of the one source
        ''' range passed in, so the result shares no object with the source.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As SourceV.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DestV.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As New DestV.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With dest
                .Index = sourceList.Index
                .StartAddress = sourceList.StartAddress
                .EndAddress = sourceList.EndAddress
            End With

            Return dest
        End Function

    End Class

End Namespace
