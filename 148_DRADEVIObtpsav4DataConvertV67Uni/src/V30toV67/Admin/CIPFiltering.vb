' Converts v3 IP filtering settings to v4. ConvertItem copies the enable flag of the admission and
' rejection sections and appends each address range, converted by ConvertList, to the matching v4
' list.
Imports System

Namespace V30toV67.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
                                           Optional ByRef dest As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering = Nothing) _
                                                                                                                       As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering

            Dim intCnt As Integer = 0

            ' Ranges are added to dest's existing lists rather than replacing them, so a reused
            ' dest keeps any ranges it already had and gets the new ones after them.
            If dest Is Nothing Then dest = New bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.CIPFiltering

            With dest

                With .Admission

                    .IsEnable = source.Admission.IsEnable

                    ' An empty source list skips the loop, so only the enable flag is changed.
                    For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList.Item(intCnt)))
                    Next

                End With

                With .Rejection

                    .IsEnable = source.Rejection.IsEnable

                    For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
                        .AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList.Item(intCnt)))
                    Next

                End With

            End With

            Return dest

        End Function

        ''' <summary>
        ''' Builds a new v4 range holding the source's index, start address and end address
        ''' unchanged.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                                                        As bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim item As New bt.psa.v4.DataObjectV67.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            With item

                .Index = source.Index

                .StartAddress = source.StartAddress

                .EndAddress = source.EndAddress

            End With

            Return item

        End Function

    End Class

End Namespace
